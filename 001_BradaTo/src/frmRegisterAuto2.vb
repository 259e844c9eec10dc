Option Strict Off
Option Explicit On

Imports BradaTo_Common

Friend Class frmRegisterAuto2
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Read only by LicenseSummary: when True, the total and available boxes show "Site" and "NA"
    ''' instead of counts. No code shown here sets it.
    ''' </summary>
    Private boolSiteLicense As Boolean
    ''' <summary>
    ''' Expected to be "REG", "RST" or "QRY" before the form loads. Load uses it to pick the
    ''' instruction text and the buttons, and SubmitData sends it to the server as the Mode
    ''' parameter. Any other value leaves the default button visibility and adds no mode-specific
    ''' instructions.
    ''' </summary>
    Public pstrMode As String

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Sets up the form for the mode in pstrMode. The grid, the order filter and the license
    ''' filters stay disabled until a request returns data.
    ''' </summary>
    Private Sub frmRegisterAuto2_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            Dim objLanguage As New clsLanguage
            Dim strTemp As String

            objLanguage.Load_Language(Me, "")


            grdLicense.Rows.Clear()

            txtComments.Text = ""

            optFilt_ShowAll.Checked = True


            strTemp = "Instructions:" & vbNewLine
            strTemp = strTemp & "    1 - Enter your order number. (example: 001234)" & vbNewLine
            strTemp = strTemp & "    2 - Enter the password you chose when you placed your order." & vbNewLine
            ' The steps text built above is passed as the last argument. The mode-specific
            ' paragraph is appended to whatever this call returns.
            strTemp = objLanguage.LoadLangString(Me, "Instructions1", strTemp)

            Select Case pstrMode
                Case "REG"
                    strTemp = strTemp & objLanguage.LoadLangString(Me, "Instructions2", "")
                    cmdRegister.Visible = True
                    cmdUnregister.Visible = False
                Case "RST"
                    strTemp = strTemp & objLanguage.LoadLangString(Me, "Instructions3", "")
                    ' In RST and QRY modes the comments box is greyed out. Any text left in it is
                    ' still sent, because SubmitData reads txtComments whatever the mode.
                    txtComments.Enabled = False
                    txtComments.BackColor = System.Drawing.SystemColors.ButtonFace
                    cmdRegister.Visible = False
                    cmdUnregister.Visible = True
                Case "QRY"
                    strTemp = strTemp & objLanguage.LoadLangString(Me, "Instructions4", "")
                    txtComments.Enabled = False
                    txtComments.BackColor = System.Drawing.SystemColors.ButtonFace
                    cmdRegister.Visible = False
                    cmdUnregister.Visible = False
            End Select

            lblInstructions.Text = strTemp

            optFilt_ShowAll.Checked = True

            ' The filter controls have nothing to act on until a request fills the grid. The
            ' retrieve, register and unregister handlers turn them back on.
            Enable_Objects(False)

            ' Only one of Register or Unregister is visible in any mode. Placing Unregister at
            ' Register's position makes whichever is shown appear in the same spot.
            cmdUnregister.Left = cmdRegister.Left

        Catch excep As Exception
            Dim objException As New clsException(excep, True, True, ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Turns on or off, as a group, the three license filters, the order selector and the grid.
    ''' </summary>
    Private Sub Enable_Objects(ByVal boolStatus As Boolean)

        optFilt_ShowAll.Enabled = boolStatus
        optFilt_ShowUsed.Enabled = boolStatus
        optFilt_ShowUnused.Enabled = boolStatus
        cboOrders.Enabled = boolStatus
        grdLicense.Enabled = boolStatus

    End Sub


    ''' <summary>
    ''' Preview path: SubmitData(True) sends Mode=QRY whatever pstrMode is, so the licenses can be
    ''' listed without registering or unregistering. The order of calls matters: LoadOrderList reads
    ''' the grid SubmitData just filled, and LicenseSummary reads the combo LoadOrderList just
    ''' filled.
    ''' </summary>
    Private Sub cmdRetrieveLicenseInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRetrieveLicenseInfo.Click
        If Validate_Info() = True Then
            SubmitData(True)
            LoadOrderList()
            LicenseSummary()
            Enable_Objects(True)
            optFilt_ShowAll.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as the retrieve handler, but SubmitData(False) sends the real pstrMode, so a
    ''' "REG" form actually registers this copy.
    ''' </summary>
    Private Sub cmdRegister_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRegister.Click
        If Validate_Info() = True Then
            SubmitData(False)
            LoadOrderList()
            LicenseSummary()
            Enable_Objects(True)
            optFilt_ShowAll.Checked = True
        End If

    End Sub

    Private Sub cmdUnregister_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUnregister.Click
        Dim objLanguage As New clsLanguage

        If Validate_Info() = True Then
            ' Unregistering only goes ahead after the user answers Yes. Answering No leaves the
            ' grid and controls unchanged.
            If MessageBox.Show(objLanguage.MsgStringFrm(Me, "Unreg", "Are you sure you want to unregister this copy of " & pstrAppTitle & "?" & vbNewLine & vbNewLine & "Click Yes to unregister this copy and return the license to your order."), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                SubmitData(False)
                LoadOrderList()
                LicenseSummary()

                Enable_Objects(True)

                optFilt_ShowAll.Checked = True
            End If
        End If
    End Sub

    
    ''' <summary>
    ''' Fills the four count boxes from the combo and the grid, so it must run after LoadOrderList
    ''' and SubmitData.
    ''' </summary>
    Private Sub LicenseSummary()
        Dim intUsedCount As Integer
        Dim i As Integer

        Try
            ' The combo's first item is the "[All]" entry, so it is not counted. For example, 3
            ' combo items give an order count of 2.
            txtOrderCount.Text = (cboOrders.Items.Count - 1).ToString

            txtLicenseCount.Text = grdLicense.Rows.Count.ToString


            intUsedCount = 0

            For i = 0 To grdLicense.Rows.Count - 1
                ' Column 2 holds the serial number. A license counts as used when that cell is not
                ' empty, the same test the used and unused filters apply.
                If grdLicense.Rows(i).Cells(2).Value.ToString <> "" Then
                    intUsedCount = intUsedCount + 1
                End If
            Next

            txtLicenseUsed.Text = intUsedCount.ToString

            ' The counts just written as text are converted back to numbers. For example, 5
            ' licenses with 2 used give 3 available.
            txtLicenseAvail.Text = (Int(CDbl(txtLicenseCount.Text)) - Int(CDbl(txtLicenseUsed.Text))).ToString


            If boolSiteLicense = True Then
                txtLicenseCount.Text = "Site"
                txtLicenseAvail.Text = "NA"
            End If

        Catch excep As Exception
            Dim objException As New clsException(excep, True, True, ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the order filter from column 0 of the grid, with "[All]" at index 0.
    ''' </summary>
    Private Sub LoadOrderList()
        Dim strCurrentOrder As String
        Dim i As Integer
        Try
            Dim objLanguage As New clsLanguage

            cboOrders.Items.Clear()

            cboOrders.Items.Add(objLanguage.LoadLangString(Me, "AllOrders", "[All]"))

            strCurrentOrder = ""

            For i = 0 To grdLicense.Rows.Count - 1
                ' Each row is compared only with the order number of the row before it. An order
                ' appears once in the list only if its rows are next to each other in the grid.
                If strCurrentOrder <> grdLicense.Rows(i).Cells(0).Value.ToString Then
                    cboOrders.Items.Add(grdLicense.Rows(i).Cells(0).Value.ToString)
                    strCurrentOrder = grdLicense.Rows(i).Cells(0).Value.ToString
                End If
            Next

            ' Selecting index 0 raises cboOrders_SelectedIndexChanged, which makes every grid row
            ' visible.
            cboOrders.SelectedIndex = 0


        Catch excep As Exception
            Dim objException As New clsException(excep, True, True, ToString)
        End Try
    End Sub


    Private Sub txtOrderNum_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOrderNum.TextChanged
        ' Ten characters is the length Validate_Info and SubmitData treat as a customer number, so
        ' the cursor moves on to the password as soon as one is fully typed. A 6-character order
        ' number does not move focus.
        If txtOrderNum.Text.Length = 10 Then
            txtPassword.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Returns True only for a 6- or 10-character order field and a non-empty password. On failure
    ''' it shows a message and focuses the field at fault. An exception also returns False, but
    ''' without any message.
    ''' </summary>
    Private Function Validate_Info() As Boolean
        Try
            Dim objLanguage As New clsLanguage

            ' Length is checked on the untrimmed text, while SubmitData trims it. For example,
            ' "001234 " (7 characters) is rejected here.
            If txtOrderNum.Text.Length <> 6 And txtOrderNum.Text.Length <> 10 Then
                MessageBox.Show(objLanguage.MsgStringFrm(Me, "Validate1", "Please enter your order or customer number."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtOrderNum.Focus()
                Validate_Info = False
                Exit Function
            ElseIf txtPassword.Text = "" Then
                MessageBox.Show(objLanguage.MsgStringFrm(Me, "Validate2", "Please enter your password."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtPassword.Focus()
                Validate_Info = False
                Exit Function
            End If

            Validate_Info = True

        Catch excep As Exception
            Validate_Info = False
        End Try
    End Function


    ''' <summary>
    ''' Builds the query string, downloads the server's reply to a file, then parses tagged values
    ''' from it. A reply with result code 0 fills the grid, and the mode then applies registration
    ''' changes. boolPreviewOnly forces Mode=QRY so nothing is changed on the server side.
    ''' </summary>
    Private Sub SubmitData(ByRef boolPreviewOnly As Boolean)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Try
            Dim objAL As New clsMiscFunctions
            Dim objLanguage As New clsLanguage

            Dim shtNumLicense As Short
            Dim intTemp As Integer
            Dim shtResultCode As Short
            Dim objRegInfo As clsRegInfo

            Dim strOrder As String
            Dim strRegCode As String
            Dim strLicOrder As String
            Dim strLicSerialNum As String
            Dim strLicRegCode As String
            Dim strComments As String
            Dim strSerialNum As String

            Dim strFilename As String
            Dim strURL As String
            Dim strResult As String

            Dim i As Integer

            strOrder = txtOrderNum.Text.Trim
            strRegCode = ""
            strLicOrder = ""
            strLicSerialNum = ""
            strLicRegCode = ""
            strComments = ""


            'Read current serial number from the registry
            objRegInfo = New clsRegInfo
            ' The stored serial number is sent so the server can recognise this copy. It goes into
            ' the query string as it is, even if empty.
            strSerialNum = objRegInfo.SerialNum
            'Create a copy of the registry string and pass the parameters to the Web page
            strURL = ""
            strURL = strURL & "http://www.fabrikam.example"
            strURL = strURL & "/Orders/AutoRegV3.php?"

            'Order number and password
            If txtOrderNum.Text.Length = 6 Then
                ' A 6-character entry is sent as OrderNum and a 10-character one as CustNum,
                ' matching the two lengths Validate_Info accepts.
                strURL = strURL & "OrderNum=" & Trim(txtOrderNum.Text)
            Else
                strURL = strURL & "CustNum=" & Trim(txtOrderNum.Text)
            End If

            strURL = strURL & "&CustPassword=" & txtPassword.Text.Trim

            'Product name and version
            If pboolTS Then
                ' A " TS" suffix on the product name separates that variant, as pboolTS also does
                ' for the purchase link further down.
                strURL = strURL & "&ProductName=" & pstrAppTitle & " TS"
            Else
                strURL = strURL & "&ProductName=" & pstrAppTitle
            End If

            'Version
            strURL = strURL & "&Version=" & My.Application.Info.Version.Major


            'Serial number (will appear only on repeat registration)
            strURL = strURL & "&SerialNum=" & strSerialNum

            'Mode
            If boolPreviewOnly = False Then
                strURL = strURL & "&Mode=" & pstrMode
            Else
                strURL = strURL & "&Mode=QRY"   'Override current setting to get info to display
            End If

            'Comments
            strURL = strURL & "&Comments=" & txtComments.Text


            ' The trace output masks the password by replacing the exact trimmed password segment
            ' with asterisks.
            Debug.Print(strURL.Replace("&CustPassword=" & txtPassword.Text.Trim, "&CustPassword=***"))

            'Define a filename for pulling downloading the response
            strFilename = pstrDataPath & "\licence.txt"     'Set a valid path for your file

            'Download the response
            If pboolUseInet = True Then My.Computer.Network.DownloadFile(strURL, strFilename, "", "", False, 5000, True)


            ' Nothing is downloaded when pboolUseInet is False, so the reply is handled only if
            ' the file is present. The file is deleted right after reading, so a later request
            ' cannot reuse an old reply. The DownloadFile call uses a 5000 ms timeout and
            ' overwrites any existing file.
            If My.Computer.FileSystem.FileExists(strFilename) = True Then
                strResult = My.Computer.FileSystem.ReadAllText(strFilename)
                My.Computer.FileSystem.DeleteFile(strFilename)


                ' Result code 0 means the license data follows. 1 and 2 get their own messages,
                ' and any other code shows nothing.
                shtResultCode = CShort(objAL.TagVal(strResult, "<Result>", "</Result>", "0"))

                Select Case shtResultCode
                    Case 0
                        ' CCA gives the number of licenses, and each license i is read from its
                        ' indexed tags. For example, CCA 2 reads ON-0 to CM-0 and then ON-1 to
                        ' CM-1, giving two grid rows.
                        shtNumLicense = CShort(objAL.TagVal(strResult, "<CCA>", "</CCA>", "0"))
                        strRegCode = objAL.TagVal(strResult, "<RegCode>", "</RegCode>", "")

                        grdLicense.Rows.Clear()

                        For i = 0 To shtNumLicense - 1
                            strLicOrder = objAL.TagVal(strResult, "<ON-" & i & ">", "</ON-" & i & ">", "")
                            intTemp = CInt(objAL.TagVal(strResult, "<IN-" & i & ">", "</IN-" & i & ">", "0"))
                            strLicSerialNum = objAL.TagVal(strResult, "<SN-" & i & ">", "</SN-" & i & ">", "")
                            strLicRegCode = objAL.TagVal(strResult, "<RC-" & i & ">", "</RC-" & i & ">", "")
                            strComments = objAL.TagVal(strResult, "<CM-" & i & ">", "</CM-" & i & ">", "")

                            ' Column order is order number, integer value, serial number,
                            ' registration code, comments. Column 0 feeds the order filter and
                            ' column 2 the used/unused tests.
                            grdLicense.Rows.Add(strLicOrder, intTemp, strLicSerialNum, strLicRegCode, strComments)

                        Next i

                        ' The frame caption shows the number of rows just loaded, such as
                        ' "Licenses - 2".
                        fraLicenses.Text = objLanguage.LoadLangString(Me, "Licenses", "Licenses") & " - " & grdLicense.Rows.Count

                        If boolPreviewOnly = False Then

                            'Success!  (something was returned)
                            Select Case pstrMode
                                Case "REG"
                                    ' An empty RegCode tag in a REG reply is taken to mean the
                                    ' order has no free license, which leads to the purchase
                                    ' prompt below.
                                    If strRegCode <> "" Then
                                        With objRegInfo

                                            'Save the regcode for this registration
                                            If strRegCode = "WrongVersion" Then
                                                MessageBox.Show(objLanguage.MsgStringFrm(Me, "WrongVersion", "This order is not for BradaTo version {Version}.").Replace("{Version}", My.Application.Info.Version.Major.ToString), "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                            ' The code is saved only when it matches the RegCode
                                            ' that clsRegInfo reports. If it neither matches nor
                                            ' says "WrongVersion", no change is made and no
                                            ' message is shown.
                                            ElseIf .RegCode = strRegCode Then
                                                .SaveRegCode(strRegCode)

                                                .SetRegStatus("Reg")

                                                ' Once registered, the main form hides both
                                                ' registration menu items and shows Unregister. Both
                                                ' buttons here are hidden so the action cannot be
                                                ' repeated.
                                                frmMain.mnuFile_Register_Auto.Visible = False
                                                frmMain.mnuFile_Register_Code.Visible = False
                                                frmMain.mnuFile_Register_Unregister.Visible = True

                                                cmdRegister.Visible = False
                                                cmdUnregister.Visible = False


                                                MessageBox.Show(objLanguage.MsgStringFrm(Me, "Submit1", "Your copy of BradaTo is now registered."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            End If

                                        End With


                                    Else
                                        If MessageBox.Show(objLanguage.MsgStringFrm(Me, "Submit2", "There are no licenses available in order " & strOrder & " to register this copy of BradaTo." & vbNewLine & vbNewLine & "You can either unregister a copy that is not being used or purchase more licenses at www.fabrikam.example" & vbNewLine & vbNewLine & "Would you like to purchase more licenses now?"), "Order: " & strOrder, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                                            'Launch website
                                            If pboolTS = True Then
                                                System.Diagnostics.Process.Start("www.fabrikam.example/Products/Product_Pricing.php?PartNum=SW-0006TS&PartSection=BradaTo")
                                            Else
                                                System.Diagnostics.Process.Start("www.fabrikam.example/Products/Product_Pricing.php?PartNum=SW-0006&PartSection=BradaTo")
                                            End If
                                        End If

                                    End If

                                Case "RST"
                                    ' Unregistering reverses the REG menu changes on the main form
                                    ' and hides both buttons here.
                                    With objRegInfo
                                        .Unregister()
                                    End With

                                    frmMain.mnuFile_Register_Auto.Visible = True
                                    frmMain.mnuFile_Register_Code.Visible = True
                                    frmMain.mnuFile_Register_Unregister.Visible = False

                                    cmdRegister.Visible = False
                                    cmdUnregister.Visible = False


                                    MessageBox.Show(objLanguage.MsgStringFrm(Me, "Submit3", "Your registration for this copy of BradaTo is cancelled."), "License status", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                    ' Sets the flag frmMain exposes to record that the
                                    ' registration was cancelled.
                                    frmMain.pboolRegistrationCancelled = True

                                ' QRY changes nothing. The grid filled above is the whole result.
                                Case "QRY"

                            End Select
                        End If

                    Case 1  'Contained an invalid character
                        MessageBox.Show(objLanguage.MsgStringFrm(Me, "Submit4", "There was a problem with the information you submitted." & vbNewLine & vbNewLine & "Please contact Fabrikam Apps if you continue to get this message."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Case 2  'Invalid password
                        MessageBox.Show(objLanguage.MsgStringFrm(Me, "Submit5", "We could not find your information." & vbNewLine & vbNewLine & "Please check your information and try again."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)

                End Select
            Else
                MessageBox.Show(objLanguage.MsgStringFrm(Me, "Submit6", "No response from Fabrikam Apps." & vbNewLine & vbNewLine & "Please check your internet connection and try again."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

        Catch excep As Exception
            Dim objException As New clsException(excep, True, True, ToString)
        End Try

        ' Placed after the Try block, so the wait cursor is reset even when an exception was
        ' caught and reported.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Like the other two filters, this handler runs on MouseUp. Setting Checked from code does not
    ''' run it.
    ''' </summary>
    Private Sub optFilt_ShowAll_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles optFilt_ShowAll.MouseUp

        Dim i As Integer

        For i = 0 To grdLicense.Rows.Count - 1
            grdLicense.Rows(i).Visible = True

        Next

    End Sub

    ''' <summary>
    ''' Hides licenses with an empty serial cell in column 2, leaving only used ones.
    ''' </summary>
    Private Sub optFilt_ShowUsed_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles optFilt_ShowUsed.MouseUp

        Dim i As Integer

        For i = 0 To grdLicense.Rows.Count - 1
            If grdLicense.Rows(i).Cells(2).Value.ToString = "" Then
                grdLicense.Rows(i).Visible = False
            Else
                grdLicense.Rows(i).Visible = True
            End If
        Next

    End Sub

    ''' <summary>
    ''' The opposite of the used filter: hides rows whose serial cell is filled.
    ''' </summary>
    Private Sub optFilt_ShowUnused_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles optFilt_ShowUnused.MouseUp

        Dim i As Integer

        For i = 0 To grdLicense.Rows.Count - 1
            If grdLicense.Rows(i).Cells(2).Value.ToString <> "" Then
                grdLicense.Rows(i).Visible = False
            Else
                grdLicense.Rows(i).Visible = True
            End If
        Next

    End Sub

    ''' <summary>
    ''' Sets each row's visibility from the order alone, replacing any used/unused filtering. Index
    ''' 0 ("[All]") shows every row.
    ''' </summary>
    Private Sub cboOrders_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboOrders.SelectedIndexChanged

        Dim i As Integer

        For i = 0 To grdLicense.Rows.Count - 1
            If cboOrders.SelectedIndex = 0 Or grdLicense.Rows(i).Cells(0).Value.ToString = cboOrders.Text Then
                grdLicense.Rows(i).Visible = True
            Else
                grdLicense.Rows(i).Visible = False
            End If
        Next
    End Sub
End Class
