' A form that loads every row of tblVariables from the report database into an editable grid,
' writes grid edits back on close and on each change to the test text, and shows that text with
' its variables replaced. The adapter and table fields are filled in Load and reused by UpdateRS,
' so Load must run first.
Imports BradaTo_Common
Friend Class frmVariables
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Kept so UpdateRS can push grid edits through the command builder attached in Load.
    ''' </summary>
    Dim adVar As System.Data.SqlServerCe.SqlCeDataAdapter
    Dim dtVar As DataTable

    Private Sub frmVariables_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim X As clsException
        Dim oLanguage As clsLanguage
        Try
            oLanguage = New clsLanguage
            Dim cnSDF As System.Data.SqlServerCe.SqlCeConnection
            Dim oDB As New clsDatabase
            Dim adcb As System.Data.SqlServerCe.SqlCeCommandBuilder

            Me.Icon = My.Resources.BradaTo3_0

            cnSDF = New System.Data.SqlServerCe.SqlCeConnection
            ' The new connection is discarded at once for the one ReportSDF returns.
            cnSDF = oDB.ReportSDF

            adVar = New System.Data.SqlServerCe.SqlCeDataAdapter("SELECT * FROM tblVariables ORDER BY ID", cnSDF)
            dtVar = New DataTable("variables")
            adVar.Fill(dtVar)
            Debug.Print(dtVar.TableName)
            Try
                ' A failed XML export only prints its message, so the grid still loads.
                dtVar.WriteXml("Variables.xml", True)
            Catch exXml As Exception
                Debug.Print(exXml.Message)
            End Try
            ' Attaching the builder lets adVar.Update generate the SQL for grid edits.
            adcb = New System.Data.SqlServerCe.SqlCeCommandBuilder(adVar)

            grdVar.DataSource = dtVar
            cnSDF.Close()
            ' Read Form position and size saved in registry
            Get_Form_Settings(Me)
            oLanguage.Load_Language(Me, "")
            ' Setting this text raises TextChanged, which saves and evaluates the sample straight
            ' away.
            txtTestVar.Text = "<Date+1>"

        Catch ex As Exception
            X = New clsException(ex, True, True, ToString)
        End Try

    End Sub
    Private Sub frmVariables_Resize(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        grdVar.Top = 0
        grdVar.Left = 0
        grdVar.Width = Me.ClientRectangle.Width
        ' Leaves room for fraTestVar plus a 5-pixel gap below the grid.
        grdVar.Height = Me.ClientRectangle.Height - fraTestVar.Height - 5

    End Sub
    Private Sub frmVariables_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        UpdateRS()

        Save_Form_Settings(Me)

    End Sub
    Private Sub UpdateRS()

        Try
            adVar.Update(dtVar)

            Dim oDB As New clsDatabase
            ' Rows left with no Deactivate value get 0 once the update has run.
            oDB.ExecuteSQL_CE(oDB.ReportSDF, "UPDATE tblVariables SET Deactivate=0 WHERE Deactivate IS NULL")

        Catch ex As Exception
            Dim X As clsException
            X = New clsException(ex, True, True, ToString)
        End Try
    End Sub
    Private Sub txtTestVar_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTestVar.TextChanged
        If txtTestVar.Text <> "" Then
            ' Grid edits are written back on every keystroke, before the text is evaluated.
            UpdateRS()

            Dim oVar As New clsVariables
            lblTestVar.Text = "= " & oVar.Replace_Variables(txtTestVar.Text.Trim, "")

        Else
            lblTestVar.Text = ""
        End If
    End Sub
End Class
