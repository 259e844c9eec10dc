<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportViewer
	Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents tmrLoadTime As System.Windows.Forms.Timer
	Public WithEvents tmrAutoRefresh As System.Windows.Forms.Timer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tmrLoadTime = New System.Windows.Forms.Timer(Me.components)
        Me.tmrAutoRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.CRViewer91 = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Me.mnuPopup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPopup_Scroll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopup_Scroll_Auto = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPopup_Scroll_15 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopup_Scroll_30 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopup_Scroll_45 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopup_Scroll_60 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ZoomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopup_Scroll_25Per = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopup_Scroll_50Per = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopup_Scroll_75Per = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopup_Scroll_100Per = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopup_Scroll_150Per = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopup_Scroll_200Per = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopup_Scroll_300Per = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopup_Scroll_400Per = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPopup_Scroll_Fwd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopup_Scroll_Rev = New System.Windows.Forms.ToolStripMenuItem
        Me.pbReport = New System.Windows.Forms.ProgressBar
        Me.tmrNextPage = New System.Windows.Forms.Timer(Me.components)
        Me.mnuPopup.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrAutoRefresh
        '
        Me.tmrAutoRefresh.Interval = 60000
        '
        'CRViewer91
        '
        Me.CRViewer91.ActiveViewIndex = -1
        Me.CRViewer91.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CRViewer91.ContextMenuStrip = Me.mnuPopup
        Me.CRViewer91.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CRViewer91.Location = New System.Drawing.Point(0, 0)
        Me.CRViewer91.Name = "CRViewer91"
        Me.CRViewer91.Size = New System.Drawing.Size(640, 501)
        Me.CRViewer91.TabIndex = 2
        Me.CRViewer91.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'mnuPopup
        '
        Me.mnuPopup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopup_Scroll})
        Me.mnuPopup.Name = "mnuPopup"
        Me.mnuPopup.Size = New System.Drawing.Size(150, 26)
        '
        'mnuPopup_Scroll
        '
        Me.mnuPopup_Scroll.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopup_Scroll_Auto, Me.ToolStripSeparator1, Me.mnuPopup_Scroll_15, Me.mnuPopup_Scroll_30, Me.mnuPopup_Scroll_45, Me.mnuPopup_Scroll_60, Me.ToolStripSeparator2, Me.ZoomToolStripMenuItem, Me.ToolStripSeparator3, Me.mnuPopup_Scroll_Fwd, Me.mnuPopup_Scroll_Rev})
        Me.mnuPopup_Scroll.Name = "mnuPopup_Scroll"
        Me.mnuPopup_Scroll.Size = New System.Drawing.Size(149, 22)
        Me.mnuPopup_Scroll.Text = "Page stepping"
        '
        'mnuPopup_Scroll_Auto
        '
        Me.mnuPopup_Scroll_Auto.Name = "mnuPopup_Scroll_Auto"
        Me.mnuPopup_Scroll_Auto.Size = New System.Drawing.Size(252, 22)
        Me.mnuPopup_Scroll_Auto.Text = "Step through pages automatically"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(249, 6)
        '
        'mnuPopup_Scroll_15
        '
        Me.mnuPopup_Scroll_15.Name = "mnuPopup_Scroll_15"
        Me.mnuPopup_Scroll_15.Size = New System.Drawing.Size(252, 22)
        Me.mnuPopup_Scroll_15.Text = "15 Seconds"
        '
        'mnuPopup_Scroll_30
        '
        Me.mnuPopup_Scroll_30.Name = "mnuPopup_Scroll_30"
        Me.mnuPopup_Scroll_30.Size = New System.Drawing.Size(252, 22)
        Me.mnuPopup_Scroll_30.Text = "30 Seconds"
        '
        'mnuPopup_Scroll_45
        '
        Me.mnuPopup_Scroll_45.Name = "mnuPopup_Scroll_45"
        Me.mnuPopup_Scroll_45.Size = New System.Drawing.Size(252, 22)
        Me.mnuPopup_Scroll_45.Text = "45 Seconds"
        '
        'mnuPopup_Scroll_60
        '
        Me.mnuPopup_Scroll_60.Name = "mnuPopup_Scroll_60"
        Me.mnuPopup_Scroll_60.Size = New System.Drawing.Size(252, 22)
        Me.mnuPopup_Scroll_60.Text = "60 Seconds"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(249, 6)
        '
        'ZoomToolStripMenuItem
        '
        Me.ZoomToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopup_Scroll_25Per, Me.mnuPopup_Scroll_50Per, Me.mnuPopup_Scroll_75Per, Me.mnuPopup_Scroll_100Per, Me.mnuPopup_Scroll_150Per, Me.mnuPopup_Scroll_200Per, Me.mnuPopup_Scroll_300Per, Me.mnuPopup_Scroll_400Per})
        Me.ZoomToolStripMenuItem.Name = "ZoomToolStripMenuItem"
        Me.ZoomToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.ZoomToolStripMenuItem.Text = "Zoom"
        '
        'mnuPopup_Scroll_25Per
        '
        Me.mnuPopup_Scroll_25Per.Name = "mnuPopup_Scroll_25Per"
        Me.mnuPopup_Scroll_25Per.Size = New System.Drawing.Size(102, 22)
        Me.mnuPopup_Scroll_25Per.Text = "25%"
        '
        'mnuPopup_Scroll_50Per
        '
        Me.mnuPopup_Scroll_50Per.Name = "mnuPopup_Scroll_50Per"
        Me.mnuPopup_Scroll_50Per.Size = New System.Drawing.Size(102, 22)
        Me.mnuPopup_Scroll_50Per.Text = "50%"
        '
        'mnuPopup_Scroll_75Per
        '
        Me.mnuPopup_Scroll_75Per.Name = "mnuPopup_Scroll_75Per"
        Me.mnuPopup_Scroll_75Per.Size = New System.Drawing.Size(102, 22)
        Me.mnuPopup_Scroll_75Per.Text = "75%"
        '
        'mnuPopup_Scroll_100Per
        '
        Me.mnuPopup_Scroll_100Per.Name = "mnuPopup_Scroll_100Per"
        Me.mnuPopup_Scroll_100Per.Size = New System.Drawing.Size(102, 22)
        Me.mnuPopup_Scroll_100Per.Text = "100%"
        '
        'mnuPopup_Scroll_150Per
        '
        Me.mnuPopup_Scroll_150Per.Name = "mnuPopup_Scroll_150Per"
        Me.mnuPopup_Scroll_150Per.Size = New System.Drawing.Size(102, 22)
        Me.mnuPopup_Scroll_150Per.Text = "150%"
        '
        'mnuPopup_Scroll_200Per
        '
        Me.mnuPopup_Scroll_200Per.Name = "mnuPopup_Scroll_200Per"
        Me.mnuPopup_Scroll_200Per.Size = New System.Drawing.Size(102, 22)
        Me.mnuPopup_Scroll_200Per.Text = "200%"
        '
        'mnuPopup_Scroll_300Per
        '
        Me.mnuPopup_Scroll_300Per.Name = "mnuPopup_Scroll_300Per"
        Me.mnuPopup_Scroll_300Per.Size = New System.Drawing.Size(102, 22)
        Me.mnuPopup_Scroll_300Per.Text = "300%"
        '
        'mnuPopup_Scroll_400Per
        '
        Me.mnuPopup_Scroll_400Per.Name = "mnuPopup_Scroll_400Per"
        Me.mnuPopup_Scroll_400Per.Size = New System.Drawing.Size(102, 22)
        Me.mnuPopup_Scroll_400Per.Text = "400%"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(249, 6)
        '
        'mnuPopup_Scroll_Fwd
        '
        Me.mnuPopup_Scroll_Fwd.Name = "mnuPopup_Scroll_Fwd"
        Me.mnuPopup_Scroll_Fwd.Size = New System.Drawing.Size(252, 22)
        Me.mnuPopup_Scroll_Fwd.Text = "Forward"
        '
        'mnuPopup_Scroll_Rev
        '
        Me.mnuPopup_Scroll_Rev.Name = "mnuPopup_Scroll_Rev"
        Me.mnuPopup_Scroll_Rev.Size = New System.Drawing.Size(252, 22)
        Me.mnuPopup_Scroll_Rev.Text = "Reverse"
        '
        'pbReport
        '
        Me.pbReport.Location = New System.Drawing.Point(278, 262)
        Me.pbReport.Name = "pbReport"
        Me.pbReport.Size = New System.Drawing.Size(100, 16)
        Me.pbReport.TabIndex = 3
        Me.pbReport.Visible = False
        '
        'tmrNextPage
        '
        Me.tmrNextPage.Interval = 30000
        '
        'frmReportViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(640, 501)
        Me.Controls.Add(Me.pbReport)
        Me.Controls.Add(Me.CRViewer91)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmReportViewer"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Report"
        Me.mnuPopup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CRViewer91 As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents pbReport As System.Windows.Forms.ProgressBar
    Friend WithEvents tmrNextPage As System.Windows.Forms.Timer
	Friend WithEvents mnuPopup As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPopup_Scroll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopup_Scroll_Auto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopup_Scroll_15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopup_Scroll_30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopup_Scroll_45 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopup_Scroll_60 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopup_Scroll_Fwd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopup_Scroll_Rev As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ZoomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopup_Scroll_25Per As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopup_Scroll_50Per As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopup_Scroll_75Per As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopup_Scroll_100Per As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopup_Scroll_150Per As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopup_Scroll_200Per As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopup_Scroll_300Per As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopup_Scroll_400Per As System.Windows.Forms.ToolStripMenuItem
End Class
