Imports System.Data.SqlServerCe
Public Class clsUserRights
#Region "Variable Declaration"
    ''' <summary>
    ''' Every right starts as True, and the constructor can only clear rights, never grant them. So
    ''' each flag ends as its default AND whatever the database row or INI file says. Only the
    ''' constructor assigns these fields, so the values are fixed once the object exists.
    ''' </summary>
    Private boolAdmin As Boolean = True
    ''' <summary>
    ''' This flag is cleared only in the database branch (together with boolAdmin) and in the Catch
    ''' block. The INI branch clears boolAdmin but leaves this flag True.
    ''' </summary>
    Private boolShowAllUsers As Boolean = True
    Private boolREG As Boolean = True
    Private boolIMP As Boolean = True
    Private boolEXP As Boolean = True
    Private boolDAT As Boolean = True
    Private boolEXA As Boolean = True
    Private boolCON As Boolean = True
    Private boolSVR As Boolean = True
    Private boolVAR As Boolean = True
    Private boolCMD As Boolean = True
    Private boolELST As Boolean = True
    Private boolEAC As Boolean = True
    Private boolRL As Boolean = True
    Private boolSCN As Boolean = True
    Private boolOPT As Boolean = True
    Private boolHLP As Boolean = True
    Private boolHPO As Boolean = True
    Private boolHPL As Boolean = True
    Private boolUPD As Boolean = True
    Private boolABT As Boolean = True
    Private boolRS As Boolean = True
    Private boolEML As Boolean = True
    Private boolPWD As Boolean = True
    Private boolSVC As Boolean = True
#End Region

#Region "Read/Write Properties"

#End Region

#Region "Read Only Properties"
    ''' <summary>
    ''' This is False whenever pboolTS is False, because the INI branch clears it unconditionally.
    ''' When pboolTS is True, it stays True only if the group row's Admin column is true or the user
    ''' has no matching row at all.
    ''' </summary>
    Public ReadOnly Property IsAdmin() As Boolean
        Get
            Return boolAdmin
        End Get
    End Property
    ''' <summary>
    ''' In the database branch this follows the Admin column. The INI branch never changes it, so
    ''' when pboolTS is False the user gets IsAdmin False yet ShowAllUsers True.
    ''' </summary>
    Public ReadOnly Property ShowAllUsers() As Boolean
        Get
            Return boolShowAllUsers
        End Get
    End Property

    ''' <summary>
    ''' Each Show property returns the field whose suffix names its source. Here that is the REG
    ''' column of tblGroups or the REG key in the Options section of BradaTo.ini, and the properties
    ''' below work the same way.
    ''' </summary>
    Public ReadOnly Property ShowRegister() As Boolean
        Get
            Return boolREG
        End Get
    End Property

    Public ReadOnly Property ShowImport() As Boolean
        Get
            Return boolIMP
        End Get
    End Property

    Public ReadOnly Property ShowExport() As Boolean
        Get
            Return boolEXP
        End Get
    End Property

    Public ReadOnly Property ShowDataFolder() As Boolean
        Get
            Return boolDAT
        End Get
    End Property

    Public ReadOnly Property ShowExitAll() As Boolean
        Get
            Return boolEXA
        End Get
    End Property

    Public ReadOnly Property ShowContacts() As Boolean
        Get
            Return boolCON
        End Get
    End Property

    Public ReadOnly Property ShowServerInfo() As Boolean
        Get
            Return boolSVR
        End Get
    End Property

    Public ReadOnly Property ShowVariables() As Boolean
        Get
            Return boolVAR
        End Get
    End Property

    Public ReadOnly Property ShowCommandWiz() As Boolean
        Get
            Return boolCMD
        End Get
    End Property

    Public ReadOnly Property ShowEmailList() As Boolean
        Get
            Return boolELST
        End Get
    End Property

    Public ReadOnly Property ShowEmailAccounts() As Boolean
        Get
            Return boolEAC
        End Get
    End Property

    Public ReadOnly Property ShowReportLog() As Boolean
        Get
            Return boolRL
        End Get
    End Property

    Public ReadOnly Property ShowScannerConfig() As Boolean
        Get
            Return boolSCN
        End Get
    End Property

    Public ReadOnly Property ShowOptions() As Boolean
        Get
            Return boolOPT
        End Get
    End Property


    Public ReadOnly Property ShowHelpMenu() As Boolean
        Get
            Return boolHLP
        End Get
    End Property

    Public ReadOnly Property ShowHelpOnline() As Boolean
        Get
            Return boolHPO
        End Get
    End Property

    Public ReadOnly Property ShowHelpLocal() As Boolean
        Get
            Return boolHPL
        End Get
    End Property

    Public ReadOnly Property ShowUpdate() As Boolean
        Get
            Return boolUPD
        End Get
    End Property

    Public ReadOnly Property ShowAbout() As Boolean
        Get
            Return boolABT
        End Get
    End Property

    ''' <summary>
    ''' This is backed by boolRS, so the RS column or RS INI key controls it even though the
    ''' property has a different name.
    ''' </summary>
    Public ReadOnly Property ShowSchedulerTab() As Boolean
        Get
            Return boolRS
        End Get
    End Property

    Public ReadOnly Property ShowOptionEmail() As Boolean
        Get
            Return boolEML
        End Get
    End Property

    ''' <summary>
    ''' PWD here and SVC for ShowOptionService are in the set the Catch block clears on a database
    ''' failure, but EML for ShowOptionEmail is not.
    ''' </summary>
    Public ReadOnly Property ShowOptionPassword() As Boolean
        Get
            Return boolPWD
        End Get
    End Property

    Public ReadOnly Property ShowOptionService() As Boolean
        Get
            Return boolSVC
        End Get
    End Property
#End Region

#Region "Public Functions"
    ''' <summary>
    ''' pboolTS chooses where the rights come from: True reads the user's group row from the
    ''' database behind cData.ReportSDF, and False reads BradaTo.ini in pstrDataPath. Any exception
    ''' is swallowed. In database mode it falls back to a fixed restricted set; in INI mode the
    ''' flags keep whatever values they had reached.
    ''' </summary>
    Public Sub New()
        Try
            If pboolTS = True Then
                Dim cMisc As New clsMiscFunctions
                Dim cData As New clsDatabase
                ' The query joins the user to its group and takes the group's flag columns. The
                ' user name is embedded as an N'...' literal with each single quote doubled, so a
                ' name like a'b becomes N'a''b' and stays inside the literal.
                Dim daRights As New SqlCeDataAdapter("SELECT tblGroups.* FROM tblUsers " & _
                                                        "INNER JOIN tblGroups ON tblUsers.GroupID=tblGroups.ID " & _
                                                        "WHERE tblUsers.UserName=N'" & Replace(cMisc.CurrentUser(), "'", "''") & "'", cData.ReportSDF)
                Dim dtRights As New DataTable
                daRights.Fill(dtRights)
                ' With no matching user (zero rows), nothing is cleared, so every right, including
                ' IsAdmin, stays True.
                If dtRights.Rows.Count > 0 Then
                    ' Only the first row is read; if the name matched several rows, the others are
                    ' ignored.
                    With dtRights.Rows(0)
                        ' CBool throws on DBNull or on a value it cannot convert, and a missing
                        ' column also throws. Either case sends control to the Catch block, and
                        ' any flags cleared before that point stay cleared. Admin False clears
                        ' both the admin and show-all-users flags.
                        If CBool(.Item("Admin")) = False Then
                            boolAdmin = False
                            boolShowAllUsers = False
                        End If
                        ' Every check below has the same form: a column value that converts to
                        ' False clears the matching flag, and True leaves it at its default.
                        If CBool(.Item("REG")) = False Then
                            boolREG = False
                        End If
                        If CBool(.Item("IMP")) = False Then
                            boolIMP = False
                        End If
                        If CBool(.Item("EXP")) = False Then
                            boolEXP = False
                        End If
                        If CBool(.Item("DAT")) = False Then
                            boolDAT = False
                        End If
                        If CBool(.Item("EXA")) = False Then
                            boolEXA = False
                        End If
                        If CBool(.Item("CON")) = False Then
                            boolCON = False
                        End If
                        If CBool(.Item("SVR")) = False Then
                            boolSVR = False
                        End If
                        If CBool(.Item("VAR")) = False Then
                            boolVAR = False
                        End If
                        If CBool(.Item("CMD")) = False Then
                            boolCMD = False
                        End If
                        If CBool(.Item("ELST")) = False Then
                            boolELST = False
                        End If
                        If CBool(.Item("EAC")) = False Then
                            boolEAC = False
                        End If
                        If CBool(.Item("RL")) = False Then
                            boolRL = False
                        End If
                        If CBool(.Item("SCN")) = False Then
                            boolSCN = False
                        End If
                        If CBool(.Item("OPT")) = False Then
                            boolOPT = False
                        End If
                        If CBool(.Item("HLP")) = False Then
                            boolHLP = False
                        End If
                        If CBool(.Item("HPO")) = False Then
                            boolHPO = False
                        End If
                        If CBool(.Item("HPL")) = False Then
                            boolHPL = False
                        End If
                        If CBool(.Item("UPD")) = False Then
                            boolUPD = False
                        End If
                        If CBool(.Item("ABT")) = False Then
                            boolABT = False
                        End If
                        If CBool(.Item("RS")) = False Then
                            boolRS = False
                        End If
                        If CBool(.Item("EML")) = False Then
                            boolEML = False
                        End If
                        If CBool(.Item("PWD")) = False Then
                            boolPWD = False
                        End If
                        If CBool(.Item("SVC")) = False Then
                            boolSVC = False
                        End If
                    End With
                End If
            Else
                'Get User settings
                Dim cINI As New clsINI
                ' The settings file sits in pstrDataPath, which is a folder named after
                ' pstrAppTitle under the common application data folder.
                Dim strRegFile As String = pstrDataPath & "\BradaTo.ini"
                ' Admin is always denied in this mode, whatever the file holds. The check runs
                ' before the file check, so admin is False even when the file is missing.
                boolAdmin = False
                ' When the file does not exist, none of the remaining rights are touched, so all
                ' of them stay True.
                If My.Computer.FileSystem.FileExists(strRegFile) Then
                    ' Only the exact text "1" keeps a right; "0", "true", " 1" or any other text
                    ' clears it. The same "1" is passed as ReadINI's last argument, and every key
                    ' below is read from the Options section in the same way.
                    If cINI.ReadINI(strRegFile, "Options", "REG", "1") <> "1" Then
                        boolREG = False
                    End If
                    If cINI.ReadINI(strRegFile, "Options", "IMP", "1") <> "1" Then
                        boolIMP = False
                    End If
                    If cINI.ReadINI(strRegFile, "Options", "EXP", "1") <> "1" Then
                        boolEXP = False
                    End If
                    If cINI.ReadINI(strRegFile, "Options", "DAT", "1") <> "1" Then
                        boolDAT = False
                    End If
                    If cINI.ReadINI(strRegFile, "Options", "EXA", "1") <> "1" Then
                        boolEXA = False
                    End If
                    If cINI.ReadINI(strRegFile, "Options", "CON", "1") <> "1" Then
                        boolCON = False
                    End If
                    If cINI.ReadINI(strRegFile, "Options", "SVR", "1") <> "1" Then
                        boolSVR = False
                    End If
                    If cINI.ReadINI(strRegFile, "Options", "VAR", "1") <> "1" Then
                        boolVAR = False
                    End If
                    If cINI.ReadINI(strRegFile, "Options", "CMD", "1") <> "1" Then
                        boolCMD = False
                    End If
                    If cINI.ReadINI(strRegFile, "Options", "ELST", "1") <> "1" Then
                        boolELST = False
                    End If
                    If cINI.ReadINI(strRegFile, "Options", "EAC", "1") <> "1" Then
                        boolEAC = False
                    End If
                    If cINI.ReadINI(strRegFile, "Options", "RL", "1") <> "1" Then
                        boolRL = False
                    End If
                    If cINI.ReadINI(strRegFile, "Options", "SCN", "1") <> "1" Then
                        boolSCN = False
                    End If
                    If cINI.ReadINI(strRegFile, "Options", "OPT", "1") <> "1" Then
                        boolOPT = False
                    End If
                    If cINI.ReadINI(strRegFile, "Options", "HLP", "1") <> "1" Then
                        boolHLP = False
                    End If
                    If cINI.ReadINI(strRegFile, "Options", "HPO", "1") <> "1" Then
                        boolHPO = False
                    End If
                    If cINI.ReadINI(strRegFile, "Options", "HPL", "1") <> "1" Then
                        boolHPL = False
                    End If
                    If cINI.ReadINI(strRegFile, "Options", "UPD", "1") <> "1" Then
                        boolUPD = False
                    End If
                    If cINI.ReadINI(strRegFile, "Options", "ABT", "1") <> "1" Then
                        boolABT = False
                    End If
                    If cINI.ReadINI(strRegFile, "Options", "RS", "1") <> "1" Then
                        boolRS = False
                    End If
                    If cINI.ReadINI(strRegFile, "Options", "EML", "1") <> "1" Then
                        boolEML = False
                    End If
                    If cINI.ReadINI(strRegFile, "Options", "PWD", "1") <> "1" Then
                        boolPWD = False
                    End If
                    If cINI.ReadINI(strRegFile, "Options", "SVC", "1") <> "1" Then
                        boolSVC = False
                    End If
                End If
            End If
        Catch ex As Exception
            ' The restricted fallback applies only in database mode. Ten flags are cleared (admin,
            ' show-all-users, DAT, SVR, VAR, EAC, SCN, UPD, PWD, SVC), and the others keep their
            ' current values, which are True unless cleared before the failure. In INI mode the
            ' exception is swallowed with no change.
            If pboolTS = True Then
                boolAdmin = False
                boolShowAllUsers = False
                boolDAT = False
                boolSVR = False
                boolVAR = False
                boolEAC = False
                boolSCN = False
                boolUPD = False
                boolPWD = False
                boolSVC = False
            End If

        End Try
    End Sub
#End Region

End Class
