''' <summary>
''' Localizes the user interface from per-language INI files under the application's Language
''' folder, each named by a code such as 0.dat. Language resolves the user's or the system-wide
''' setting to that code, and LangFile turns a code into a checked path. Every reader builds on
''' LangFile, so a missing file yields empty results or caller defaults rather than an error.
''' Load_Language reads the form's section once into a Collection and hands it to LoadLangObject for
''' each control, which dispatches by control type. The message helpers instead read single keys
''' through GetMsgString.
''' </summary>
Public Class clsLanguage

    ''' <summary>
    ''' Reads the Language key named after the current user, falling back to the SYSTEM key and then
    ''' to English. Known names map to their codes, and any other non-empty name passes through as
    ''' the file name. For example, an empty user key with SYSTEM = German gives 2, and the result
    ''' then becomes 0 unless Language\2.dat exists. Any exception returns an empty string.
    ''' </summary>
    Public Function Language() As String
        Try
            Dim objMisc As New clsMiscFunctions
            Dim objINI As New clsINI
            Language = objINI.ReadINI(pstrSettings, "Language", objMisc.CurrentUser(), "")
            If Language = "" Then Language = objINI.ReadINI(pstrSettings, "Language", "SYSTEM", "English")
            Select Case Language
                Case "English" : Language = "0"
                Case "French" : Language = "1"
                Case "German" : Language = "2"
                Case "Portuguese" : Language = "3"
                Case "Spanish" : Language = "4"
                Case "Chinese" : Language = "5"
                Case "" : Language = "0"
            End Select
            ' A configured language with no file falls back to code 0, so the English file is used
            ' when it exists instead of LangFile returning an empty path.
            If Not My.Computer.FileSystem.FileExists(pstrAppPath & "\Language\" & Language & ".dat") Then Language = "0"
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reads the LangList section of the language file chosen by strSetLang, or of the current
    ''' language when strSetLang is empty; any exception returns Nothing.
    ''' </summary>
    Public Function LangList(Optional ByRef strSetLang As String = "") As Collection
        Dim objINI As clsINI
        Try
            objINI = New clsINI
            LangList = objINI.ReadINISection(LangFile(strSetLang), "LangList")
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Function LangSection(ByVal strSection As String) As Collection
        Dim objINI As clsINI
        Try
            objINI = New clsINI
            LangSection = objINI.ReadINISection(LangFile(), strSection)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds Language\&lt;code&gt;.dat under pstrAppPath, using strSetLang when given and
    ''' Language() otherwise. It returns an empty string when that file does not exist, and callers
    ''' treat that empty result as no translation available.
    ''' </summary>
    Public Function LangFile(Optional ByRef strSetLang As String = "") As String
        If strSetLang = "" Then
            LangFile = pstrAppPath & "\Language\" & Language() & ".dat"
        Else
            LangFile = pstrAppPath & "\Language\" & strSetLang & ".dat"
        End If
        If Not My.Computer.FileSystem.FileExists(LangFile) Then LangFile = ""
    End Function

    ''' <summary>
    ''' Returns the form's whole section so callers can look up further keys without rereading the
    ''' file. The form caption comes from the Me.Caption key, and each control from
    ''' clsControlsCollection is then translated by LoadLangObject using the same Collection.
    ''' </summary>
    Public Function Load_Language(ByRef frmForm As Form, Optional ByRef strSetLang As String = "") As Collection
        Dim objINI As New clsINI
        Dim strLang As String = LangFile(strSetLang)
        Dim colSection As New Collection
        Dim strCap As String
        colSection = objINI.ReadINISection(strLang, frmForm.Name)
        Try
            ' Without a language file, the form and its controls keep their design-time text.
            If strLang <> "" Then
                With frmForm
                    strCap = objINI.ReadINI(strLang, .Name, "Me.Caption", "")
                    If strCap <> "" Then .Text = strCap
                    Dim objControls = New clsControlsCollection(frmForm)
                    For Each objControl As Control In objControls.Controls
                        LoadLangObject(frmForm, objControl, colSection)
                    Next
                End With
            End If
        Catch ex As Exception
            ' Errors are reported through clsException, and the section read so far is still
            ' returned.
            Dim objError As New clsException(ex, True, True, ToString())
        End Try
        Return colSection
    End Function

    ''' <summary>
    ''' Applies keys of the form &lt;ControlName&gt;.&lt;Property&gt; from colSection to one
    ''' control. intChild selects the handling, and 0 means the control's type is not translated.
    ''' </summary>
    Private Sub LoadLangObject( _
                ByRef frmForm As Form, _
                ByRef ctlControl As Control, _
                ByRef colSection As Collection)
        Dim intChild As Integer = 0
        Dim objMisc As New clsMiscFunctions
        Dim strCap As String
        Dim strTmp As String
        Dim strToolTip As String
        Dim strFontSize As String
        Try
            If TypeOf ctlControl Is Label Then
                intChild = 1
            ElseIf TypeOf ctlControl Is Button Then
                intChild = 1
            ElseIf TypeOf ctlControl Is CheckBox Then
                intChild = 1
            ElseIf TypeOf ctlControl Is RadioButton Then
                intChild = 1
            ElseIf TypeOf ctlControl Is GroupBox Then
                intChild = 1
            ElseIf TypeOf ctlControl Is TabControl Then
                intChild = 2
            ElseIf TypeOf ctlControl Is MenuStrip Then
                intChild = 3
            ElseIf TypeOf ctlControl Is ContextMenuStrip Then
                intChild = 4
            ElseIf TypeOf ctlControl Is ToolStrip Then
                intChild = 5
            ElseIf TypeOf ctlControl Is DataGridView Then
                intChild = 6
            End If
            Select Case intChild
                Case 0
                Case 1
                    ' The Caption, ToolTipText and FontSize keys are optional and applied
                    ' independently; for example, btnOK.Caption present and btnOK.FontSize absent
                    ' changes only the text.
                    strCap = ControlText(colSection, ctlControl.Name & ".Caption")
                    If strCap <> "" Then
                        ctlControl.Text = objMisc.SingleLine_to_MultiLine(strCap, "")
                    End If
                    strToolTip = ControlText(colSection, ctlControl.Name & ".ToolTipText")
                    If strToolTip <> "" Then
                        ' A new ToolTip component is created for each control that has a
                        ' ToolTipText key.
                        Dim tt As New ToolTip
                        tt.SetToolTip(ctlControl, strToolTip)
                    End If
                    strFontSize = ControlText(colSection, ctlControl.Name & ".FontSize")
                    ' The size is parsed with the invariant number format. A value that does not
                    ' convert throws and is reported, while the caption and tooltip already set
                    ' stay applied.
                    If strFontSize <> "" Then
                        With ctlControl.Font
                            ctlControl.Font = New Font(.Name, Single.Parse(strFontSize, Globalization.CultureInfo.InvariantCulture), .Style)
                        End With
                    End If
                Case 2  'Language for TabControl
                    ' Each page is looked up first by its name, as in
                    ' tabMain.TabCaption(pgGeneral), then by position, as in
                    ' tabMain.TabCaption(0). iTab advances for every page, so positions stay
                    ' aligned even when a page matched by name.
                    Dim iTab As Integer = 0
                    Dim tabCtl As New TabControl
                    tabCtl = ctlControl
                    For Each ctlTabCtl As Control In tabCtl.TabPages
                        strCap = ControlText(colSection, ctlControl.Name & ".TabCaption(" & ctlTabCtl.Name & ")")
                        If strCap <> "" Then
                            ctlTabCtl.Text = strCap
                        Else
                            strCap = ControlText(colSection, ctlControl.Name & ".TabCaption(" & iTab.ToString & ")")
                            If strCap <> "" Then
                                ctlTabCtl.Text = strCap
                            End If
                        End If
                        iTab = iTab + 1
                    Next
                Case 3  'Language for MenuStrip
                    LoadMenuStrip(ctlControl, colSection)
                Case 4  'Language for ContextMenuStrip
                Case 5  'Language for ToolStrip
                    Dim i As Integer
                    Dim tstrp As ToolStrip = ctlControl
                    ' Keys use only the item name, not the strip name, so item names must be
                    ' distinct within the form's section.
                    For i = 0 To tstrp.Items.Count - 1
                        ' An item with no key keeps its tooltip.
                        strTmp = ControlText(colSection, tstrp.Items(i).Name & ".ToolTipText")
                        If strTmp <> "" Then tstrp.Items(i).ToolTipText = strTmp
                    Next
                Case 6  'Language for DataGridViews
                    Dim intCol As Integer
                    Dim dg As DataGridView = ctlControl
                    ' Headers are set by column index first, as in dgv.Columns(0).Caption. The
                    ' second pass by column name, as in dgv.Columns(colDate).Caption, runs later,
                    ' so a name key overrides an index key for the same column.
                    For intCol = 0 To dg.ColumnCount - 1
                        strTmp = ControlText(colSection, ctlControl.Name & ".Columns(" & intCol.ToString & ").Caption")
                        If strTmp <> "" Then
                            dg.Columns(intCol).HeaderText = strTmp
                        End If
                    Next
                    For intCol = 0 To dg.ColumnCount - 1
                        strTmp = ControlText(colSection, ctlControl.Name & ".Columns(" & dg.Columns(intCol).Name & ").Caption")
                        If strTmp <> "" Then
                            dg.Columns(intCol).HeaderText = strTmp
                        End If
                    Next
            End Select
        Catch ex As Exception
            Dim objError As New clsException(ex, True, True, ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Translates menu captions three levels deep: top items, their drop-down items, and the
    ''' drop-downs of those that are menu items. Deeper levels keep their text, and keys are the
    ''' item name plus .Caption.
    ''' </summary>
    Private Sub LoadMenuStrip( _
                    ByRef mStrip As MenuStrip, _
                    ByRef colSection As Collection)
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim strCap As String
        Dim mnuParent As ToolStripMenuItem
        Dim mnuChild As ToolStripMenuItem
        Try
            For i = 0 To mStrip.Items.Count - 1
                ' Every top-level item must be a ToolStripMenuItem. Any other type throws and ends
                ' translation for the rest of this strip.
                mnuParent = mStrip.Items(i)
                strCap = ControlText(colSection, mnuParent.Name & ".Caption")
                If strCap <> "" Then mnuParent.Text = strCap
                For j = 0 To mnuParent.DropDownItems.Count - 1
                    strCap = ControlText(colSection, mnuParent.DropDownItems(j).Name & ".Caption")
                    If strCap <> "" Then
                        mnuParent.DropDownItems(j).Text = strCap
                    End If
                    ' Any drop-down item can take a caption, but only ToolStripMenuItem entries
                    ' are descended into, because other item types such as separators have no
                    ' DropDownItems.
                    If TypeOf mnuParent.DropDownItems(j) Is ToolStripMenuItem Then
                        mnuChild = mnuParent.DropDownItems(j)
                        For k = 0 To mnuChild.DropDownItems.Count - 1
                            strCap = ControlText(colSection, mnuChild.DropDownItems(k).Name & ".Caption")
                            If strCap <> "" Then
                                mnuChild.DropDownItems(k).Text = strCap
                            End If
                        Next
                    End If
                Next
            Next
        Catch ex As Exception
            Dim objError As New clsException(ex, True, True, ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Translates a context menu two levels deep with the same Name.Caption keys. Top-level entries
    ''' that are not ToolStripMenuItem are skipped rather than stopping the loop.
    ''' </summary>
    Public Sub LoadContextMenu( _
                    ByRef mStrip As ContextMenuStrip, _
                    ByRef colSection As Collection)
        Dim i As Integer
        Dim j As Integer
        Dim strCap As String
        Dim mnuParent As ToolStripMenuItem
        Try
            For i = 0 To mStrip.Items.Count - 1
                If TypeOf (mStrip.Items(i)) Is ToolStripMenuItem Then
                    mnuParent = mStrip.Items(i)
                    strCap = ControlText(colSection, mnuParent.Name & ".Caption")
                    If strCap <> "" Then mnuParent.Text = strCap
                    For j = 0 To mnuParent.DropDownItems.Count - 1
                        strCap = ControlText(colSection, mnuParent.DropDownItems(j).Name & ".Caption")
                        If strCap <> "" Then mnuParent.DropDownItems(j).Text = strCap
                    Next
                End If
            Next
        Catch ex As Exception
            Dim objError As New clsException(ex, True, True, ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Microsoft.VisualBasic.Collection keys match without regard to case. A missing key, or a
    ''' Nothing collection whose Contains call throws, gives an empty string, which every caller
    ''' here treats as leaving the text unchanged.
    ''' </summary>
    Private Function ControlText(ByRef colSection As Collection, ByVal strIndex As String) As String
        Try
            If colSection.Contains(strIndex) Then
                ControlText = colSection(strIndex).ToString
            Else
                ControlText = ""
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reads one key from the section named after the form. It returns strDefault when no language
    ''' file exists or reading throws; when a file exists, strDefault is passed on to ReadINI as its
    ''' default.
    ''' </summary>
    Public Function LoadLangString(ByRef frmForm As Form, ByRef strKey As String, Optional ByRef strDefault As String = "") As String
        Dim strFile As String
        Dim objINI As clsINI
        Dim objMisc As clsMiscFunctions
        Dim strTmp As String
        Try
            strFile = LangFile()
            If strFile <> "" Then
                objINI = New clsINI
                objMisc = New clsMiscFunctions
                strTmp = objINI.ReadINI(strFile, frmForm.Name, strKey, strDefault)
                strTmp = objMisc.SingleLine_to_MultiLine(strTmp, "")
                Return strTmp
            Else
                Return strDefault
            End If
        Catch ex As Exception
            Return strDefault
        End Try
    End Function

    ''' <summary>
    ''' Works like LoadLangString, but the section is named directly, for code that has no form.
    ''' </summary>
    Public Function LoadLangStringMod(ByVal strModule As String, ByRef strKey As String, Optional ByRef strDefault As String = "") As String
        Dim strFile As String
        Dim objINI As clsINI
        Dim objMisc As clsMiscFunctions
        Dim strTmp As String
        Try
            strFile = LangFile()
            If strFile <> "" Then
                objINI = New clsINI
                objMisc = New clsMiscFunctions
                strTmp = objINI.ReadINI(strFile, strModule, strKey, strDefault)
                strTmp = objMisc.SingleLine_to_MultiLine(strTmp, "")
                Return strTmp
            Else
                Return strDefault
            End If
        Catch ex As Exception
            Return strDefault
        End Try
    End Function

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
    ''' intMode 0 reads a message and any other value reads a title. Keys are wrapped as
    ''' MsgBox.&lt;key&gt;.Msg or MsgBox.&lt;key&gt;.Tit, so the key SaveFail reads
    ''' MsgBox.SaveFail.Msg. Messages get &lt;PATH&gt; replaced by pstrAppPath, and an empty title
    ''' falls back to pstrAppTitle.
    ''' </summary>
    Private Function GetMsgString(ByRef intMode As Short, _
                                  ByRef strSection As String, _
                                  ByRef strKey As String, _
                                  ByRef strDefault As String) As String
        Dim objINI As clsINI
        Dim strFile As String
        Dim strRtrn As String
        Dim objMisc As New clsMiscFunctions
        Try
            objINI = New clsINI
            strFile = LangFile()
            If strFile <> "" Then
                If intMode = 0 Then     'String
                    strKey = "MsgBox." & strKey & ".Msg"
                    strRtrn = objINI.ReadINI(strFile, strSection, strKey, strDefault)
                    strRtrn = Replace(strRtrn, "<PATH>", pstrAppPath)
                    strRtrn = objMisc.SingleLine_to_MultiLine(strRtrn, "")
                Else                    'Title
                    strKey = "MsgBox." & strKey & ".Tit"
                    strRtrn = objINI.ReadINI(strFile, strSection, strKey, strDefault)
                    If strRtrn = "" Then strRtrn = pstrAppTitle
                End If
                Return strRtrn
            Else
                ' With no language file, strDefault is returned as given, so the pstrAppTitle
                ' fallback for titles does not apply here.
                Return strDefault
            End If
        Catch ex As Exception
            Return strDefault
        End Try
    End Function

    ''' <summary>
    ''' Reads Help/URLLocal from the current language file and replaces the {AppPath} placeholder
    ''' with pstrAppPath.
    ''' </summary>
    Public Function HelpURLLocal() As String
        Dim objINI As clsINI
        Dim strTmp As String
        Try
            objINI = New clsINI
            strTmp = objINI.ReadINI(LangFile(), "Help", "URLLocal", "")
            strTmp = strTmp.Replace("{AppPath}", pstrAppPath)
            Return strTmp
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Replaces {ESS} with a fixed site base and {Ver} with only the application's major version
    ''' number; for example, version 3.2 gives 3.
    ''' </summary>
    Public Function HelpURLWeb() As String
        Dim objINI As clsINI
        Dim strTmp As String
        Try
            objINI = New clsINI
            strTmp = objINI.ReadINI(LangFile(), "Help", "URLWeb", "")
            strTmp = strTmp.Replace("{ESS}", "http://www.vendor.example")
            strTmp = strTmp.Replace("{Ver}", My.Application.Info.Version.Major.ToString)
            Return strTmp
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Uses the same placeholders as HelpURLWeb, read from the URLTrans key.
    ''' </summary>
    Public Function HelpURLTrans() As String
        Dim objINI As clsINI
        Dim strTmp As String
        Try
            objINI = New clsINI
            strTmp = objINI.ReadINI(LangFile(), "Help", "URLTrans", "")
            strTmp = strTmp.Replace("{ESS}", "http://www.vendor.example")
            strTmp = strTmp.Replace("{Ver}", My.Application.Info.Version.Major.ToString)
            Return strTmp
        Catch ex As Exception
            Return ""
        End Try
    End Function

End Class
