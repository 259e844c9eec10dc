' Shows a help form explaining why running a report can ask for a database user name and password.
' On load it builds the message from language strings and falls back to fixed English text. On
' close it stores the checkbox choice as an application setting. The Close button only closes the
' form, so the setting is written by the FormClosed handler however the form is dismissed.
Option Strict Off
Option Explicit On
Imports BradaTo_Common

Friend Class frmLogonHelp
	Inherits System.Windows.Forms.Form
	
	
	Private Sub frmLogonHelp_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            ' One clsLanguage instance serves both the form-wide load and the four string lookups
            ' below.
            Dim objLanguage As New clsLanguage

            objLanguage.Load_Language(Me, "")
            With txtMessage
                ' The four parts are joined with no separator, so any line breaks must already be
                ' inside the language strings themselves.
                .Text = objLanguage.LoadLangString(Me, "Message1", "")
                .Text = .Text & objLanguage.LoadLangString(Me, "Message2", "")
                .Text = .Text & objLanguage.LoadLangString(Me, "Message3", "")
                .Text = .Text & objLanguage.LoadLangString(Me, "Message4", "")

                ' The English fallback is used only when all four lookups come back empty; if even
                ' one returns text, only the language text is shown.
                If .Text = "" Then
                    .Text = "Why does BradaTo ask me for a user name and password when I try to run a report?"
                    .Text = .Text & vbCrLf & vbCrLf
                    .Text = .Text & "This password is required for BradaTo to log in to the database specified in the Crystal Reports rpt file."
                    .Text = .Text & vbCrLf & vbCrLf
                    .Text = .Text & "BradaTo can run in 2 modes:"
                    .Text = .Text & vbCrLf
                    .Text = .Text & "1. View the report with data saved in the rpt file."
                    .Text = .Text & vbCrLf
                    .Text = .Text & "This is the simplest way to run a report. Basically someone else has run the report and saved data with the report. You are just viewing, printing or exporting the report. Of course the big disadvantage of this is that you are now viewing information from a live database."
                    .Text = .Text & vbCrLf & vbCrLf
                    .Text = .Text & "To use BradaTo in this mode you need to uncheck the box in the 'Quick Launch' screen that says 'Discard saved report data'."
                    .Text = .Text & vbCrLf & vbCrLf
                    .Text = .Text & "When you run the report in this mode BradaTo will not attempt to connect to any database. It will only run the report with the data saved in the rpt file. If the report doesn't have any data in it BradaTo will attempt to connect to the database specified in the rpt file and you may be prompted to log in."
                    .Text = .Text & vbCrLf & vbCrLf
                    .Text = .Text & "2. Run the report while connected to a live database."
                    .Text = .Text & vbCrLf
                    .Text = .Text & "To use BradaTo in this mode you need to check the box in the 'Quick Launch' screen that says 'Discard saved report data'."
                    .Text = .Text & vbCrLf & vbCrLf
                    .Text = .Text & "This will cause BradaTo to connect to to a database and get fresh data each time the report is run whether it has saved data or not."
                End If
            End With

        Catch ex As Exception
            ' An error while building the text is handed to clsException; the form still opens
            ' with whatever text was set before the failure.
            Dim clsError As New clsException(ex, True, True, Me.ToString)
        End Try
    End Sub
	
	Private Sub frmLogonHelp_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' Only the checked state writes anything, so leaving the box unchecked never clears a
		' value saved earlier. SaveSetting stores "1" as ShowHelp in the Server section under the
		' application title.
		If chkDontShow.CheckState = System.Windows.Forms.CheckState.Checked Then
			SaveSetting(pstrAppTitle, "Server", "ShowHelp", "1")
		End If
	End Sub
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		' Close raises FormClosed, which is where the checkbox is read.
		Me.Close()
	End Sub
End Class
