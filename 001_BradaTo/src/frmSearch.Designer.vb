<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearch
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Me.grdSearch = New System.Windows.Forms.DataGridView()
    Me.clmReportName = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.clmReportPath = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.mnuPop = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.mnuPop_Run = New System.Windows.Forms.ToolStripMenuItem()
    CType(Me.grdSearch, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.mnuPop.SuspendLayout()
    Me.SuspendLayout()
    '
    'grdSearch
    '
    Me.grdSearch.AllowUserToAddRows = False
    Me.grdSearch.AllowUserToDeleteRows = False
    Me.grdSearch.AllowUserToOrderColumns = True
    Me.grdSearch.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.grdSearch.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmReportName, Me.clmReportPath})
    Me.grdSearch.ContextMenuStrip = Me.mnuPop
    Me.grdSearch.Dock = System.Windows.Forms.DockStyle.Fill
    Me.grdSearch.Location = New System.Drawing.Point(0, 0)
    Me.grdSearch.MultiSelect = False
    Me.grdSearch.Name = "grdSearch"
    Me.grdSearch.ReadOnly = True
    Me.grdSearch.RowHeadersVisible = False
    Me.grdSearch.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
    Me.grdSearch.Size = New System.Drawing.Size(726, 258)
    Me.grdSearch.TabIndex = 0
    '
    'clmReportName
    '
    Me.clmReportName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
    Me.clmReportName.HeaderText = "Report"
    Me.clmReportName.Name = "clmReportName"
    Me.clmReportName.ReadOnly = True
    Me.clmReportName.Width = 74
    '
    'clmReportPath
    '
    Me.clmReportPath.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
    Me.clmReportPath.HeaderText = "Path"
    Me.clmReportPath.Name = "clmReportPath"
    Me.clmReportPath.ReadOnly = True
    Me.clmReportPath.Width = 60
    '
    'mnuPop
    '
    Me.mnuPop.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPop_Run})
    Me.mnuPop.Name = "mnuPop"
    Me.mnuPop.Size = New System.Drawing.Size(157, 26)
    '
    'mnuPop_Run
    '
    Me.mnuPop_Run.Name = "mnuPop_Run"
    Me.mnuPop_Run.Size = New System.Drawing.Size(156, 22)
    Me.mnuPop_Run.Text = "Run report now"
    '
    'frmSearch
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(726, 258)
    Me.Controls.Add(Me.grdSearch)
    Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Margin = New System.Windows.Forms.Padding(4)
    Me.Name = "frmSearch"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Search Results"
    CType(Me.grdSearch, System.ComponentModel.ISupportInitialize).EndInit()
    Me.mnuPop.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents grdSearch As System.Windows.Forms.DataGridView
  Friend WithEvents clmReportName As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents clmReportPath As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents mnuPop As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents mnuPop_Run As System.Windows.Forms.ToolStripMenuItem
End Class
