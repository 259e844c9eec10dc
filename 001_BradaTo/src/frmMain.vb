' Declares the fields of a partial Windows Forms class. These include file, font, colour and print
' dialogs, toolbar buttons, data grids with their columns, menu items, a status strip with a label
' and a progress bar, a timer and a notification icon. There are also private strings, integers,
' flags and a SQL Server Compact adapter with a DataTable. The Imports let ODBC, SQL Server, SQL
' Server Compact, threading and Crystal Reports types be named here without qualification. Nothing
' here runs; the class only holds state.
Option Explicit On

Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.Threading

Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Typed as IContainer, a collection that components can be added to so that disposing it also
    ''' disposes them.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These dialog fields are Public and lack WithEvents, so any code holding the form can replace
    ''' them, and their events can be handled only through AddHandler, not Handles clauses.
    ''' </summary>
    Public cdlOpenReportOpen As System.Windows.Forms.OpenFileDialog
    Public cdlExportFileOpen As System.Windows.Forms.OpenFileDialog
    Public cdlExportFileSave As System.Windows.Forms.SaveFileDialog
    Public cdlSelectPrinterOpen As System.Windows.Forms.OpenFileDialog
    Public cdlSelectPrinterSave As System.Windows.Forms.SaveFileDialog
    Public cdlSelectPrinterFont As System.Windows.Forms.FontDialog
    Public cdlSelectPrinterColor As System.Windows.Forms.ColorDialog
    Public cdlSelectPrinterPrint As System.Windows.Forms.PrintDialog
    ''' <summary>
    ''' WithEvents fields let methods attach with Handles clauses. Assigning a new control to such a
    ''' field moves those handlers to it automatically, and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents tsbSched_Save As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' A NotifyIcon shows an icon in the taskbar notification area while its Visible property is
    ''' True, whether or not the form itself is shown.
    ''' </summary>
    Friend WithEvents notScheduler As System.Windows.Forms.NotifyIcon
    Friend WithEvents tsbSched_Edit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdRecent As System.Windows.Forms.DataGridView
    Friend WithEvents clmReportName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmFullPath As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmLastRun As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdReportParams As System.Windows.Forms.DataGridView
    Friend WithEvents clmParamNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmParamVal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmSchedID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmIDNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tsbSched_Delete As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSched_RunNow As System.Windows.Forms.ToolStripButton
    Friend WithEvents stsStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuView_StatusBar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView_TabPos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView_TabPos_Top As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView_TabPos_Bottom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblStatusBar As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsbSched_Copy As System.Windows.Forms.ToolStripButton
    Friend WithEvents pbStatusBar As System.Windows.Forms.ToolStripProgressBar
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can update controls such
    ''' as the progress bar without Invoke, but a long-running handler freezes the window.
    ''' </summary>
    Friend WithEvents tmrProgressBar As System.Windows.Forms.Timer
    Friend WithEvents mnuTools_Barcode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFile5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFile_Data As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFile_DataOpenFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFile_DataBackupNow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFile_DataRestoreBackup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFile_DataCompact As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFile_DataRestoreBlank As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSched_UpdateNextRunTimes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTools_EmailAccounts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTools_Bar1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTools_Bar2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTools_Bar3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cboReportSearch As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents mnuTools_Users As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFile_ImportOldSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFile_SchedReportCSV As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' These public fields start as Nothing or False until assigned and have no validation, so code
    ''' reading them must handle the unset values.
    ''' </summary>
    Public pstrStartMode As String
    Public pstrPrinter As String
    Public pboolPrinterSet As Boolean
    Public pboolRegistrationCancelled As Boolean
    ''' <summary>
    ''' Private state starts at language defaults: integers at 0, strings at Nothing and the Boolean
    ''' at False. A 0 read here cannot be told apart from a value never assigned.
    ''' </summary>
    Private intLastTab As Integer
    Private intSchedIndex As Integer
    Private pintSchedID As Integer
    Private strSchedEditMode As String
    Private strSchedNameOriginal As String
    Private strExitMode As String
    Private strVarInsertObject As String
    Private intSchedTimErr As Integer
    Private pboolBackup As Boolean
    Private pstrSearchText As String
    ''' <summary>
    ''' The adapter and table are declared as a pair. A SqlCeDataAdapter's Fill loads rows into a
    ''' DataTable, and its Update writes the table's changes back, which needs insert, update or
    ''' delete commands set on the adapter.
    ''' </summary>
    Private adReportParams As SqlCeDataAdapter
    Private dtReportParams As DataTable
    Private pstrEmailAddressTmp As String
End Class
