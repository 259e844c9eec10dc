Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing

''' <summary>
''' clsRegInfo class is used for registring application and creating our registration serial numbers.
''' </summary>
Public Class clsRegInfo

#Region "Variables"
    ''' <summary>
    ''' Manages licensing for the running application: it keeps a four-part serial number, a trial
    ''' install date and a registration status in two INI-style files, and reconciles the two copies
    ''' on every read. The public properties are lazy, since each getter runs the private reader or
    ''' calculator behind it, so reading a property can create or rewrite file values.
    ''' Check_Registration is the main path. It reads the serial, runs the daily online cancellation
    ''' check, derives the expected registration code, reads the install date and status, and then
    ''' decides from the status whether use is allowed, showing messages unless silent mode is set.
    ''' Online checks run only when pboolUseInet is set.
    ''' </summary>
    Private intTrialDays As Integer = 30
    Private strTrialExtendCode As String
    Private boolSilentMode As Boolean
    Private strSerialNum As String
    Private strSN1 As String
    Private strSN2 As String
    Private strSN3 As String
    Private strSN4 As String
    Private strCompanyCode As String
    Private strSerialCode As String
    Private strRegCode As String
    Private dtInstallDate As Date
    Private strRegStatus As String
    Private boolCheckRegistration As Boolean
    Private boolRegCancelled As Boolean
    Private intTrialDaysLeft As Integer
    Private strINIFile As String
    Private strRegFile As String
    ''' <summary>
    ''' Taken from the global title when the instance is created; it selects the code formula in
    ''' Calculate_RegCode and names the registry and web requests.
    ''' </summary>
    Private strAppTitle As String = pstrAppTitle
#End Region

#Region "Properties"
    Public Property TrialDays() As Integer
        Get
            Return intTrialDays
        End Get
        Set(ByVal Value As Integer)
            intTrialDays = Value
        End Set
    End Property
    ''' <summary>
    ''' Setting this applies the extension code at once through ReadTrialExtendCode; the value is
    ''' trimmed first, so surrounding spaces do not break the 22-character length test.
    ''' </summary>
    Public WriteOnly Property TrialExtendCode() As String
        Set(ByVal Value As String)
            strTrialExtendCode = Value.Trim
            ReadTrialExtendCode()
        End Set
    End Property
    ''' <summary>
    ''' Must be set before the serial is first read or generated on this instance, because Read_SN
    ''' caches its result and only Generate_SN uses the company code.
    ''' </summary>
    Public WriteOnly Property CompanyCode() As String
        Set(ByVal Value As String)
            strCompanyCode = Value
        End Set
    End Property
    Public WriteOnly Property SilentMode() As Boolean
        Set(ByVal Value As Boolean)
            boolSilentMode = Value
        End Set
    End Property
    Public ReadOnly Property AppTitle() As String
        Get
            Return strAppTitle
        End Get
    End Property
    ''' <summary>
    ''' Recomputed on each read from the stored status and install date. It can be negative once the
    ''' trial has run out.
    ''' </summary>
    Public ReadOnly Property TrialDaysLeft() As Integer
        Get
            DaysLeft()
            Return intTrialDaysLeft
        End Get
    End Property
    ''' <summary>
    ''' Runs the full check, including any dialogs and online requests, on every read.
    ''' </summary>
    Public ReadOnly Property CheckRegistration() As Boolean
        Get
            Check_Registration()
            Return boolCheckRegistration
        End Get
    End Property
    Public ReadOnly Property RegStatus() As String
        Get
            ReadRegStatus()
            Return strRegStatus
        End Get
    End Property
    Public ReadOnly Property SerialNum() As String
        Get
            Read_SN()
            Return strSerialNum
        End Get
    End Property
    Public ReadOnly Property SN1() As String
        Get
            Read_SN()
            Return strSN1
        End Get
    End Property
    Public ReadOnly Property SN2() As String
        Get
            Read_SN()
            Return strSN2
        End Get
    End Property
    Public ReadOnly Property SN3() As String
        Get
            Read_SN()
            Return strSN3
        End Get
    End Property
    Public ReadOnly Property SN4() As String
        Get
            Read_SN()
            Return strSN4
        End Get
    End Property
    ''' <summary>
    ''' Returns the code computed locally from the serial, not the code saved in the registration
    ''' file; Read_RegCode supplies the saved one.
    ''' </summary>
    Public ReadOnly Property RegCode() As String
        Get
            Calculate_RegCode()
            Return strSerialCode
        End Get
    End Property
    Public ReadOnly Property RegCancelled() As Boolean
        Get
            RegistrationCancelled()
            Return boolRegCancelled
        End Get
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' Picks which of the two file names lives in the application folder and which in the data
    ''' folder. When the data path lies under the user's roaming application data, the names are
    ''' swapped, so each file always sits in a different folder.
    ''' </summary>
    Public Sub New()
        If pstrDataPath.StartsWith(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)) Then
            strRegFile = pstrAppPath & "\BradaTo_SVC3.dll"
            strINIFile = pstrDataPath & "\EVR.ev3"
        Else
            strRegFile = pstrDataPath & "\EVR.ev3"
            strINIFile = pstrAppPath & "\BradaTo_SVC3.dll"
        End If
    End Sub
    ''' <summary>
    ''' Blanks the serial and install-date values in both files, and the last-check stamp in the
    ''' second file. The status and saved registration code stay, but the next serial read on a
    ''' fresh instance will generate a new serial.
    ''' </summary>
    Public Sub DeleteRegFiles()
        Dim ini As New clsINI
        With ini
            .WriteINI(strRegFile, "Serial", "1", "")
            .WriteINI(strRegFile, "Serial", "2", "")
            .WriteINI(strRegFile, "Serial", "3", "")
            .WriteINI(strRegFile, "Serial", "4", "")
            .WriteINI(strRegFile, "Win", "Code", "")
            .WriteINI(strINIFile, "Serial", "1", "")
            .WriteINI(strINIFile, "Serial", "2", "")
            .WriteINI(strINIFile, "Serial", "3", "")
            .WriteINI(strINIFile, "Serial", "4", "")
            .WriteINI(strINIFile, "Win", "Code", "")
            .WriteINI(strINIFile, "Win", "RCK", "")
        End With
    End Sub
    Public Sub DeleteRegFilesConf()
        ' In silent mode nothing is deleted, because confirmation cannot be asked.
        If Not boolSilentMode Then
            If MessageBox.Show("Delete registration files?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                If My.Computer.FileSystem.FileExists(strRegFile) Then My.Computer.FileSystem.DeleteFile(strRegFile)
                If My.Computer.FileSystem.FileExists(strINIFile) Then My.Computer.FileSystem.DeleteFile(strINIFile)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Maps the status to a day count. Trial uses TrialDays minus whole days since install; for
    ''' example, 30 trial days and an install 26 days ago give 4. Reg gives 9999. Exp and an empty
    ''' status give 0. Any other status leaves the previous value.
    ''' </summary>
    Private Sub DaysLeft()
        Try
            ReadRegStatus()
            Read_InstallDate()
            Select Case strRegStatus
                Case "Trial"
                    intTrialDaysLeft = CInt(intTrialDays - DateDiff(DateInterval.Day, dtInstallDate, Date.Now))
                Case "Reg"
                    intTrialDaysLeft = 9999
                Case "Exp"
                    intTrialDaysLeft = 0
                Case ""
                    intTrialDaysLeft = 0
            End Select
        Catch ex As Exception
            Dim clsErr As New clsException(ex, True, True, ToString)
        End Try
    End Sub
    ''' <summary>
    ''' The cancellation check runs before the status is read, so an Exp written by it is picked up
    ''' when this instance reads the status for the first time. The expected code is computed before
    ''' the stored code and status are compared.
    ''' </summary>
    Private Sub Check_Registration()
        Try
            Read_SN()
            RegistrationCancelled()
            Calculate_RegCode()
            Read_InstallDate()
            ReadRegStatus()
            Read_RegCode()
            DaysLeft()
            Dim clsLang As New clsLanguage
            Dim ini As New clsINI
            Select Case strRegStatus
                Case "Reg"
                    ' On a mismatch the flag is not assigned and keeps its previous value, which
                    ' is False on a new instance.
                    If strRegCode = strSerialCode Then
                        boolCheckRegistration = True
                    End If
                Case "Trial"
                    ' An online registration found on the server overrides the trial state before
                    ' any day count is used.
                    If CheckForRegCode() Then
                        boolCheckRegistration = True
                        Exit Sub
                    ElseIf intTrialDaysLeft >= 0 Then
                        boolCheckRegistration = True
                        If intTrialDaysLeft <= 5 And Not boolSilentMode Then
                            If MessageBox.Show(clsLang.MsgStringMod("clsRegInfo", "DaysLeft1", "IMPORTANT NOTICE:" & vbCrLf & "You have") & " " & intTrialDaysLeft & " " & clsLang.MsgStringMod("clsRegInfo", "DaysLeft2", " day(s) left on your ") & " " & intTrialDays & " " & clsLang.MsgStringMod("clsRegInfo", "DaysLeft3", "day free trial." & vbCrLf & vbCrLf & "Would you like to go to the BranoVo web site and purchase " & strAppTitle & " now?"), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                                If pboolUseInet Then
                                    System.Diagnostics.Process.Start("www.branovo.net")
                                End If
                            End If
                        End If
                    ElseIf TrialExtendCheck() Then
                        boolCheckRegistration = True
                        SetRegStatus("Trial")
                        ini.WriteINI(strRegFile, "Win", "Code", Today.Ticks.ToString)
                        ini.WriteINI(strINIFile, "Win", "Code", Today.Ticks.ToString)
                    Else
                        boolCheckRegistration = False
                        If Not boolSilentMode Then MessageBox.Show(clsLang.MsgStringMod("clsRegInfo", "Cancel1", "Your 30 day trial has expired." & vbCrLf & vbCrLf & "You must register BradaTo before you can continue using it." & vbCrLf & vbCrLf & "Click OK to register now."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Case "Exp"
                    If CheckForRegCode() Then
                        boolCheckRegistration = True
                    Else
                        boolCheckRegistration = False
                        If Not boolSilentMode Then MessageBox.Show(clsLang.MsgStringMod("clsRegInfo", "Cancel2", "This registration for this copy of BradaTo has been cancelled." & vbCrLf & "Serial number:") & " " & strSerialNum & vbCrLf & vbCrLf & clsLang.MsgStringMod("clsRegInfo", "Cancel3", "Please contact BranoVo for details."), "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                Case ""
                    boolCheckRegistration = False
            End Select
        Catch ex As Exception
            Dim clsErr As New clsException(ex, True, True, ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Runs once per instance, because strSerialNum is cached. The copy in the registration file is
    ''' compared with the copy in the second file. The second file wins when both exist and differ,
    ''' and the registration file's copy fills an empty second file. A new serial is generated only
    ''' when both are empty, and both files are rewritten whenever anything changed.
    ''' </summary>
    Private Sub Read_SN()
        Try
            If strSerialNum = "" Then
                Dim ini As New clsINI
                Dim strSNtmp1 As String
                Dim strSNtmp2 As String
                Dim strSNtmp3 As String
                Dim strSNtmp4 As String
                Dim boolChanged As Boolean
                strSN1 = ini.ReadINI(strRegFile, "Serial", "1", "")
                strSN2 = ini.ReadINI(strRegFile, "Serial", "2", "")
                strSN3 = ini.ReadINI(strRegFile, "Serial", "3", "")
                strSN4 = ini.ReadINI(strRegFile, "Serial", "4", "")
                ' An empty first group in the registration file forces a write-back at the end,
                ' even when the second file supplies the values.
                If strSN1 = "" Then boolChanged = True
                strSNtmp1 = ini.ReadINI(strINIFile, "Serial", "1", "")
                strSNtmp2 = ini.ReadINI(strINIFile, "Serial", "2", "")
                strSNtmp3 = ini.ReadINI(strINIFile, "Serial", "3", "")
                strSNtmp4 = ini.ReadINI(strINIFile, "Serial", "4", "")
                If strSN1 = "" And strSNtmp1 <> "" Then
                    strSN1 = strSNtmp1
                    strSN2 = strSNtmp2
                    strSN3 = strSNtmp3
                    strSN4 = strSNtmp4
                End If
                If strSN1 <> "" And strSNtmp1 = "" Then
                    strSNtmp1 = strSN1
                    strSNtmp2 = strSN2
                    strSNtmp3 = strSN3
                    strSNtmp4 = strSN4
                    Save_SN_to_INI()
                End If
                ' At this point both copies are non-empty or both empty, so any difference means
                ' the second file's values are adopted.
                If strSN1 <> strSNtmp1 Or strSN2 <> strSNtmp2 Or strSN3 <> strSNtmp3 Or strSN4 <> strSNtmp4 Then
                    strSN1 = strSNtmp1
                    strSN2 = strSNtmp2
                    strSN3 = strSNtmp3
                    strSN4 = strSNtmp4
                    boolChanged = True
                End If
                If strSN1 = "" Then
                    Generate_SN()
                    boolChanged = True
                End If
                If boolChanged Then
                    ini.WriteINI(strRegFile, "Serial", "1", strSN1)
                    ini.WriteINI(strRegFile, "Serial", "2", strSN2)
                    ini.WriteINI(strRegFile, "Serial", "3", strSN3)
                    ini.WriteINI(strRegFile, "Serial", "4", strSN4)
                    Save_SN_to_INI()
                End If
                strSerialNum = strSN1 & "-" & strSN2 & "-" & strSN3 & "-" & strSN4
            End If
        Catch ex As Exception
            Dim clsErr As New clsException(ex, True, True, ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes only a complete serial, so a partly empty serial never overwrites the stored copy.
    ''' </summary>
    Private Sub Save_SN_to_INI()
        If strSN1 <> "" And strSN2 <> "" And strSN3 <> "" And strSN4 <> "" Then
            Dim ini As New clsINI
            ini.WriteINI(strINIFile, "Serial", "1", strSN1)
            ini.WriteINI(strINIFile, "Serial", "2", strSN2)
            ini.WriteINI(strINIFile, "Serial", "3", strSN3)
            ini.WriteINI(strINIFile, "Serial", "4", strSN4)
        End If
    End Sub
    ''' <summary>
    ''' The first group is the company code when one is set, otherwise a random number. The second
    ''' group is the current two-digit month followed by the two-digit year. The last two groups
    ''' come from RandNum.
    ''' </summary>
    Private Sub Generate_SN()
        Try
            Dim clsMisc As New clsMiscFunctions
            Dim strDate As String
            If strCompanyCode <> "" Then
                strSN1 = strCompanyCode
            Else
                strSN1 = clsMisc.RandNum(1000, 5000).ToString
            End If
            strDate = Now.ToString("MM") & Now.ToString("yy")
            strSN2 = strDate
            strSN3 = clsMisc.RandNum(1000, 5000).ToString
            strSN4 = clsMisc.RandNum(1000, 5000).ToString
        Catch ex As Exception
            Dim clsErr As New clsException(ex, True, True, ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Cached in strSerialCode. Each serial group is parsed with CShort, so a non-numeric group or
    ''' one above 32767 raises an error, which is reported, and the code stays empty.
    ''' </summary>
    Private Sub Calculate_RegCode()
        Try
            If strSerialCode = "" Then
                Read_SN()
                Dim lngSerial1 As Integer = CShort(strSN1)
                Dim lngSerial2 As Integer = CShort(strSN2)
                Dim lngSerial3 As Integer = CShort(strSN3)
                Dim lngSerial4 As Integer = CShort(strSN4)
                ' Each product title has its own formula per group. Math.Abs keeps results
                ' non-negative, and CInt rounds the double results. A title matching no case
                ' leaves the groups unchanged.
                Select Case strAppTitle
                    Case "BradaTo"
                        If Not pboolTS Then
                            lngSerial1 = CInt(Math.Abs((lngSerial1 / 4 * 5) - 485))
                            lngSerial2 = CInt(Math.Abs(((lngSerial2 / 34) * 152) - 813))
                            lngSerial3 = CInt(Math.Abs((lngSerial3 - 2178.0) - 275))
                            lngSerial4 = CInt(Math.Abs((lngSerial4 + 822.421052631579)))
                        Else
                            lngSerial1 = CInt(Math.Abs((lngSerial1 / 6 * 7) - 157))
                            lngSerial2 = CInt(Math.Abs(((lngSerial2 / 19) * 116) - 772))
                            lngSerial3 = CInt(Math.Abs((lngSerial3 - 8127.0) - 765))
                            lngSerial4 = CInt(Math.Abs((lngSerial4 + 919.296875)))
                        End If
                    Case "Golf Shop Manager"
                        lngSerial1 = CInt(Math.Abs((lngSerial1 / 4 * 6) - 235))
                        lngSerial2 = CInt(Math.Abs(((lngSerial2 / 25) * 99) - 857))
                        lngSerial3 = CInt(Math.Abs((lngSerial3 - 1246.6666666666667) - 845))
                        lngSerial4 = CInt(Math.Abs((lngSerial4 + 701.219512195122)))
                    Case "Easy CSV"
                        lngSerial1 = CInt(Math.Abs((lngSerial1 / 7 * 5) - 542))
                        lngSerial2 = CInt(Math.Abs(((lngSerial2 / 15) * 56) - 1241))
                        lngSerial3 = CInt(Math.Abs((lngSerial3 - 9870.0) - 216))
                        lngSerial4 = CInt(Math.Abs((lngSerial4 + 1277.2222222222222)))
                End Select
                Dim clsMisc As New clsMiscFunctions
                Dim strCalcSN1 As String = clsMisc.IntToString(lngSerial1, 4)
                Dim strCalcSN2 As String = clsMisc.IntToString(lngSerial2, 4)
                Dim strCalcSN3 As String = clsMisc.IntToString(lngSerial3, 4)
                Dim strCalcSN4 As String = clsMisc.IntToString(lngSerial4, 4)
                ' The groups are emitted in the order third, fourth, first, second, so the code
                ' does not mirror the serial's layout.
                strSerialCode = strCalcSN3 & "-" & strCalcSN4 & "-" & strCalcSN1 & "-" & strCalcSN2
            End If
        Catch ex As Exception
            Dim clsErr As New clsException(ex, True, True, ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Cached once read. It returns the code stored by SaveRegCode, or empty if none was saved.
    ''' </summary>
    Private Sub Read_RegCode()
        If strRegCode = "" Then
            Dim ini As New clsINI
            strRegCode = ini.ReadINI(strRegFile, "Reg", "Code", "")
        End If
    End Sub
    ''' <summary>
    ''' The install date is kept as tick counts in both files. A missing value in the registration
    ''' file defaults to now and a missing value in the second file defaults to today. When the two
    ''' differ, the earliest of them and today wins. For example, stored dates of ten days ago and
    ''' three days ago give ten days ago, and both files are rewritten.
    ''' </summary>
    Private Sub Read_InstallDate()
        Try
            Dim boolChanged As Boolean
            Dim ini As New clsINI
            Dim dtTmp As Date = New Date(CLng(ini.ReadINI(strRegFile, "Win", "Code", Date.Now.Ticks.ToString)))
            Dim dtTmp2 As Date
            Dim tmpINI As String = ini.ReadINI(strINIFile, "Win", "Code", "")
            If tmpINI <> "" Then dtTmp2 = New Date(CLng(tmpINI)) Else dtTmp2 = Today : boolChanged = True
            Dim dtInstall As Date
            If dtTmp <> dtTmp2 Then
                dtInstall = Today
                If dtTmp < dtInstall Then dtInstall = dtTmp
                If dtTmp2 < dtInstall Then dtInstall = dtTmp2
                boolChanged = True
            Else
                dtInstall = dtTmp
            End If
            ' A date later than today is pulled back to today, so a date in the future cannot
            ' lengthen the trial.
            If dtInstall > Today Then dtInstall = Today : boolChanged = True
            If boolChanged Then
                ini.WriteINI(strRegFile, "Win", "Code", dtInstall.Ticks.ToString)
                ini.WriteINI(strINIFile, "Win", "Code", dtInstall.Ticks.ToString)
            End If
            dtInstallDate = dtInstall
        Catch ex As Exception
            Dim clsErr As New clsException(ex, True, True, ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Cached after the first non-empty read, so SetRegStatus calls made later through this
    ''' instance do not change the value this instance reports.
    ''' </summary>
    Private Sub ReadRegStatus()
        If strRegStatus = "" Then
            Dim ini As New clsINI
            strRegStatus = ini.ReadINI(strRegFile, "Reg", "Stat", "")
        End If
    End Sub
    ''' <summary>
    ''' Writes only to the file and does not update the cached status of this instance.
    ''' </summary>
    Public Sub SetRegStatus(ByRef strStatus As String)
        Dim ini As New clsINI
        ini.WriteINI(strRegFile, "Reg", "Stat", strStatus)
    End Sub
    Public Sub SaveRegCode(ByRef strRegCodeToSave As String)
        Dim ini As New clsINI
        ini.WriteINI(strRegFile, "Reg", "Code", strRegCodeToSave)
    End Sub
    ''' <summary>
    ''' Queries the server at most once per day while the serial is not cancelled. The stamp in the
    ''' second file defaults to yesterday, so the first call checks. A stamp of yesterday or
    ''' earlier, or one in the future, triggers a new check.
    ''' </summary>
    Private Sub RegistrationCancelled()
        Try
            If pboolUseInet Then
                Dim ini As New clsINI
                Read_SN()
                Dim dtTmp As New Date(CLng(ini.ReadINI(strINIFile, "Win", "RCK", Now.Date.AddDays(-1).Ticks.ToString)))
                If dtTmp <= Today.AddDays(-1) Or dtTmp > Today Then
                    Dim clsWeb As New clsWebDownload
                    With clsWeb
                        .URL = "http://www.branovo.net/Products/RegisrationCheck.php?ProductName=" & strAppTitle & "&SerialNum=" & strSerialNum
                        ' A cancelled serial sets the status to Exp and stores yesterday as the
                        ' stamp, so the check repeats on the next call. A clean answer stores
                        ' today.
                        If .HTTP_Response("Registration Cancelled") = True Then
                            SetRegStatus("Exp")
                            boolRegCancelled = True
                            dtTmp = Today.AddDays(-1)
                        Else
                            boolRegCancelled = False
                            dtTmp = Today
                        End If
                    End With
                    ini.WriteINI(strINIFile, "Win", "RCK", dtTmp.Ticks.ToString)
                End If
            Else
                boolRegCancelled = False
            End If
        Catch ex As Exception
            Dim clsErr As New clsException(ex, True, True, ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Only a 22-character code is used. Index 0 is ignored, 1–2 hold the day value, 3–6 and 7–10
    ''' the first two serial groups, 11–13 a count, and 14–17 and 18–21 the last two groups. CInt on
    ''' non-digits raises an error, which is reported.
    ''' </summary>
    Private Sub ReadTrialExtendCode()
        Try
            Dim ini As New clsINI
            If strTrialExtendCode <> "" And strTrialExtendCode.Length = 22 Then
                Read_SN()
                Read_InstallDate()
                Dim tmpSN1 As String = strTrialExtendCode.Substring(3, 4)
                Dim tmpSN2 As String = strTrialExtendCode.Substring(7, 4)
                Dim tmpSN3 As String = strTrialExtendCode.Substring(14, 4)
                Dim tmpSN4 As String = strTrialExtendCode.Substring(18, 4)
                Dim intDaysAdd As Integer = CInt(strTrialExtendCode.Substring(1, 2))
                Dim intCount As Integer = CInt(strTrialExtendCode.Substring(11, 3))
                ' The code applies only when all four embedded groups equal this installation's
                ' serial.
                If strSN1 = tmpSN1 And strSN2 = tmpSN2 And strSN3 = tmpSN3 And strSN4 = tmpSN4 Then
                    intDaysAdd = CInt(intDaysAdd / 10)
                    intDaysAdd = 1
                    intCount = CInt(intCount / 10)
                    ' UCNT counts successful extensions in the second file. The reset is allowed
                    ' while it is at most intDaysAdd, and each success adds one.
                    Dim shor As Short = CShort(ini.ReadINI(strINIFile, "WIN", "UCNT", "0"))
                    If shor <= intDaysAdd Then
                        Dim dtTmp As Date = Today
                        ' Today becomes the install date in both files and in the registry build
                        ' setting, and any trial marker file in the data folder is removed.
                        ini.WriteINI(strRegFile, "WIN", "CODE", dtTmp.Ticks.ToString)
                        SaveSetting(strAppTitle, "General", "Build", dtTmp.Ticks.ToString)
                        ini.WriteINI(strINIFile, "WIN", "CODE", dtTmp.Ticks.ToString)
                        ini.WriteINI(strINIFile, "WIN", "UCNT", (shor + 1).ToString)
                        If My.Computer.FileSystem.FileExists(pstrDataPath & "\Trial.dll") Then My.Computer.FileSystem.DeleteFile(pstrDataPath & "\Trial.dll")
                    End If
                End If
            End If
        Catch ex As Exception
            Dim clsErr As New clsException(ex, True, True, ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Throttled to one server query per day through the registry value LastRegCheck. The timestamp
    ''' is saved before the request, so a failed request still waits a day.
    ''' </summary>
    Private Function CheckForRegCode() As Boolean
        Try
            Dim dtTmp As Date = CDate(GetSetting(strAppTitle, "General", "LastRegCheck", Date.Now.AddDays(-1).ToString))
            If pboolUseInet = True And dtTmp.AddDays(1) < Date.Now Then
                SaveSetting(strAppTitle, "General", "LastRegCheck", Date.Now.ToString)
                Dim clsWeb As New clsWebDownload
                Dim strCheck As String
                With clsWeb
                    .URL = "http://www.branovo.net/Orders/CheckForRegistration.php?ProductName=" & strAppTitle & "&Version=" & My.Application.Info.Version.Major & "&SerialNum=" & strSerialNum
                    strCheck = .PageSource
                End With
                Dim clsMisc As New clsMiscFunctions
                Dim clsLang As New clsLanguage
                With clsMisc
                    strCheck = .TagVal(strCheck, "<RegCode>", "</RegCode>", "")
                End With
                Calculate_RegCode()
                ' 19 is the length of four four-character groups joined by three hyphens, which is
                ' how RegCode is assembled. The server's code must also match the locally computed
                ' code exactly, case included.
                If strCheck.Length = 19 AndAlso String.Equals(strCheck, strSerialCode, StringComparison.Ordinal) Then
                    SetRegStatus("Reg")
                    SaveRegCode(strCheck)
                    If Not boolSilentMode Then MessageBox.Show(clsLang.MsgStringMod("clsRegInfo", "Registered", "This copy of BradaTo is now registered"), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    CheckForRegCode = True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Catch
            ' Any failure, such as an unreadable timestamp or a network error, counts as not
            ' registered.
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns True only when online use is enabled and the server's reply contains the extension
    ''' marker; no local state changes here.
    ''' </summary>
    Private Function TrialExtendCheck() As Boolean
        Try
            If pboolUseInet Then
                Dim clsWeb As New clsWebDownload
                With clsWeb
                    .URL = "http://www.branovo.net/Products/ExtendTrial.php?ProductName=" & strAppTitle & "&SerialNum=" & strSerialNum
                    If .HTTP_Response("250 TREXT") = True Then
                        TrialExtendCheck = True
                    Else
                        Return False
                    End If
                End With
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Resets the status to Trial and blanks the serial in both files. The install date and saved
    ''' registration code stay, so the trial continues from the original date.
    ''' </summary>
    Public Sub Unregister()
        Dim ini As New clsINI
        With ini
            SetRegStatus("Trial")
            .WriteINI(strRegFile, "Serial", "1", "")
            .WriteINI(strRegFile, "Serial", "2", "")
            .WriteINI(strRegFile, "Serial", "3", "")
            .WriteINI(strRegFile, "Serial", "4", "")
            .WriteINI(strINIFile, "Serial", "1", "")
            .WriteINI(strINIFile, "Serial", "2", "")
            .WriteINI(strINIFile, "Serial", "3", "")
            .WriteINI(strINIFile, "Serial", "4", "")
        End With
    End Sub
    Private Sub FirstRunReset()
        If GetSetting(strAppTitle, "General", "FR", "0") <> "0" Then
        End If
    End Sub
    ''' <summary>
    ''' The parameter names a site-licence file and hides the field of the same name inside this
    ''' method. The work is done on a separate new instance, so its caches start empty, while the
    ''' silent-mode setting comes from this instance.
    ''' </summary>
    Public Sub InstantRegister(ByVal strINIFile As String)
        Try
            Dim clsLang As New clsLanguage
            Dim ini As New clsINI
            Dim strCompany As String = ini.ReadINI(strINIFile, "Main", "CompanyName", "")
            Dim strCompCode As String = ini.ReadINI(strINIFile, "Main", "CompanyCode", "")
            Dim strOrdNum As String = ini.ReadINI(strINIFile, "Main", "OrderNum", "")
            Dim strPostFile As String
            Dim strSN As String
            Dim strProdCode As String = ini.ReadINI(strINIFile, "Main", "ProdCode", "")
            Const strBradaTo As String = "WF3H1F3K9SMQ2FN4NBS89VFN"
            Dim clsReg As New clsRegInfo
            If strCompany <> "" And strCompCode <> "" Then
                ' Registration proceeds only for the expected product code and only when the fresh
                ' instance does not already report Reg.
                If strProdCode = strBradaTo AndAlso clsReg.RegStatus <> "Reg" Then
                    Dim boolOK As Boolean
                    If boolSilentMode Then
                        boolOK = True
                    Else
                        If MessageBox.Show(clsLang.MsgStringMod("modSerial", "Instant1", "This copy of BradaTo has been licensed to") & " " & strCompany & vbCrLf & vbCrLf & clsLang.MsgStringMod("modSerial", "Instant2", "Unauthorized use of this software is prohibited." & vbCrLf & vbCrLf & "Would you like to continue with the registration?"), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then boolOK = True
                    End If
                    If boolOK Then
                        With clsReg
                            ' The order matters here. Clearing the files and setting the company
                            ' code before reading SerialNum makes Read_SN generate a new serial
                            ' whose first group is the company code. RegCode is then computed from
                            ' that serial and saved, so a later Check_Registration finds a
                            ' matching Reg code.
                            .DeleteRegFiles()
                            .CompanyCode = strCompCode
                            strSN = .SerialNum
                            .SetRegStatus("Reg")
                            .SaveRegCode(.RegCode)
                        End With
                        ' The licence details are sent as query parameters after local
                        ' registration is done. The post happens only when online use is enabled,
                        ' and its result does not affect the local registration.
                        strPostFile = "ProductName=BradaTo"
                        strPostFile += "&OrderNum=" & strOrdNum
                        strPostFile += "&Version=" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision
                        strPostFile += "&Company=" & strCompany
                        strPostFile += "&SerialNum=" & strSN
                        If pboolUseInet Then
                            Dim clsWeb As New clsWebDownload
                            clsWeb.URL = "http://www.branovo.net/Cart/SiteLic.php?" & strPostFile
                            clsWeb.HTTP_Post()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Dim clsErr As New clsException(ex, True, True, ToString)
        End Try
    End Sub
#End Region

End Class
