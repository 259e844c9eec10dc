' First-run dialog: on load it fills the language list, localizes itself, shows the serial number
' and preselects a licensing option from the registration state. OK saves the chosen language
' index to the settings INI. It then either sets trial status or hides this form and opens a
' registration dialog, and finally closes, localizes the main form and shows its frames. Cancel
' only sets pboolCancel and closes. Exceptions in load and OK go to clsException rather than
' propagating.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmFirstRun
    Inherits System.Windows.Forms.Form

    Dim strSerialNumber As String

    ''' <summary>
    ''' Set to True only by Cancel, so the code that opened this form can tell Cancel apart from OK
    ''' after it closes.
    ''' </summary>
    Public pboolCancel As Boolean

    Private Sub frmFirstRun_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim clsLanguage As BradaTo_Common.clsLanguage
        Dim clsSysInfo As BradaTo_Common.clsRegInfo
        Dim strLanguage As String
        Dim clsError As BradaTo_Common.clsException

        Dim str As String

        Try

            clsLanguage = New BradaTo_Common.clsLanguage

            With clsLanguage

                cboLanguage.Items.Clear()

                str = ""
                For Each strLanguage In .LangList(str)
                    cboLanguage.Items.Add(strLanguage)
                Next

                If cboLanguage.Items.Count > 0 Then

                    ' The value from Language() is used directly as the list position, so it must
                    ' fall within the filled items or the assignment throws into the Catch.
                    ' Setting it also raises cboLanguage_SelectedIndexChanged, which runs before
                    ' strSerialNumber is read below.
                    cboLanguage.SelectedIndex = .Language()

                End If

                str = ""
                .Load_Language(Me, str)

                pctIcon.Image = My.Resources.BradaTo3_0.ToBitmap

            End With

            clsSysInfo = New BradaTo_Common.clsRegInfo

            With clsSysInfo

                strSerialNumber = .SerialNum

                lblSerial.Text = lblSerial.Text & " " & strSerialNumber

                ' Expired, or trial with zero or fewer days left, locks out the trial choice; for
                ' example Trial with 0 days preselects automatic registration. Because Or and And
                ' do not short-circuit, TrialDaysLeft is read even when the status is Exp.
                If .RegStatus = "Exp" Or (.RegStatus = "Trial" And .TrialDaysLeft <= 0) Then
                    optTrial.Enabled = False
                    lblTrial.Enabled = False
                    optAutoReg.Checked = True
                Else
                    optTrial.Checked = True
                End If
            End With

        Catch ex As Exception
            clsError = New BradaTo_Common.clsException(ex, True, True, Me.ToString)
        End Try

    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        Dim clsData As BradaTo_Common.clsINI
        Dim clsLanguage As BradaTo_Common.clsLanguage
        Dim clsReg As BradaTo_Common.clsRegInfo
        Dim clsError As BradaTo_Common.clsException

        Try

            clsData = New BradaTo_Common.clsINI

            With clsData
                ' The index is stored as text, so index 2 is written as "2".
                .WriteINI(pstrSettings, "Language", "SYSTEM", cboLanguage.SelectedIndex.ToString)
            End With


            clsReg = New BradaTo_Common.clsRegInfo

            With clsReg
                If optTrial.Checked Then

                    .SetRegStatus("Trial")

                ElseIf optAutoReg.Checked Then

                    ' Hidden first so only the modal registration dialog is visible while it runs.
                    Me.Visible = False

                    With frmRegisterAuto2
                        .pstrMode = "REG"
                        .ShowDialog()
                    End With

                ElseIf optCode.Checked Then

                    Me.Visible = False

                    frmRegister.ShowDialog()

                End If
            End With

            ' The handler keeps running after Close, so the main form is still localized with the
            ' chosen index and its frames are shown.
            Me.Close()

            clsLanguage = New BradaTo_Common.clsLanguage

            With clsLanguage
                .Load_Language(frmMain, cboLanguage.SelectedIndex.ToString)
                frmMain.Show_Frames()
            End With

        Catch ex As Exception
            clsError = New BradaTo_Common.clsException(ex, True, True, Me.ToString)
        End Try

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        pboolCancel = True
        Me.Close()
    End Sub
    Private Sub cboLanguage_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboLanguage.SelectedIndexChanged

        Dim clsLanguage As BradaTo_Common.clsLanguage

        clsLanguage = New BradaTo_Common.clsLanguage

        With clsLanguage
            .Load_Language(Me, cboLanguage.SelectedIndex.ToString)
        End With

        ' The serial number is appended again after the language reload, the same way the load
        ' handler does it.
        lblSerial.Text = lblSerial.Text & " " & strSerialNumber

    End Sub

End Class
