' Dialog that lets the user choose between the Windows default printer and a named installed
' printer, then hands the choice back to frmMain. Load fills the combo with the installed
' printers, picks the mode from pstrPrinter and records the current default printer name. OK
' writes frmMain.pstrPrinter, with an empty string meaning the default printer, and sets
' frmMain.pboolPrinterSet, while Cancel clears that flag. Closing the form resets pstrPrinter and
' restores the default printer recorded at load. The caller sets pstrPrinter before the form
' loads.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmSelectPrinter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' An empty value selects default-printer mode, and any other text is put into the combo. It is
    ''' cleared on close, so the next showing starts in default mode unless it is set again.
    ''' </summary>
    Public pstrPrinter As String
    ''' <summary>
    ''' FormClosed restores this name, undoing any change made by double-clicking the label.
    ''' </summary>
    Private strDefaultPrinter As String
    Private Sub frmSelectPrinter_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            Dim clsLanguage As New BradaTo_Common.clsLanguage

            'Load Language
            clsLanguage.Load_Language(Me, "")

            cboPrinters.Items.Clear()
            cmdOK.Enabled = True

            Dim objPrinterSettings As New Printing.PrinterSettings
            Dim sPrinterName As String

            With objPrinterSettings

                For Each sPrinterName In Printing.PrinterSettings.InstalledPrinters
                    cboPrinters.Items.Add(sPrinterName)
                Next sPrinterName

                ' Toggle_Mode runs after this so that the combo's enabled state matches the option
                ' just checked.
                If pstrPrinter = "" Then
                    optDefaultPrinter.Checked = True
                Else
                    optSelectPrinter.Checked = True
                    cboPrinters.Text = pstrPrinter
                End If

                Toggle_Mode()

                ' A fresh PrinterSettings names the default printer, so this captures it before
                ' the user can change it.
                strDefaultPrinter = .PrinterName
                lblDefaultPrinter.Text = lblDefaultPrinter.Text & " " & strDefaultPrinter
            End With

        Catch ex As Exception
            Dim clsException As New BradaTo_Common.clsException(ex, True, True, Me.ToString)
        End Try

    End Sub

    Private Sub Toggle_Mode()

        If optDefaultPrinter.Checked Then
            cboPrinters.Enabled = False
        Else
            cboPrinters.Enabled = True
        End If

    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim objclsException As BradaTo_Common.clsException
        Dim objLanguage As BradaTo_Common.clsLanguage

        Try

            objLanguage = New BradaTo_Common.clsLanguage
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            cmdOK.Enabled = False

            ' Only select mode needs a name. The button and cursor are reset and focus returned,
            ' so the user can correct it in place.
            If optSelectPrinter.Checked And cboPrinters.Text = "" Then
                MessageBox.Show(objLanguage.MsgStringFrm(Me, "OK", "Please select a printer"), "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                cmdOK.Enabled = True
                System.Windows.Forms.Cursor.Current = Cursors.Default
                cboPrinters.Focus()
                Exit Sub
            Else
                If optSelectPrinter.Checked Then
                    ' An empty string tells frmMain to use the default printer, the same meaning
                    ' pstrPrinter has on load.
                    frmMain.pstrPrinter = cboPrinters.Text
                Else
                    frmMain.pstrPrinter = ""
                End If
                frmMain.pboolPrinterSet = True
                Me.Close()
            End If

        Catch ex As Exception
            objclsException = New BradaTo_Common.clsException(ex, True, True, Me.ToString)
        End Try

        ' Also reached after a caught exception, so the wait cursor is not left showing.
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub


    Private Sub frmSelectPrinter_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        pstrPrinter = ""
        ' Runs however the form closes: OK, Cancel or the window's close box.
        SetWinDefaultPrinter(strDefaultPrinter)
    End Sub

    Private Sub lblDefaultPrinter_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblDefaultPrinter.DoubleClick
        Try

            Dim objLanguage As New BradaTo_Common.clsLanguage
            Dim objPrinterSettings As New Printing.PrinterSettings
            Dim strTempPrinter As String

            strTempPrinter = cboPrinters.Text

            ' Nothing happens in default mode, with an empty combo, or when the chosen printer
            ' already matches PrinterName.
            If optSelectPrinter.Checked And strTempPrinter <> "" And strTempPrinter <> objPrinterSettings.PrinterName Then
                SetWinDefaultPrinter(strTempPrinter)
                ' Success is judged by comparing the combo text with PrinterName. On a match, the
                ' label is replaced by the bare name, dropping the caption text set on load.
                If cboPrinters.Text = objPrinterSettings.PrinterName Then
                    lblDefaultPrinter.Text = objPrinterSettings.PrinterName
                Else
                    MessageBox.Show(objLanguage.MsgStringFrm(Me, "Error", pstrAppTitle & " was not able to set the printer to:") & vbNewLine & strTempPrinter, "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If

        Catch ex As Exception
            Dim clsException As New BradaTo_Common.clsException(ex, True, True, Me.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Either option button re-evaluates whether the combo is usable after a click.
    ''' </summary>
    Private Sub optDefaultPrinter_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles optDefaultPrinter.MouseUp
        Toggle_Mode()
    End Sub

    Private Sub optSelectPrinter_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles optSelectPrinter.MouseUp
        Toggle_Mode()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        cmdCancel.Enabled = False

        ' frmMain.pstrPrinter is left untouched, and only the flag says no choice was made.
        frmMain.pboolPrinterSet = False
        Me.Close()

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
End Class
