Partial Class frmMain
	Inherits System.Windows.Forms.Form
	Public WithEvents txtSched_SchedMinPastHr As System.Windows.Forms.TextBox
	Public WithEvents lblSched_StartDate As System.Windows.Forms.Label
	Public WithEvents lblSched_StartTime As System.Windows.Forms.Label
	Public WithEvents lblSched_SchedIncrement As System.Windows.Forms.Label
	Public WithEvents lblFrequency As System.Windows.Forms.Label
	Public WithEvents lblSched_Minutes As System.Windows.Forms.Label
	Public WithEvents lblSched_MinPast As System.Windows.Forms.Label
	Public WithEvents lblSched_Hours As System.Windows.Forms.Label
	Public WithEvents lblSched_DOM As System.Windows.Forms.Label
	Public WithEvents fraSched_RunTimes As System.Windows.Forms.GroupBox
    Public WithEvents chkSched_Enabled As System.Windows.Forms.CheckBox
    Public WithEvents lstParamValues As System.Windows.Forms.ListBox
    Public WithEvents cmdSched_Advanced As System.Windows.Forms.Button
    Public WithEvents txtSchedUserName As System.Windows.Forms.TextBox
    Public WithEvents txtSchedPassword As System.Windows.Forms.TextBox
    Public WithEvents lblUserID As System.Windows.Forms.Label
    Public WithEvents lblUserPass As System.Windows.Forms.Label
    Public WithEvents fraSchedLogonInfo As System.Windows.Forms.GroupBox
    Public WithEvents _QuickLaunch As System.Windows.Forms.TabPage
    Public WithEvents _Scheduler As System.Windows.Forms.TabPage
    Public WithEvents tabMain As System.Windows.Forms.TabControl
End Class
