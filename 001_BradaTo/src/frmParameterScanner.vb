' Collects scanned values into a list and submits each one as a value of a single Crystal Reports
' parameter. On load it reads the parameter name, break rule and sound from the report's section
' of Scanner.ini. Text in txtScanner moves to lstScanner when the break rule is met or Enter is
' pressed. SubmitParameters passes every listed value to Set_Report_Params and closes the form.
' The caller must set pcrReport and pstrReportName before the form loads, since Load reads both;
' cmdOK is enabled only while the list holds items.
Option Strict Off
Option Explicit On
Imports BradaTo_Common
Partial Friend Class frmParameterScanner
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Load reads the parameter's prompt from this report, and SubmitParameters writes the values
    ''' into it.
    ''' </summary>
    Public pcrReport As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Public pstrReportName As String
    ''' <summary>
    ''' Placeholder shown when the box is empty and unfocused; TextChanged ignores the box while it
    ''' holds this text.
    ''' </summary>
    Private strNotReady As String
    Private strParamName As String
    ''' <summary>
    ''' "CR", "CRLF", or otherwise read as a character count.
    ''' </summary>
    Private strBreakOn As String
    ''' <summary>
    ''' A sound file path, "1" for the system beep, or "0" or empty for no sound.
    ''' </summary>
    Private strSoundFile As String
    Private Sub frmParameterScanner_HandleCreated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.HandleCreated
        Dim lang As clsLanguage
        lang = New clsLanguage
        'load the labels and tooltips
        lang.Load_Language(Me, "")

        ' HandleCreated runs before Load, so this text is already localized when Leave first shows
        ' it.
        strNotReady = lang.LoadLangString(Me, "NotReady", "Not ready - Click here")

        lang = Nothing
    End Sub

    Private Sub frmParameterScanner_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim INI As clsINI
        Dim Ex As clsException
        On Error GoTo badness
        'disable the ok button until something happens
        cmdOK.Enabled = False

        'clear the listbox
        lstScanner.Items.Clear()

        'reset the cursor
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        'look at the ini file for settings for this report
        INI = New clsINI

        ' Each setting defaults to empty when its key is absent; with an empty ParamName the
        ' prompt label keeps its text.
        strParamName = INI.ReadINI(pstrDataPath & "\Scanner.ini", pstrReportName, "ParamName", "")
        strBreakOn = INI.ReadINI(pstrDataPath & "\Scanner.ini", pstrReportName, "BreakOn", "")
        strSoundFile = INI.ReadINI(pstrDataPath & "\Scanner.ini", pstrReportName, "Sound", "")

        'populate the prompt for the field
        If strParamName <> "" Then
            lblParamPrompt.Text = pcrReport.ParameterFields(strParamName).PromptText
        End If

        txtScanner.Focus()

        Exit Sub
badness:
        ' As in every handler here, errors are passed to clsException with the form name, and the
        ' form stays open.
        Ex = New clsException(Err.GetException, True, True, Me.ToString)

    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        SubmitParameters()
    End Sub
    Private Sub SubmitParameters()
        Dim x As clsReportParameters
        Dim strParam As String
        Dim Ex As clsException
        Dim objItem As Object
        On Error GoTo badness
        x = New clsReportParameters

        'loop through the items and add a report parameter for each one
        For Each objItem In lstScanner.Items
            ' Scanned values may carry a trailing CR or CRLF, which is removed before each value
            ' is set; each value goes to the same parameter.
            strParam = CType(objItem, String)

            'remove the crlf
            strParam = strParam.Replace(vbCrLf, "")
            strParam = strParam.Replace(vbCr, "")

            x.Set_Report_Params(pcrReport, strParamName, strParam)
        Next

        'close the form
        cmdOK.Enabled = False
        lstScanner.Items.Clear()
        strParamName = ""
        strBreakOn = ""
        Me.Close()

        Exit Sub
badness:
        Ex = New clsException(Err.GetException, True, True, Me.ToString)
    End Sub
    Private Sub txtScanner_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtScanner.TextChanged
        'TextChanged event doesn't fire until a physical key is pressed
        'that causes this textbox to change, therefore this process will
        'not proceed until and 'real' characters exist in the textbox, sending
        'a return alone SHOULD not result in any action happening.

        Dim breaknow As Boolean
        Dim Ex As clsException
        On Error GoTo badness
        breaknow = False
        ' Skipping the placeholder text keeps Leave's assignment from being added as a value.
        If txtScanner.Text <> strNotReady Then
            Select Case strBreakOn
                Case "CR"
                    If txtScanner.Text.EndsWith(vbCr) Then
                        breaknow = True
                    End If
                Case "CRLF"
                    If txtScanner.Text.EndsWith(vbCrLf) Then
                        breaknow = True
                    End If
                Case Else
                    ' A numeric rule breaks once the length reaches the count, e.g. with BreakOn 8
                    ' the eighth character moves "12345678" to the list.
                    If txtScanner.Text.Length >= CShort(strBreakOn) Then
                        breaknow = True
                    End If
            End Select

            If breaknow Then
                ' The sound plays only on an automatic break, not when Enter adds the text.
                AddString()
                PlaySound(strSoundFile)
            End If
            CheckList()
        End If

        Exit Sub
badness:
        Ex = New clsException(Err.GetException, True, True, Me.ToString)
    End Sub

    Private Sub txtScanner_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtScanner.KeyUp
        'UPGRADE_WARNING: Event parameter eventArgs has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'

        'delete the contents of the box
        Dim KeyCode As Integer
        KeyCode = eventArgs.KeyCode
        Dim Ex As clsException
        On Error GoTo badness
        Select Case KeyCode
            Case System.Windows.Forms.Keys.Enter
                'allow this for manual input, otherwise let the break on value
                'handle it
                If txtScanner.Text <> "" Then
                    AddString()
                Else
                    If lstScanner.Items.Count > 0 Then
                        SubmitParameters()
                    End If
                End If
            Case System.Windows.Forms.Keys.Delete
                If lstScanner.SelectedItems.Count > 0 Then
                    ' Removes the last item whenever any item is selected, then selects the new
                    ' last item.
                    lstScanner.Items.RemoveAt(lstScanner.Items.Count - 1)
                    If lstScanner.Items.Count > 0 Then lstScanner.SetSelected(lstScanner.Items.Count - 1, True)
                    CheckList()
                    txtScanner.Focus()
                End If
        End Select

        Exit Sub
badness:
        Ex = New clsException(Err.GetException, True, True, Me.ToString)

    End Sub
    Private Sub AddString()
        Dim blnFound As Boolean
        Dim objItem As Object
        Dim strItem As String
        Dim Ex As clsException
        On Error GoTo badness
        'add the string to the listbox
        blnFound = False
        ' Values are compared after trimming both sides, so "A1 " matches "A1"; a duplicate is not
        ' added, but the box is still cleared.
        For Each objItem In lstScanner.Items
            strItem = CType(objItem, String)
            If strItem.Trim = txtScanner.Text.Trim Then
                blnFound = True
            End If
        Next
        If Not blnFound Then
            ' Trim also strips the CR or CRLF that ended a scan.
            lstScanner.Items.Add(txtScanner.Text.Trim)
        End If
        txtScanner.Text = ""
        If lstScanner.Items.Count > 0 Then lstScanner.SetSelected(lstScanner.Items.Count - 1, True)
        txtScanner.Focus()

        Exit Sub
badness:
        Ex = New clsException(Err.GetException, True, True, Me.ToString)
    End Sub
    Private Sub txtScanner_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtScanner.Enter
        ' Entering an empty or placeholder box clears it and turns it green; leaving it empty
        ' restores the placeholder in red.
        If txtScanner.Text = "" Or txtScanner.Text = strNotReady Then
            txtScanner.BackColor = System.Drawing.Color.LimeGreen
            txtScanner.Text = ""
        End If
    End Sub

    Private Sub txtScanner_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtScanner.Leave
        If txtScanner.Text = "" Then
            txtScanner.BackColor = System.Drawing.Color.Red
            txtScanner.Text = strNotReady
        End If
    End Sub

    Private Sub CheckList()
        If lstScanner.Items.Count > 0 Then
            cmdOK.Enabled = True
        Else
            cmdOK.Enabled = False
        End If
    End Sub

    Private Sub lstScanner_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles lstScanner.KeyUp
        If lstScanner.SelectedItems.Count > 0 And eventArgs.KeyCode = System.Windows.Forms.Keys.Delete Then
            ' Removes the selected item at its own index.
            lstScanner.Items.RemoveAt(lstScanner.SelectedIndex)
            CheckList()
            txtScanner.Focus()
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        'close the form
        Me.Close()

    End Sub
    Public Sub PlaySound(ByVal strFile As String)
        Dim Ex As clsException
        On Error GoTo badness
        ' Any value other than empty, "1" or "0" is treated as a file path and played in the
        ' background if the file exists; "1" gives the system beep; "0" and empty play nothing.
        If strFile <> "" And strFile <> "1" And strFile <> "0" Then
            If My.Computer.FileSystem.FileExists(strFile) Then
                My.Computer.Audio.Play(strFile, Microsoft.VisualBasic.AudioPlayMode.Background)
            End If
        Else
            If strFile = "1" Then
                My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Beep)
            End If
        End If

        Exit Sub
badness:
        Ex = New clsException(Err.GetException, True, True, Me.ToString)
    End Sub

    Private Sub frmParameterScanner_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
    End Sub
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
End Class
