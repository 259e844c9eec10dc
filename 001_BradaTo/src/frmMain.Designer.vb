Partial Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        pboolBackup = False
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public WithEvents mnuFile_PrinterSetup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFile_OpenReport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFile_Register_Code As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile_Register_Auto As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile_Register_Unregister As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile_Register_Status As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile_Register As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFile_ImportOutlook As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile_Import_CSV As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile_ImportSched As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile_Import As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile_ExportSched As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile_Export As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFile_Exit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile_ExitAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuView_QL As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuView_RS As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuView1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuView_RefreshRecent As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTools_EmailAdress As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTools_Variables As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTools_CommandWizard As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTools_ServerInfo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTools_EmailList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTools_ReportLog As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTools_Options As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTools_Manager As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp_Help As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp_OnlineHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp_OnlineHelpTrans As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp_SendSupportFiles As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp_Bar1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuHelp_CheckUpdate As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp_Bar2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuHelp_About As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Public WithEvents tmrReset As System.Windows.Forms.Timer
    Public WithEvents imgReportList As System.Windows.Forms.ImageList
    Public WithEvents tmrSchedule As System.Windows.Forms.Timer
    Public WithEvents tmrTitleReset As System.Windows.Forms.Timer
    Public WithEvents optPreview As System.Windows.Forms.RadioButton
    Public WithEvents optExport As System.Windows.Forms.RadioButton
    Public WithEvents optQuickPrint As System.Windows.Forms.RadioButton
    Public WithEvents chkDiscardData As System.Windows.Forms.CheckBox
    Public WithEvents chkSaveParameters As System.Windows.Forms.CheckBox
    Public WithEvents chkUseLastParameters As System.Windows.Forms.CheckBox
    Public WithEvents chkAlwaysPromptLogon As System.Windows.Forms.CheckBox
    Public WithEvents chkPromptParameters As System.Windows.Forms.CheckBox
    Public WithEvents fraOutputOpt As System.Windows.Forms.GroupBox
    Public WithEvents chkPrint As System.Windows.Forms.CheckBox
    Public WithEvents cboExportFormat As System.Windows.Forms.ComboBox
    Public WithEvents chkEmail As System.Windows.Forms.CheckBox
End Class
