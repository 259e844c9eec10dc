Option Strict Off
Option Explicit On

Imports BradaTo_Common.clsDatabase

''' <summary>
''' Collects the server, database, user name and password for a login, restoring the previous
''' entries from the application's saved settings and offering known servers and databases read from
''' tblServerInfo. OK copies the entries into shared login variables and into this form's pstrRep
''' fields, then either saves them and records the server/database pair in tblServerInfo, or blanks
''' the saved settings. Cancel sets pboolCancelLogin instead. The Advanced box shows or hides the
''' server and database rows and shifts the lower controls by intDiff pixels. A one-shot timer opens
''' the help dialog unless the ShowHelp setting is nonzero.
''' </summary>
Friend Class frmLogon
	Inherits System.Windows.Forms.Form
	
	Public pstrTableName As String
	Public pstrRepSvr As String
	Public pstrRepDB As String
	Public pstrRepUsr As String
	Public pstrRepPass As String
	''' <summary>
	''' Vertical shift applied by Set_Form_Objects; after that method's first run it is always 64.
	''' </summary>
	Private intDiff As Short
	
	Private Sub frmLogon_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            Dim objLanguage As New BradaTo_Common.clsLanguage

            objLanguage.Load_Language(Me, "")

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            ' Cleared on every load so only the Cancel button leaves it True when the form closes.
            pboolCancelLogin = False
            Fill_combos()
            cboServer.Text = GetSetting(modGlobalSettings.pstrAppTitle, "Server", "Server", "")
            cboDatabase.Text = GetSetting(modGlobalSettings.pstrAppTitle, "Server", "Database", "")
            txtUserName.Text = GetSetting(modGlobalSettings.pstrAppTitle, "Server", "UN", "")
            txtPassword.Text = GetSetting(modGlobalSettings.pstrAppTitle, "Server", "PW", "")
            ' The Save and Advanced settings are stored as "1" or "0", so CBool turns them into
            ' True or False.
            chkSaveInfo.Checked = CBool(GetSetting(modGlobalSettings.pstrAppTitle, "Server", "Save", "0"))
            chkAdvanced.Checked = CBool(GetSetting(modGlobalSettings.pstrAppTitle, "Server", "Advanced", "0"))

            ' The designer layout has the server rows showing. When Advanced was saved as checked,
            ' the shift is 0 and the layout stays put. Otherwise Set_Form_Objects hides those rows
            ' and moves the controls below them up by 64.
            If chkAdvanced.CheckState = System.Windows.Forms.CheckState.Checked Then
                intDiff = 0
            Else
                intDiff = 64
            End If

            Set_Form_Objects()

            ' Help opens on each load until a nonzero ShowHelp value is stored.
            If CDbl(GetSetting(modGlobalSettings.pstrAppTitle, "Server", "ShowHelp", "0")) = 0 Then
                tmrLogonHelp.Enabled = True
            End If
            If Not pstrTableName = "" Then
                lblTableName.Text = "Table: " & pstrTableName
            End If
        Catch ex As System.Exception
            Dim objError As New BradaTo_Common.clsException(ex, True, True, ToString)
        End Try
	End Sub
	
    Private Sub tmrLogonHelp_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrLogonHelp.Tick
        ' Disabling the timer first makes the help dialog open once, not on every tick while the
        ' modal dialog is up.
        tmrLogonHelp.Enabled = False
        frmLogonHelp.ShowDialog()
    End Sub

    ''' <summary>
    ''' Each combo is filled from tblServerInfo in the local database returned by ReportSDF; blank
    ''' names are skipped.
    ''' </summary>
    Private Sub Fill_combos()

        Dim objClsDatabase As New BradaTo_Common.clsDatabase
        ''Server
        Dim objSer As New clsPopulateObject
        With objSer
            .ComboBox = cboServer
            .FieldName = "ServerName"
            ' GROUP BY lists each name once even when several rows share it.
            .SQL_Statement = "SELECT ServerName FROM tblServerInfo WHERE ServerName<>'' GROUP BY ServerName"
            .ConnectionCE = objClsDatabase.ReportSDF()
            .Populate()
        End With

        ''DatabaseName
        Dim objDb As New clsPopulateObject
        With objDb
            .ComboBox = cboDatabase
            .FieldName = "DatabaseName"
            .SQL_Statement = "SELECT DatabaseName FROM tblServerInfo WHERE DatabaseName<>'' GROUP BY DatabaseName"
            .ConnectionCE = objClsDatabase.ReportSDF()
            .Populate()
        End With

	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		' The same entries go both to the shared login variables and to this form's public fields,
		' so callers can read either.
		pstrServerName = cboServer.Text
		pstrDatabaseName = cboDatabase.Text
		pstrUserName = txtUserName.Text
		pstrUserPass = txtPassword.Text
		pstrRepSvr = cboServer.Text
		pstrRepDB = cboDatabase.Text
		pstrRepUsr = txtUserName.Text
		pstrRepPass = txtPassword.Text
		
        If chkSaveInfo.CheckState = CheckState.Checked Then
            SaveSetting(modGlobalSettings.pstrAppTitle, "Server", "Server", cboServer.Text)
            SaveSetting(modGlobalSettings.pstrAppTitle, "Server", "Database", cboDatabase.Text)
            SaveSetting(modGlobalSettings.pstrAppTitle, "Server", "UN", txtUserName.Text)
            SaveSetting(modGlobalSettings.pstrAppTitle, "Server", "PW", txtPassword.Text)
            SaveSetting(modGlobalSettings.pstrAppTitle, "Server", "Save", "1")
            ' Advanced is stored through ChkSt so that Load can read it back with CBool.
            SaveSetting(modGlobalSettings.pstrAppTitle, "Server", "Advanced", ChkSt(chkAdvanced.CheckState))
            Save_Logon()
        Else
            ' Unchecking Save wipes every stored value, so the next Load starts blank and not
            ' advanced.
            SaveSetting(modGlobalSettings.pstrAppTitle, "Server", "Server", "")
            SaveSetting(modGlobalSettings.pstrAppTitle, "Server", "Database", "")
            SaveSetting(modGlobalSettings.pstrAppTitle, "Server", "UN", "")
            SaveSetting(modGlobalSettings.pstrAppTitle, "Server", "PW", "")
            SaveSetting(modGlobalSettings.pstrAppTitle, "Server", "Save", "0")
            SaveSetting(modGlobalSettings.pstrAppTitle, "Server", "Advanced", "0")
        End If
        Me.Close()
    End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		pboolCancelLogin = True
        Me.Close()
	End Sub
	
	Private Sub cmdOK_Key_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK_Key.Click
		' Runs the OK path with cmdOK as sender, so both buttons behave the same.
		cmdOK_Click(cmdOK, New System.EventArgs())
	End Sub
	
	Private Sub frmLogon_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' The wait cursor stays on while the caller goes on after the form closes; Load puts the
		' default cursor back.
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
	End Sub
	
	Private Sub chkAdvanced_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAdvanced.CheckedChanged
		Set_Form_Objects()
    End Sub

    ''' <summary>
    ''' Toggling Advanced calls this with intDiff at 64, so each uncheck moves the controls up 64
    ''' and shrinks the form by 64, and each check reverses that.
    ''' </summary>
    Private Sub Set_Form_Objects()
        If chkAdvanced.CheckState = CheckState.Unchecked Then
            lblServer.Visible = False
            cboServer.Visible = False
            lblDatabase.Visible = False
            cboDatabase.Visible = False
            Fill_combos()
            lblUserName.Top = lblUserName.Top - intDiff
            txtUserName.Top = txtUserName.Top - intDiff
            lblPassword.Top = lblPassword.Top - intDiff
            txtPassword.Top = txtPassword.Top - intDiff
            chkSaveInfo.Top = chkSaveInfo.Top - intDiff
            chkAdvanced.Top = chkAdvanced.Top - intDiff
            cmdOK.Top = cmdOK.Top - intDiff
            cmdCancel.Top = cmdCancel.Top - intDiff
            Me.Height = Me.Height - intDiff
        Else
            lblServer.Visible = True
            cboServer.Visible = True
            lblDatabase.Visible = True
            cboDatabase.Visible = True
            lblUserName.Top = lblUserName.Top + intDiff
            txtUserName.Top = txtUserName.Top + intDiff
            lblPassword.Top = lblPassword.Top + intDiff
            txtPassword.Top = txtPassword.Top + intDiff
            chkSaveInfo.Top = chkSaveInfo.Top + intDiff
            chkAdvanced.Top = chkAdvanced.Top + intDiff
            cmdOK.Top = cmdOK.Top + intDiff
            cmdCancel.Top = cmdCancel.Top + intDiff
            Me.Height = Me.Height + intDiff
        End If
        ' Later toggles shift by 64 even when Load set 0 for the first call.
        intDiff = 64
    End Sub

    ''' <summary>
    ''' Adds the server/database pair to tblServerInfo only if it is not already there, so the
    ''' combos list it next time.
    ''' </summary>
    Private Sub Save_Logon()
        Try
            Dim strSQL As String

            ' Doubling each single quote keeps a name such as O'Neil inside the N'...' literal.
            strSQL = "SELECT * FROM tblServerInfo WHERE ServerName=N'" & cboServer.Text.Replace("'", "''") & "" & _
                                                "' AND DatabaseName=N'" & cboDatabase.Text.Replace("'", "''") & "'"

            Dim objClsDatabase As New BradaTo_Common.clsDatabase

            Dim objRs As New BradaTo_Common.clsRecordSet

            If Not objRs.CheckForRecords(strSQL, objClsDatabase.ReportSDF) Then
                objClsDatabase.ExecuteSQL_CE(objClsDatabase.ReportSDF, "INSERT INTO tblServerInfo (ServerName,DatabaseName)" & _
                                                                        " VALUES (N'" & cboServer.Text.Replace("'", "''") & "" & _
                                                                        "',N'" & cboDatabase.Text.Replace("'", "''") & "')")
            End If


        Catch ex As System.Exception
            Dim objError As New BradaTo_Common.clsException(ex, True, True, ToString)
        End Try

    End Sub

End Class
