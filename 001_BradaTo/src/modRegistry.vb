' Stores a form's window state, position and size in the registry under pstrAppTitle's "Settings"
' section, using keys prefixed with the form's Name, and restores them onto the primary screen.
' Save_Form_Settings is meant for closing and Get_Form_Settings for loading, as frmReportViewer
' uses them, so both must agree on the same key names.
Option Strict On
Option Explicit On

Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.VisualBasic.ControlChars


Module modRegistry
	
	'*********************************************************************************
	'Module			: modRegistry
	'Type			: Standard Module
	'Created		: 11/7/2002
	'Modified		: 06/02/2003
	'*********************************************************************************
	
	' Get_Form_Settings
	' -------------------
	' Take settings from the registry and import
	' them into a form.
	Public Sub Get_Form_Settings(ByRef pfrmFrom As System.Windows.Forms.Form)
        Dim strValue As String
        Dim lngValue As Integer

        'read the size and position of the form
        strValue = GetSetting(pstrAppTitle, "Settings", pfrmFrom.Name & "_Top", " ")
		
		'If string returned then apply
        If Not (strValue Is " ") Then
            ' CInt throws on a non-numeric stored value. There is no handler here, so the
            ' exception reaches the caller's Catch, and the remaining bounds are not applied.
            lngValue = CInt(strValue)
            ' Saved values are clamped to the primary screen's working area. On a 1040-pixel-high
            ' area, a saved Top of 1200 becomes 1032; zero or a negative value snaps to the area's
            ' Top. Left is treated the same way against the width.
            If lngValue >= Screen.PrimaryScreen.WorkingArea.Height Then
                pfrmFrom.Top = Screen.PrimaryScreen.WorkingArea.Height - 8
            ElseIf lngValue <= 0 Then
                pfrmFrom.Top = Screen.PrimaryScreen.WorkingArea.Top
            Else
                pfrmFrom.Top = lngValue
            End If
        End If


        strValue = GetSetting(pstrAppTitle, "Settings", pfrmFrom.Name & "_Left", " ")
        If Not (strValue Is " ") Then
            lngValue = CInt(strValue)
            If lngValue >= Screen.PrimaryScreen.WorkingArea.Width Then
                pfrmFrom.Left = Screen.PrimaryScreen.WorkingArea.Width - 8
            ElseIf lngValue <= 0 Then
                pfrmFrom.Left = Screen.PrimaryScreen.WorkingArea.Left
            Else
                pfrmFrom.Left = lngValue
            End If
        End If


        strValue = GetSetting(pstrAppTitle, "Settings", pfrmFrom.Name & "_WindowState", " ")
        If Not (strValue Is " ") Then
            ' A form saved while minimized comes back as Normal, so it never reopens minimized.
            If CInt(strValue) = FormWindowState.Maximized Then
                pfrmFrom.WindowState = FormWindowState.Maximized
            ElseIf CInt(strValue) = FormWindowState.Minimized Then
                pfrmFrom.WindowState = FormWindowState.Normal
            ElseIf CInt(strValue) = FormWindowState.Normal Then
                pfrmFrom.WindowState = FormWindowState.Normal
            End If
        End If

        strValue = GetSetting(pstrAppTitle, "Settings", pfrmFrom.Name & "_Height", " ")
        ' Height and Width are applied as stored, with no clamping to the screen.
        If Not (strValue Is " ") Then pfrmFrom.Height = CInt(strValue)
        strValue = GetSetting(pstrAppTitle, "Settings", pfrmFrom.Name & "_Width", " ")
        If Not (strValue Is " ") Then pfrmFrom.Width = CInt(strValue)
    End Sub

    ' Save_Form_Settings
    ' -------------------
    ' Take settings from a form and save to registry.
	Public Sub Save_Form_Settings(ByRef pfrmFrom As System.Windows.Forms.Form)
        ' A minimized or maximized form saves only its state. The Top, Left, Height and Width
        ' saved at the last normal close stay in place, so a form restored later returns to those
        ' bounds.
        If pfrmFrom.WindowState = FormWindowState.Minimized Then
            SaveSetting(pstrAppTitle, "Settings", pfrmFrom.Name & "_WindowState", System.Convert.ToInt32(FormWindowState.Minimized).ToString)
        Else
            If pfrmFrom.WindowState = FormWindowState.Maximized Then
                SaveSetting(pstrAppTitle, "Settings", pfrmFrom.Name & "_WindowState", System.Convert.ToInt32(FormWindowState.Maximized).ToString)

            Else
                SaveSetting(pstrAppTitle, "Settings", pfrmFrom.Name & "_WindowState", System.Convert.ToInt32(FormWindowState.Normal).ToString)
                ' save friendly size and position info
                SaveSetting(pstrAppTitle, "Settings", pfrmFrom.Name & "_Top", pfrmFrom.Top.ToString)
                SaveSetting(pstrAppTitle, "Settings", pfrmFrom.Name & "_Left", pfrmFrom.Left.ToString)
                SaveSetting(pstrAppTitle, "Settings", pfrmFrom.Name & "_Height", CStr(pfrmFrom.Height))
                SaveSetting(pstrAppTitle, "Settings", pfrmFrom.Name & "_Width", CStr(pfrmFrom.Width))
            End If
        End If
    End Sub


	
	
	
End Module
