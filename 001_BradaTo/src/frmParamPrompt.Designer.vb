<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParamPrompt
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
        Me.components = New System.ComponentModel.Container
        Me.lstParameters = New System.Windows.Forms.ListBox
        Me.lblParamList = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.dtpDate1 = New System.Windows.Forms.DateTimePicker
        Me.cboText1 = New System.Windows.Forms.ComboBox
        Me.dtpDate2 = New System.Windows.Forms.DateTimePicker
        Me.dtpTime1 = New System.Windows.Forms.DateTimePicker
        Me.dtpTime2 = New System.Windows.Forms.DateTimePicker
        Me.cboText2 = New System.Windows.Forms.ComboBox
        Me.grdParams = New System.Windows.Forms.DataGridView
        Me.clmParamName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmValDiscrete = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmValRangeStart = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmValRangeEnd = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.mnuDelete = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDelete_DeleteSelected = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelete_DeleteAll = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdAddDisc = New System.Windows.Forms.Button
        Me.cboText = New System.Windows.Forms.ComboBox
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.dtpTime = New System.Windows.Forms.DateTimePicker
        Me.lblStart = New System.Windows.Forms.Label
        Me.lblEnd = New System.Windows.Forms.Label
        Me.cmdAddRange = New System.Windows.Forms.Button
        Me.grpParam = New System.Windows.Forms.GroupBox
        Me.chkShowTable = New System.Windows.Forms.CheckBox
        CType(Me.grdParams, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuDelete.SuspendLayout()
        Me.grpParam.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstParameters
        '
        Me.lstParameters.FormattingEnabled = True
        Me.lstParameters.ItemHeight = 16
        Me.lstParameters.Location = New System.Drawing.Point(21, 34)
        Me.lstParameters.Name = "lstParameters"
        Me.lstParameters.Size = New System.Drawing.Size(196, 148)
        Me.lstParameters.TabIndex = 0
        '
        'lblParamList
        '
        Me.lblParamList.AutoSize = True
        Me.lblParamList.Location = New System.Drawing.Point(18, 15)
        Me.lblParamList.Name = "lblParamList"
        Me.lblParamList.Size = New System.Drawing.Size(78, 16)
        Me.lblParamList.TabIndex = 1
        Me.lblParamList.Text = "Parameters"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(21, 197)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(95, 25)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(124, 197)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(95, 25)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'dtpDate1
        '
        Me.dtpDate1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate1.Location = New System.Drawing.Point(109, 139)
        Me.dtpDate1.Name = "dtpDate1"
        Me.dtpDate1.Size = New System.Drawing.Size(112, 22)
        Me.dtpDate1.TabIndex = 5
        Me.dtpDate1.Value = New Date(2009, 12, 30, 11, 33, 0, 0)
        '
        'cboText1
        '
        Me.cboText1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboText1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboText1.FormattingEnabled = True
        Me.cboText1.Location = New System.Drawing.Point(133, 52)
        Me.cboText1.Name = "cboText1"
        Me.cboText1.Size = New System.Drawing.Size(206, 24)
        Me.cboText1.Sorted = True
        Me.cboText1.TabIndex = 6
        '
        'dtpDate2
        '
        Me.dtpDate2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate2.Location = New System.Drawing.Point(109, 167)
        Me.dtpDate2.Name = "dtpDate2"
        Me.dtpDate2.Size = New System.Drawing.Size(112, 22)
        Me.dtpDate2.TabIndex = 7
        '
        'dtpTime1
        '
        Me.dtpTime1.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpTime1.Location = New System.Drawing.Point(227, 139)
        Me.dtpTime1.Name = "dtpTime1"
        Me.dtpTime1.ShowUpDown = True
        Me.dtpTime1.Size = New System.Drawing.Size(112, 22)
        Me.dtpTime1.TabIndex = 8
        '
        'dtpTime2
        '
        Me.dtpTime2.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpTime2.Location = New System.Drawing.Point(227, 167)
        Me.dtpTime2.Name = "dtpTime2"
        Me.dtpTime2.ShowUpDown = True
        Me.dtpTime2.Size = New System.Drawing.Size(112, 22)
        Me.dtpTime2.TabIndex = 9
        '
        'cboText2
        '
        Me.cboText2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboText2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboText2.FormattingEnabled = True
        Me.cboText2.Location = New System.Drawing.Point(133, 82)
        Me.cboText2.Name = "cboText2"
        Me.cboText2.Size = New System.Drawing.Size(206, 24)
        Me.cboText2.Sorted = True
        Me.cboText2.TabIndex = 10
        '
        'grdParams
        '
        Me.grdParams.AllowUserToAddRows = False
        Me.grdParams.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdParams.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmParamName, Me.clmValDiscrete, Me.clmValRangeStart, Me.clmValRangeEnd})
        Me.grdParams.ContextMenuStrip = Me.mnuDelete
        Me.grdParams.Location = New System.Drawing.Point(21, 240)
        Me.grdParams.Name = "grdParams"
        Me.grdParams.ReadOnly = True
        Me.grdParams.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdParams.Size = New System.Drawing.Size(563, 143)
        Me.grdParams.TabIndex = 11
        '
        'clmParamName
        '
        Me.clmParamName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmParamName.HeaderText = "Parameter"
        Me.clmParamName.Name = "clmParamName"
        Me.clmParamName.ReadOnly = True
        Me.clmParamName.Width = 96
        '
        'clmValDiscrete
        '
        Me.clmValDiscrete.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmValDiscrete.HeaderText = "Value"
        Me.clmValDiscrete.Name = "clmValDiscrete"
        Me.clmValDiscrete.ReadOnly = True
        Me.clmValDiscrete.Width = 68
        '
        'clmValRangeStart
        '
        Me.clmValRangeStart.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmValRangeStart.HeaderText = "Range Start"
        Me.clmValRangeStart.Name = "clmValRangeStart"
        Me.clmValRangeStart.ReadOnly = True
        Me.clmValRangeStart.Width = 104
        '
        'clmValRangeEnd
        '
        Me.clmValRangeEnd.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmValRangeEnd.HeaderText = "Range End"
        Me.clmValRangeEnd.Name = "clmValRangeEnd"
        Me.clmValRangeEnd.ReadOnly = True
        Me.clmValRangeEnd.Width = 101
        '
        'mnuDelete
        '
        Me.mnuDelete.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDelete_DeleteSelected, Me.mnuDelete_DeleteAll})
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(242, 48)
        '
        'mnuDelete_DeleteSelected
        '
        Me.mnuDelete_DeleteSelected.Name = "mnuDelete_DeleteSelected"
        Me.mnuDelete_DeleteSelected.Size = New System.Drawing.Size(241, 22)
        Me.mnuDelete_DeleteSelected.Text = "Delete selected parameter value"
        '
        'mnuDelete_DeleteAll
        '
        Me.mnuDelete_DeleteAll.Name = "mnuDelete_DeleteAll"
        Me.mnuDelete_DeleteAll.Size = New System.Drawing.Size(241, 22)
        Me.mnuDelete_DeleteAll.Text = "Delete all parameter values"
        '
        'cmdAddDisc
        '
        Me.cmdAddDisc.Location = New System.Drawing.Point(15, 119)
        Me.cmdAddDisc.Name = "cmdAddDisc"
        Me.cmdAddDisc.Size = New System.Drawing.Size(160, 25)
        Me.cmdAddDisc.TabIndex = 12
        Me.cmdAddDisc.Text = "Add Value"
        Me.cmdAddDisc.UseVisualStyleBackColor = True
        '
        'cboText
        '
        Me.cboText.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboText.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboText.FormattingEnabled = True
        Me.cboText.Location = New System.Drawing.Point(15, 22)
        Me.cboText.Name = "cboText"
        Me.cboText.Size = New System.Drawing.Size(324, 24)
        Me.cboText.Sorted = True
        Me.cboText.TabIndex = 13
        '
        'dtpDate
        '
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.Location = New System.Drawing.Point(15, 111)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(172, 22)
        Me.dtpDate.TabIndex = 14
        '
        'dtpTime
        '
        Me.dtpTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpTime.Location = New System.Drawing.Point(193, 111)
        Me.dtpTime.Name = "dtpTime"
        Me.dtpTime.ShowUpDown = True
        Me.dtpTime.Size = New System.Drawing.Size(146, 22)
        Me.dtpTime.TabIndex = 15
        '
        'lblStart
        '
        Me.lblStart.AutoSize = True
        Me.lblStart.Location = New System.Drawing.Point(12, 55)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(35, 16)
        Me.lblStart.TabIndex = 16
        Me.lblStart.Text = "Start"
        '
        'lblEnd
        '
        Me.lblEnd.AutoSize = True
        Me.lblEnd.Location = New System.Drawing.Point(12, 85)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.Size = New System.Drawing.Size(32, 16)
        Me.lblEnd.TabIndex = 17
        Me.lblEnd.Text = "End"
        '
        'cmdAddRange
        '
        Me.cmdAddRange.Location = New System.Drawing.Point(179, 119)
        Me.cmdAddRange.Name = "cmdAddRange"
        Me.cmdAddRange.Size = New System.Drawing.Size(160, 25)
        Me.cmdAddRange.TabIndex = 18
        Me.cmdAddRange.Text = "Add Range"
        Me.cmdAddRange.UseVisualStyleBackColor = True
        '
        'grpParam
        '
        Me.grpParam.Controls.Add(Me.cboText1)
        Me.grpParam.Controls.Add(Me.cboText2)
        Me.grpParam.Controls.Add(Me.dtpDate)
        Me.grpParam.Controls.Add(Me.cboText)
        Me.grpParam.Controls.Add(Me.cmdAddRange)
        Me.grpParam.Controls.Add(Me.cmdAddDisc)
        Me.grpParam.Controls.Add(Me.dtpTime)
        Me.grpParam.Controls.Add(Me.lblEnd)
        Me.grpParam.Controls.Add(Me.dtpTime2)
        Me.grpParam.Controls.Add(Me.lblStart)
        Me.grpParam.Controls.Add(Me.dtpTime1)
        Me.grpParam.Controls.Add(Me.dtpDate1)
        Me.grpParam.Controls.Add(Me.dtpDate2)
        Me.grpParam.Location = New System.Drawing.Point(229, 27)
        Me.grpParam.Name = "grpParam"
        Me.grpParam.Size = New System.Drawing.Size(355, 176)
        Me.grpParam.TabIndex = 19
        Me.grpParam.TabStop = False
        '
        'chkShowTable
        '
        Me.chkShowTable.AutoSize = True
        Me.chkShowTable.Location = New System.Drawing.Point(229, 200)
        Me.chkShowTable.Name = "chkShowTable"
        Me.chkShowTable.Size = New System.Drawing.Size(158, 20)
        Me.chkShowTable.TabIndex = 20
        Me.chkShowTable.Text = "Show parameter table"
        Me.chkShowTable.UseVisualStyleBackColor = True
        '
        'frmParamPrompt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(607, 405)
        Me.Controls.Add(Me.chkShowTable)
        Me.Controls.Add(Me.grpParam)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblParamList)
        Me.Controls.Add(Me.lstParameters)
        Me.Controls.Add(Me.grdParams)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmParamPrompt"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Enter parameter values"
        CType(Me.grdParams, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuDelete.ResumeLayout(False)
        Me.grpParam.ResumeLayout(False)
        Me.grpParam.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstParameters As System.Windows.Forms.ListBox
    Friend WithEvents lblParamList As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents dtpDate1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboText1 As System.Windows.Forms.ComboBox
    Friend WithEvents dtpDate2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpTime1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpTime2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboText2 As System.Windows.Forms.ComboBox
    Friend WithEvents grdParams As System.Windows.Forms.DataGridView
    Friend WithEvents cmdAddDisc As System.Windows.Forms.Button
    Friend WithEvents cboText As System.Windows.Forms.ComboBox
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents lblEnd As System.Windows.Forms.Label
    Friend WithEvents cmdAddRange As System.Windows.Forms.Button
    Friend WithEvents grpParam As System.Windows.Forms.GroupBox
    Friend WithEvents chkShowTable As System.Windows.Forms.CheckBox
    Friend WithEvents mnuDelete As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDelete_DeleteSelected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete_DeleteAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents clmParamName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmValDiscrete As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmValRangeStart As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmValRangeEnd As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
