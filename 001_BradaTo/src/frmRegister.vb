Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports BradaTo_Common
''' <summary>
''' Shows the serial number and the stored registration code, and lets the user type a code into
''' four boxes of up to four characters. strRegCode is read at load, and CheckCode compares the four
''' joined boxes against it on every edit, enabling OK only on an exact match. OK saves the joined
''' code and sets the status to "Reg". A hidden right/left mouse-up sequence on the form hides the
''' serial label and shows the code label. The buy-now label opens a shop page carrying the part
''' number and serial number.
''' </summary>
Friend Class frmRegister
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Filled once in Load; CheckCode compares against it on every text change.
    ''' </summary>
    Dim strRegCode As String
    ''' <summary>
    ''' Position reached in the mouse-click sequence, from 0 (nothing matched) to 5.
    ''' </summary>
    Dim intSecretCode As Short

    Private Sub frmRegister_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim theLang As clsLanguage
        Dim theRegister As clsRegInfo

        theLang = New clsLanguage
        theLang.Load_Language(CType(Me, System.Windows.Forms.Form), "")
        theRegister = New clsRegInfo
        With theRegister
            ' Appending keeps the label's existing caption and adds the value after a space.
            lblSerialNum.Text = lblSerialNum.Text & " " & .SerialNum
            strRegCode = .RegCode
        End With
        lblRegCode.Text = lblRegCode.Text & " " & strRegCode

    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim theRegister As clsRegInfo

        theRegister = New clsRegInfo
        With theRegister
            ' Saved in the same hyphen-joined form that CheckCode compared, e.g.
            ' "ABCD-EFGH-IJKL-MNOP".
            .SaveRegCode(txtCode1.Text & "-" & txtCode2.Text & "-" & txtCode3.Text & "-" & txtCode4.Text)
            .SetRegStatus("Reg")
        End With

        Me.Close()

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Joins the four boxes with hyphens and needs an exact string match with strRegCode; it both
    ''' returns the result and sets cmdOK.Enabled, and the callers use only the latter.
    ''' </summary>
    Private Function CheckCode() As Boolean

        If strRegCode = txtCode1.Text & "-" & txtCode2.Text & "-" & txtCode3.Text & "-" & txtCode4.Text Then
            CheckCode = True
            cmdOK.Enabled = True
        Else
            CheckCode = False
            cmdOK.Enabled = False
        End If

    End Function

    Private Sub frmRegister_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        'This is experimental code intended to simulate several simulation keys
        '           RB LB LB RB LB RB
        '1 = RB
        '2 = RB LB
        '3 = RB LB LB
        '4 = RB LB LB RB
        '5 = RB LB LB RB LB
        '6 = RB LB LB RB LB RB


        Select Case intSecretCode
        ' Each expected button moves one state on, and any other button drops back to 0; e.g. RB,
        ' LB, RB gives 1, 2, then 0, because state 2 expects LB.
        Case 0
            If eventArgs.Button = MouseButtons.Right Then
                intSecretCode = 1
            Else
                intSecretCode = 0
            End If
        Case 1
            If eventArgs.Button = MouseButtons.Left Then
                intSecretCode = 2
            Else
                intSecretCode = 0
            End If
        Case 2
            If eventArgs.Button = MouseButtons.Left Then
                intSecretCode = 3
            Else
                intSecretCode = 0
            End If
        Case 3
            If eventArgs.Button = MouseButtons.Right Then
                intSecretCode = 4
            Else
                intSecretCode = 0
            End If
        Case 4
            If eventArgs.Button = MouseButtons.Left Then
                intSecretCode = 5
            Else
                intSecretCode = 0
            End If
        ' A right click here finishes the sequence without changing intSecretCode, so later right
        ' clicks repeat the swap and a left click resets to 0.
        Case 5
            If eventArgs.Button = MouseButtons.Right Then
                lblSerialNum.Visible = False
                lblRegCode.Visible = True
            Else
                intSecretCode = 0
            End If
        End Select


    End Sub

    Private Sub lblBuyNow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblBuyNow.Click
        Dim strPartNum As String
        Dim theRegister As clsRegInfo
        Dim strSerNum As String

        ' pboolTS picks which part number goes into the order request.
        If pboolTS Then
            strPartNum = "SW-0006TS"
        Else
            strPartNum = "SW-0006"
        End If
        theRegister = New clsRegInfo
        strSerNum = theRegister.SerialNum

        ' With pboolUseInet off, the click does nothing; otherwise the serial number travels in
        ' the query string.
        If modGlobalSettings.pboolUseInet = True Then
            Process.Start("www.vendor-shop.example/Cart/AddToCart.php?PartNum=" & strPartNum & "&SerialNum=" & strSerNum)
        End If
    End Sub

    ''' <summary>
    ''' Every box rechecks the whole code on each change, then moves focus to the next box once it
    ''' holds exactly 4 characters.
    ''' </summary>
    Private Sub txtCode1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCode1.TextChanged
        CheckCode()

        If txtCode1.Text.Length = 4 Then
            txtCode2.Focus()
        End If


    End Sub

    Private Sub txtCode2_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCode2.TextChanged
        CheckCode()

        If txtCode2.Text.Length = 4 Then
            txtCode3.Focus()
        End If
    End Sub

    Private Sub txtCode3_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCode3.TextChanged
        CheckCode()

        If txtCode3.Text.Length = 4 Then
            txtCode4.Focus()
        End If
    End Sub

    Private Sub txtCode4_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCode4.TextChanged
        CheckCode()
        ' Focus jumps to OK only when the last group is full and the whole code already matched.
        If txtCode4.Text.Length = 4 AndAlso cmdOK.Enabled Then
            cmdOK.Focus()
        End If

    End Sub

End Class
