''' <summary>
''' Resolves the user's interface language to a numbered .dat file under the application's Language
''' folder and reads translated text from it through clsINI. Language picks the code, and LangFile
''' turns a code into a checked path. Every reader goes through LangFile, so when the file is
''' missing LangFile returns "" and the string readers fall back to the caller's default.
''' Load_Language reads the section named after a form, sets the form caption and walks its
''' controls, handing that one section collection to LoadLangObject, LoadMenuStrip and ControlText.
''' Each reader opens the file anew per call, so no state is held between calls.
''' </summary>
Public Class clsLanguage

    ''' <summary>
    ''' The user's own entry in the Language section, keyed by CurrentUser, wins. Only when it is
    ''' empty does the SYSTEM entry apply, and that entry defaults to "English". The name maps to a
    ''' file code: for example, SYSTEM = "German" gives "2" and a check for Language\2.dat. A name
    ''' not in the list passes through as is and becomes the file name that is tested. Returns ""
    ''' only if an exception occurs.
    ''' </summary>
    Public Function Language() As String
        Try
            Dim objMisc As New clsMiscFunctions
            Dim objINI As New clsINI
            Dim strTemp As String = objINI.ReadINI(pstrSettings, "Language", objMisc.CurrentUser(), "")
            If strTemp = "" Then strTemp = objINI.ReadINI(pstrSettings, "Language", "SYSTEM", "English")
            Select Case strTemp
                Case "English"
                    strTemp = "0"
                Case "French"
                    strTemp = "1"
                Case "German"
                    strTemp = "2"
                Case "Portuguese"
                    strTemp = "3"
                Case "Spanish"
                    strTemp = "4"
                Case "Chinese"
                    strTemp = "5"
                Case ""
                    strTemp = "0"
            End Select
            ' Any code whose .dat file is absent falls back to "0", so an unlisted name such as
            ' "Italian" ends up as "0". "0" itself is returned without checking that its own file
            ' exists.
            If My.Computer.FileSystem.FileExists(pstrAppPath & "\Language\" & strTemp & ".dat") = False Then strTemp = "0"
            Return strTemp
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns the LangList section of the resolved file as a collection, or Nothing when reading
    ''' throws. A non-empty strSetLang names the file code directly and bypasses Language.
    ''' </summary>
    Public Function LangList(Optional ByRef strSetLang As String = "") As Collection
        Try
            Dim objINI As New clsINI
            Return objINI.ReadINISection(LangFile(strSetLang), "LangList")
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' An empty strSetLang resolves the current user's code through Language; any other value is
    ''' used as the code itself, so "3" gives Language\3.dat. Returns "" when the file is missing,
    ''' which the string readers take as the signal to return their defaults. strSetLang is only
    ''' read, never changed.
    ''' </summary>
    Public Function LangFile(Optional ByRef strSetLang As String = "") As String
        Dim strTemp As String
        If strSetLang = "" Then
            strTemp = pstrAppPath & "\Language\" & Language() & ".dat"
        Else
            strTemp = pstrAppPath & "\Language\" & strSetLang & ".dat"
        End If
        If My.Computer.FileSystem.FileExists(strTemp) = False Then strTemp = ""
        Return strTemp
    End Function

    ''' <summary>
    ''' The form's section is read outside the Try, so a failure there reaches the caller. When
    ''' strFile is "", no control is changed. Otherwise the Me.Caption key sets the form's title,
    ''' then every control yielded by clsControlsCollection is translated from that one collection,
    ''' which is also returned for reuse, for example with LoadContextMenu.
    ''' </summary>
    Public Function Load_Language(ByRef frmForm As Form, Optional ByRef strSetLang As String = "") As Collection
        Dim objINI As New clsINI
        Dim strFile As String = LangFile(strSetLang)
        Dim colLanguage As New Collection
        colLanguage = objINI.ReadINISection(strFile, frmForm.Name)
        Try
            If strFile <> "" Then
                With frmForm
                    Dim strTemp As String = objINI.ReadINI(strFile, .Name, "Me.Caption", "")
                    If strTemp <> "" Then .Text = strTemp
                    Dim ctlCollect As New clsControlsCollection(frmForm)
                    For Each Ctl As Control In ctlCollect.Controls
                        LoadLangObject(frmForm, Ctl, colLanguage)
                    Next
                End With
            End If
        Catch ex As Exception
            ' Any error stops translating the remaining controls. The error is passed to
            ' clsException, and the section collection is still returned.
            Dim objError As New clsException(ex, True, True, ToString)
        End Try
        Return colLanguage
    End Function

    ''' <summary>
    ''' Sorts the control into a handling kind; kinds not listed stay 0 and are left unchanged.
    ''' MenuStrip and ContextMenuStrip are tested before ToolStrip because both derive from it and
    ''' would otherwise take the toolstrip path.
    ''' </summary>
    Private Sub LoadLangObject(ByRef frmForm As Form, ByRef ctlControl As Control, ByRef colSection As Collection)
        Dim iType As Integer = 0
        Dim objMisc As New clsMiscFunctions
        Try
            If TypeOf (ctlControl) Is Label Then
                iType = 1
            ElseIf TypeOf (ctlControl) Is Button Then
                iType = 1
            ElseIf TypeOf (ctlControl) Is CheckBox Then
                iType = 1
            ElseIf TypeOf (ctlControl) Is RadioButton Then
                iType = 1
            ElseIf TypeOf (ctlControl) Is GroupBox Then
                iType = 1
            ElseIf TypeOf (ctlControl) Is TabControl Then
                iType = 2
            ElseIf TypeOf (ctlControl) Is MenuStrip Then
                iType = 3
            ElseIf TypeOf (ctlControl) Is ContextMenuStrip Then
                iType = 4
            ElseIf TypeOf (ctlControl) Is ToolStrip Then
                iType = 5
            ElseIf TypeOf (ctlControl) Is DataGridView Then
                iType = 6
            End If
            Dim strCaption As String
            Dim strToolTipText As String
            Select Case iType
                Case 1
                    ' Keys take the form ControlName.Caption, and the text is run through
                    ' SingleLine_to_MultiLine before it is set. A missing key keeps the designer
                    ' text.
                    strCaption = ControlText(colSection, ctlControl.Name & ".Caption")
                    If strCaption <> "" Then ctlControl.Text = objMisc.SingleLine_to_MultiLine(strCaption, "")
                    strToolTipText = ControlText(colSection, ctlControl.Name & ".ToolTipText")
                    If strToolTipText <> "" Then
                        ' A new ToolTip component is created for each control that has a tooltip
                        ' key.
                        Dim tooltip1 As New ToolTip()
                        tooltip1.SetToolTip(ctlControl, strToolTipText)
                    End If
                    ' The size is parsed with the invariant number format. A value it can't parse
                    ' throws, and the caption and tooltip already set stay.
                    strCaption = ControlText(colSection, ctlControl.Name & ".FontSize")
                    If strCaption <> "" Then
                        Dim cntrlFont As Font = ctlControl.Font
                        ctlControl.Font = New Font(cntrlFont.Name, Single.Parse(strCaption, Globalization.CultureInfo.InvariantCulture), cntrlFont.Style)
                    End If

                Case 2
                    ' Tab pages are keyed by position, so the second page of tabMain reads
                    ' tabMain.TabCaption(1). Reordering the pages changes which caption each one
                    ' receives.
                    Dim iCount As Integer = 0
                    Dim tabTemp As New TabControl
                    tabTemp = ctlControl
                    For Each tTemp As Control In tabTemp.TabPages
                        strCaption = ControlText(colSection, ctlControl.Name & ".TabCaption(" & iCount.ToString & ")")
                        If strCaption <> "" Then tTemp.Text = strCaption
                        iCount = iCount + 1
                    Next

                Case 3
                    LoadMenuStrip(ctlControl, colSection)

                ' Context menus get nothing here. LoadContextMenu is public and takes a section
                ' collection such as the one Load_Language returns.
                Case 4

                Case 5
                    Dim tTemp As ToolStrip = ctlControl
                    For i As Integer = 0 To tTemp.Items.Count - 1
                        ' Tooltips are keyed by item name alone and left as they are when the key
                        ' is missing.
                        strToolTipText = ControlText(colSection, tTemp.Items(i).Name & ".ToolTipText")
                        If strToolTipText <> "" Then tTemp.Items(i).ToolTipText = strToolTipText
                    Next

                ' Headers are looked up twice, first by column index and then by column name, so a
                ' name key overrides an index key. For column 0 named colDate,
                ' Grid.Columns(colDate).Caption wins over Grid.Columns(0).Caption.
                Case 6
                    Dim dg As DataGridView = ctlControl
                    For c As Integer = 0 To dg.ColumnCount - 1
                        strCaption = ControlText(colSection, ctlControl.Name & ".Columns(" & c.ToString & ").Caption")
                        If strCaption <> "" Then dg.Columns(c).HeaderText = strCaption
                    Next
                    For c3 As Integer = 0 To dg.ColumnCount - 1
                        strCaption = ControlText(colSection, ctlControl.Name & ".Columns(" & dg.Columns(c3).Name & ").Caption")
                        If strCaption <> "" Then dg.Columns(c3).HeaderText = strCaption
                    Next
            End Select
        Catch ex As Exception
            Dim objError As New clsException(ex, True, True, ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Walks a menu strip three levels deep and keys every item by its own name plus .Caption, so
    ''' items sharing a name across the form's section receive the same text.
    ''' </summary>
    Private Sub LoadMenuStrip(ByRef mStrip As MenuStrip, ByRef colSection As Collection)
        Try
            Dim tMain As ToolStripMenuItem
            Dim tSub As ToolStripMenuItem
            For iMain As Integer = 0 To mStrip.Items.Count - 1
                ' Top-level items are converted to ToolStripMenuItem without a type test. An item
                ' of any other type throws into the catch below, which ends the whole walk.
                tMain = mStrip.Items(iMain)
                ' Top-level text is kept when the key is missing. Only two levels below the
                ' top are translated.
                Dim strMain As String = ControlText(colSection, tMain.Name & ".Caption")
                If strMain <> "" Then tMain.Text = strMain
                For iSub1 As Integer = 0 To tMain.DropDownItems.Count - 1
                    Dim strTemp As String = ControlText(colSection, tMain.DropDownItems(iSub1).Name & ".Caption")
                    If strTemp <> "" Then tMain.DropDownItems(iSub1).Text = strTemp
                    ' Only menu items carry their own drop-downs. Separators and other item kinds
                    ' get their text set but are not descended into.
                    If TypeOf (tMain.DropDownItems(iSub1)) Is ToolStripMenuItem Then
                        tSub = tMain.DropDownItems(iSub1)
                        For iSub2 As Integer = 0 To tSub.DropDownItems.Count - 1
                            strTemp = ControlText(colSection, tSub.DropDownItems(iSub2).Name & ".Caption")
                            If strTemp <> "" Then tSub.DropDownItems(iSub2).Text = strTemp
                        Next
                    End If
                Next
            Next
        Catch ex As Exception
            Dim objError As New clsException(ex, True, True, ToString)
        End Try
    End Sub 'LoadMenuStrip

    ''' <summary>
    ''' Unlike LoadMenuStrip, this tests top-level entries by type, so separators are skipped rather
    ''' than ending the walk. Only one level of sub-items below each entry is translated.
    ''' </summary>
    Public Sub LoadContextMenu(ByRef mStrip As ContextMenuStrip, ByRef colSection As Collection)
        Try
            Dim tMain As ToolStripMenuItem
            For iMain As Integer = 0 To mStrip.Items.Count - 1
                If TypeOf (mStrip.Items(iMain)) Is ToolStripMenuItem Then
                    tMain = mStrip.Items(iMain)
                    Dim strTemp As String = ControlText(colSection, tMain.Name & ".Caption")
                    If strTemp <> "" Then tMain.Text = strTemp
                    For iSub1 As Integer = 0 To tMain.DropDownItems.Count - 1
                        strTemp = ControlText(colSection, tMain.DropDownItems(iSub1).Name & ".Caption")
                        If strTemp <> "" Then tMain.DropDownItems(iSub1).Text = strTemp
                    Next
                End If
            Next
        Catch ex As Exception
            Dim objError As New clsException(ex, True, True, ToString)
        End Try
    End Sub 'LoadContextMenu

    ''' <summary>
    ''' Looks up a key in the section collection; Visual Basic Collection keys compare without
    ''' regard to case. A missing key, a Nothing collection or any error gives "". Because callers
    ''' skip "", an entry with a blank value behaves the same as no entry.
    ''' </summary>
    Private Function ControlText(ByRef colSection As Collection, ByVal strIndex As String) As String
        Try
            If colSection.Contains(strIndex) Then
                Return colSection.Item(strIndex).ToString
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function 'ControlText

    ''' <summary>
    ''' Reads strKey from the form's section in the current language, passing strDefault as the
    ''' ReadINI fallback, and runs the result through SingleLine_to_MultiLine. When no language file
    ''' exists, strDefault is returned without that conversion.
    ''' </summary>
    Public Function LoadLangString(ByRef frmForm As Form, ByRef strKey As String, Optional ByRef strDefault As String = "") As String
        Try
            Dim strFile As String = LangFile()
            If strFile <> "" Then
                Dim objINI As New clsINI
                Dim objMisc As New clsMiscFunctions
                Dim strString As String = objINI.ReadINI(strFile, frmForm.Name, strKey, strDefault)
                strString = objMisc.SingleLine_to_MultiLine(strString, "")
                Return strString
            Else
                Return strDefault
            End If
        Catch ex As Exception
            Return strDefault
        End Try
    End Function

    ''' <summary>
    ''' Performs the same lookup as LoadLangString, but the section is named directly, so code that
    ''' has no form can use it.
    ''' </summary>
    Public Function LoadLangStringMod(ByVal strModule As String, ByRef strKey As String, Optional ByRef strDefault As String = "") As String
        Try
            Dim strFile As String = LangFile()
            If strFile <> "" Then
                Dim objINI As New clsINI
                Dim objMisc As New clsMiscFunctions
                Dim strString As String = objINI.ReadINI(strFile, strModule, strKey, strDefault)
                strString = objMisc.SingleLine_to_MultiLine(strString, "")
                Return strString
            Else
                Return strDefault
            End If
        Catch ex As Exception
            Return strDefault
        End Try
    End Function 'LoadLangStringMod

    ''' <summary>
    ''' The Frm variants take the section from the form's Name and the Mod variants take it as
    ''' given. The Msg variants pass mode 0 and the Title variants pass mode 1.
    ''' </summary>
    Public Function MsgStringFrm(ByRef frmForm As Form, ByRef strKey As String, Optional ByRef strDefault As String = "") As String
        Return GetMsgString(0, frmForm.Name, strKey, strDefault)
    End Function

    Public Function MsgTitleFrm(ByRef frmForm As Form, ByRef strKey As String, Optional ByRef strDefault As String = "") As String
        Return GetMsgString(1, frmForm.Name, strKey, strDefault)
    End Function

    Public Function MsgStringMod(ByRef strSection As String, ByRef strKey As String, Optional ByRef strDefault As String = "") As String
        Return GetMsgString(0, strSection, strKey, strDefault)
    End Function

    Public Function MsgTitleMod(ByRef strSection As String, ByRef strKey As String, Optional ByRef strDefault As String = "") As String
        Return GetMsgString(1, strSection, strKey, strDefault)
    End Function

    ''' <summary>
    ''' strKey is ByRef through every public wrapper, but the full key is built locally and the
    ''' caller's variable is left as passed. For example, "Save" is read as "MsgBox.Save.Msg".
    ''' </summary>
    Private Function GetMsgString(ByRef intMode As Short, ByRef strSection As String, ByRef strKey As String, ByRef strDefault As String) As String
        Try
            Dim objMisc As New clsMiscFunctions
            Dim objINI As New clsINI
            Dim strFile As String = LangFile()
            If strFile <> "" Then
                Dim strTemp As String
                ' Messages get <PATH> replaced by the application path and are then converted to
                ' multiple lines. Titles get neither step.
                If intMode = 0 Then
                    Dim strFullKey As String = "MsgBox." & strKey & ".Msg"
                    strTemp = objINI.ReadINI(strFile, strSection, strFullKey, strDefault)
                    strTemp = Replace(strTemp, "<PATH>", pstrAppPath)
                    strTemp = objMisc.SingleLine_to_MultiLine(strTemp, "")
                Else
                    Dim strFullKey As String = "MsgBox." & strKey & ".Tit"
                    strTemp = objINI.ReadINI(strFile, strSection, strFullKey, strDefault)
                    ' An empty title, whether read from the file or taken from an empty default,
                    ' becomes pstrAppTitle. For example, MsgTitleMod("Main", "Save") with no entry
                    ' and no default yields the application title. This applies only when the
                    ' language file exists; otherwise strDefault comes back even if it is empty.
                    If strTemp = "" Then strTemp = pstrAppTitle
                End If
                Return strTemp
            Else
                Return strDefault
            End If
        Catch ex As Exception
            Return strDefault
        End Try
    End Function 'GetMsgString

    ''' <summary>
    ''' Reads Help.URLLocal for the current language and replaces {AppPath} with the application
    ''' folder. Any error gives "".
    ''' </summary>
    Public Function HelpURLLocal() As String
        Try
            Dim objINI As New clsINI
            Dim strTemp As String = objINI.ReadINI(LangFile(), "Help", "URLLocal", "")
            strTemp = strTemp.Replace("{AppPath}", pstrAppPath)
            Return strTemp
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' {ESS} becomes the fixed site root and {Ver} becomes the application's major version alone,
    ''' so version 4.2 fills in "4". Any error gives "".
    ''' </summary>
    Public Function HelpURLWeb() As String
        Try
            Dim objINI As New clsINI
            Dim strTemp As String = objINI.ReadINI(LangFile(), "Help", "URLWeb", "")
            strTemp = strTemp.Replace("{ESS}", "http://www.vendor.example")
            strTemp = strTemp.Replace("{Ver}", My.Application.Info.Version.Major.ToString)
            Return strTemp
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Applies the same substitutions as HelpURLWeb to the URLTrans entry.
    ''' </summary>
    Public Function HelpURLTrans() As String
        Try
            Dim objINI As New clsINI
            Dim strTemp As String = objINI.ReadINI(LangFile(), "Help", "URLTrans", "")
            strTemp = strTemp.Replace("{ESS}", "http://www.vendor.example")
            strTemp = strTemp.Replace("{Ver}", My.Application.Info.Version.Major.ToString)
            Return strTemp
        Catch ex As Exception
            Return ""
        End Try
    End Function

End Class
