<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		'Do not change it's location.
		'Do not put anything in InitializeComponent
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
    Public WithEvents cmdApply As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents fraSample4 As System.Windows.Forms.GroupBox
    Public WithEvents _picOptions_3 As System.Windows.Forms.Panel
    Public WithEvents fraSample3 As System.Windows.Forms.GroupBox
    Public WithEvents _picOptions_2 As System.Windows.Forms.Panel
    Public WithEvents fraSample2 As System.Windows.Forms.GroupBox
    Public WithEvents _picOptions_1 As System.Windows.Forms.Panel
    Public WithEvents tabGeneral As System.Windows.Forms.TabPage
    Public WithEvents tabQuickLaunch As System.Windows.Forms.TabPage
    Public WithEvents tabScheduler As System.Windows.Forms.TabPage
    Public WithEvents tabEmail As System.Windows.Forms.TabPage
    Public WithEvents tabSecurity As System.Windows.Forms.TabPage
    Public WithEvents tabService As System.Windows.Forms.TabPage
    Public WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents dtUpdateTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents fraEncrypt As System.Windows.Forms.GroupBox
    Friend WithEvents chkEncryptKey As System.Windows.Forms.CheckBox
    Friend WithEvents txtEncryptKey1 As System.Windows.Forms.TextBox
    Friend WithEvents lblEncryptKey1 As System.Windows.Forms.Label
    Friend WithEvents lblEncryptKey2 As System.Windows.Forms.Label
    Friend WithEvents txtEncryptKey2 As System.Windows.Forms.TextBox
    Friend WithEvents chkUseSSL As System.Windows.Forms.CheckBox
#End Region
End Class
