' Builds the About dialog. On load it localises the form's text, appends the application title and
' a version number, shows the serial number and the trial or registered status from clsRegInfo,
' and hides the web link when internet use is off. Clicking the OK button or the form background
' closes it. Clicking the link label or the logo opens a web page only when internet use is on.
#Region " Imports "

Imports BradaTo_Common

#End Region

Friend Class frmAbout
	Inherits System.Windows.Forms.Form

#Region " Form Events "

    Private Sub frmAbout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            Dim objLanguage = New clsLanguage
            ' Localisation runs before the appends below, which extend whatever caption text the
            ' form holds at that point.
            objLanguage.Load_Language(Me, "")

            Icon = My.Resources.BradaTo3_0
            pctLogo.Cursor = System.Windows.Forms.Cursors.Hand

            Text = Text & " " & pstrAppTitle
            lblVersion.Text = lblVersion.Text & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision

            If pboolTS = False Then
                lblTitle.Text = pstrAppTitle
            Else
                lblTitle.Text = pstrAppTitle & " TS (" & objLanguage.LoadLangString(Me, "TermServ", "Terminal Server") & ")"
            End If

            Dim objReg = New clsRegInfo
            With objReg
                lblSerial.Text = lblSerial.Text & " " & .SerialNum

                Select Case .RegStatus
                    ' An empty status is treated the same as a trial.
                    Case "Trial", ""
                        ' Only exactly one day uses the singular wording. Zero and two or more use
                        ' the plural, for example "You have 5 days left on your 30 day trial."
                        If .TrialDaysLeft <> 1 Then
                            lblTrial.Text = objLanguage.LoadLangString(Me, "lblTrial.C1", "You have") & " " & .TrialDaysLeft & " " & objLanguage.LoadLangString(Me, "lblTrial.C2", "days left on your 30 day trial.")
                        Else
                            lblTrial.Text = objLanguage.LoadLangString(Me, "lblTrial.C1", "You have") & " " & .TrialDaysLeft & " " & objLanguage.LoadLangString(Me, "lblTrial.C3", "day left on your 30 day trial.")
                        End If
                    Case Else
                        lblTrial.Text = objLanguage.LoadLangString(Me, "lblTrial.Reg", "Status: Registered")
                End Select
            End With

            If pboolUseInet = False Then
                lblURL.Visible = False
            End If
        Catch ex As Exception
            ' A failure anywhere in loading goes to clsException, and the form keeps whatever text
            ' was set before it.
            Dim objErr = New clsException(ex, True, True, ToString)
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

    Private Sub frmAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Click
        Me.Close()
    End Sub

#End Region

#Region " Link Events "

    Private Sub lblURL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblURL.Click
        ' This guard matches the load-time hiding of lblURL. The logo stays visible with a hand
        ' cursor, but clicking it does nothing when internet use is off.
        If pboolUseInet Then
            System.Diagnostics.Process.Start("http://www.reportvendor.example")
        End If
    End Sub

    Private Sub pctLogo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pctLogo.Click
        If pboolUseInet Then
            System.Diagnostics.Process.Start("http://www.reportvendor.example")
        End If
    End Sub

#End Region

End Class
