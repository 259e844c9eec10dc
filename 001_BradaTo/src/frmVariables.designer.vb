<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVariables
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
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
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.grdVar = New System.Windows.Forms.DataGridView
        Me.fraTestVar = New System.Windows.Forms.GroupBox
        Me.lblTestVar = New System.Windows.Forms.Label
        Me.txtTestVar = New System.Windows.Forms.TextBox
        Me.clmVarName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmType = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmStringFormat = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmRange = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmIncFactor = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmRegSec = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmRegKey = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmComment = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmSystem = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clmDeactivate = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clmID = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.grdVar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraTestVar.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdVar
        '
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdVar.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.grdVar.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdVar.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmVarName, Me.clmType, Me.clmStringFormat, Me.clmRange, Me.clmIncFactor, Me.clmRegSec, Me.clmRegKey, Me.clmComment, Me.clmSystem, Me.clmDeactivate, Me.clmID})
        Me.grdVar.Location = New System.Drawing.Point(0, 0)
        Me.grdVar.Name = "grdVar"
        Me.grdVar.Size = New System.Drawing.Size(652, 363)
        Me.grdVar.TabIndex = 1
        '
        'fraTestVar
        '
        Me.fraTestVar.Controls.Add(Me.lblTestVar)
        Me.fraTestVar.Controls.Add(Me.txtTestVar)
        Me.fraTestVar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fraTestVar.Location = New System.Drawing.Point(2, 390)
        Me.fraTestVar.Name = "fraTestVar"
        Me.fraTestVar.Size = New System.Drawing.Size(673, 62)
        Me.fraTestVar.TabIndex = 2
        Me.fraTestVar.TabStop = False
        Me.fraTestVar.Text = "Test Variable Output"
        '
        'lblTestVar
        '
        Me.lblTestVar.AutoSize = True
        Me.lblTestVar.Location = New System.Drawing.Point(259, 28)
        Me.lblTestVar.Name = "lblTestVar"
        Me.lblTestVar.Size = New System.Drawing.Size(76, 16)
        Me.lblTestVar.TabIndex = 1
        Me.lblTestVar.Text = "Test Output"
        '
        'txtTestVar
        '
        Me.txtTestVar.Location = New System.Drawing.Point(11, 25)
        Me.txtTestVar.Name = "txtTestVar"
        Me.txtTestVar.Size = New System.Drawing.Size(242, 22)
        Me.txtTestVar.TabIndex = 0
        '
        'clmVarName
        '
        Me.clmVarName.DataPropertyName = "VarName"
        Me.clmVarName.HeaderText = "VarName"
        Me.clmVarName.Name = "clmVarName"
        '
        'clmType
        '
        Me.clmType.DataPropertyName = "Type"
        Me.clmType.HeaderText = "Type"
        Me.clmType.Name = "clmType"
        '
        'clmStringFormat
        '
        Me.clmStringFormat.DataPropertyName = "StringFormat"
        Me.clmStringFormat.HeaderText = "StringFormat"
        Me.clmStringFormat.Name = "clmStringFormat"
        '
        'clmRange
        '
        Me.clmRange.DataPropertyName = "Range"
        Me.clmRange.HeaderText = "Range"
        Me.clmRange.Name = "clmRange"
        '
        'clmIncFactor
        '
        Me.clmIncFactor.DataPropertyName = "IncFactor"
        Me.clmIncFactor.HeaderText = "IncFactor"
        Me.clmIncFactor.Name = "clmIncFactor"
        '
        'clmRegSec
        '
        Me.clmRegSec.DataPropertyName = "RegSec"
        Me.clmRegSec.HeaderText = "RegSec"
        Me.clmRegSec.Name = "clmRegSec"
        '
        'clmRegKey
        '
        Me.clmRegKey.DataPropertyName = "RegKey"
        Me.clmRegKey.HeaderText = "RegKey"
        Me.clmRegKey.Name = "clmRegKey"
        '
        'clmComment
        '
        Me.clmComment.DataPropertyName = "Comment"
        Me.clmComment.HeaderText = "Comment"
        Me.clmComment.Name = "clmComment"
        '
        'clmSystem
        '
        Me.clmSystem.DataPropertyName = "System"
        Me.clmSystem.HeaderText = "System"
        Me.clmSystem.Name = "clmSystem"
        '
        'clmDeactivate
        '
        Me.clmDeactivate.DataPropertyName = "Deactivate"
        Me.clmDeactivate.FalseValue = False
        Me.clmDeactivate.HeaderText = "Deactivate"
        Me.clmDeactivate.Name = "clmDeactivate"
        Me.clmDeactivate.TrueValue = True
        '
        'clmID
        '
        Me.clmID.DataPropertyName = "ID"
        Me.clmID.HeaderText = "ID"
        Me.clmID.Name = "clmID"
        Me.clmID.Visible = False
        '
        'frmVariables
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(677, 454)
        Me.Controls.Add(Me.fraTestVar)
        Me.Controls.Add(Me.grdVar)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmVariables"
        Me.Padding = New System.Windows.Forms.Padding(2)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Variables"
        CType(Me.grdVar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraTestVar.ResumeLayout(False)
        Me.fraTestVar.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdVar As System.Windows.Forms.DataGridView
    Friend WithEvents fraTestVar As System.Windows.Forms.GroupBox
    Friend WithEvents txtTestVar As System.Windows.Forms.TextBox
    Friend WithEvents lblTestVar As System.Windows.Forms.Label
    Friend WithEvents clmVarName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmStringFormat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmRange As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmIncFactor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmRegSec As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmRegKey As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmComment As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmSystem As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmDeactivate As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmID As System.Windows.Forms.DataGridViewTextBoxColumn
#End Region
End Class
