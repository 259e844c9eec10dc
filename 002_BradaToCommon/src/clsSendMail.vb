' Builds and sends an email either through a MAPI client session or over SMTP. Callers set
' recipients, bodies and attachments through write-only properties, then call SendMail or
' OpenMail. Recipient setters expand bracketed list names into semicolon-joined addresses taken
' from the local SQL Server CE database or from list files. For SMTP, per-user settings from the
' database are loaded first and override several property values; the message is then built, sent,
' and disposed together with its attachments. The outcome is kept as a numeric code in Result, and
' SMTP runs can append a summary to a size-capped log file.
Imports System.Net.Mail

Public Class clsSendMail
    Private strMailType As String
    Private strTo As String
    Private strCc As String
    Private strBcc As String
    Private strSubject As String
    Private strBody As String
    Private strBodyHTML As String
    Private intPort As Integer
    ''' <summary>
    ''' These are 1-based VB Collections of file paths. In SMTP mail, CID entries get their file
    ''' name as content ID so an HTML body can reference them. MAPI sends only the regular entries.
    ''' </summary>
    Private colAttachment As New Collection
    Private colAttachmentCID As New Collection
    Private strEmailUser As String
    Private strMailServerName As String
    Private strFromName As String
    Private strFromEmailAddress As String
    ''' <summary>
    ''' Holds seconds. Send_SMTP multiplies it by 1000 for SmtpClient.Timeout.
    ''' </summary>
    Private lngSMTP_TimeOut As Integer
    Private boolUseSSL As Boolean
    Private strAuthType As String
    Private intUseAuth As Integer
    Private strUserName As String
    Private strPassword As String
    ''' <summary>
    ''' Outcome codes: 0 after construction or a completed MAPI send, 1 when SMTP settings are
    ''' incomplete, 2 when the SMTP send throws, and 99 for other exceptions on the SMTP path.
    ''' </summary>
    Private intResult As Integer
    Private boolShowErrorMessages As Boolean
    Private strLogFile As String
    Private boolLogSMTP As Boolean
    Private intLogNum As Integer
    Private intLogLine As Integer
    Private boolConfirmEmail As Boolean = False
    Private intErrorCount As Integer
    ''' <summary>
    ''' Sets the defaults that apply before any property is assigned: MAPI delivery, result 0, SSL
    ''' off, and the settings lookup account set to the current user. The SMTP log path and logging
    ''' switch come from the per-application settings store, defaulting to SMTP_Log.txt in the data
    ''' path with logging off.
    ''' </summary>
    Public Sub New()
        Dim lclsMisc As clsMiscFunctions
        Dim lclsLogFile As New clsLogFile
        lclsLogFile.ServiceLog("Email Class Initialized", 3, True)
        strMailType = "MAPI"
        intResult = 0
        boolShowErrorMessages = True
        boolUseSSL = False
        lclsMisc = New clsMiscFunctions
        strEmailUser = lclsMisc.CurrentUser
        strLogFile = GetSetting(pstrAppTitle, "MailSettings", "LogFile", pstrDataPath & "\SMTP_Log.txt")
        boolLogSMTP = CBool(GetSetting(pstrAppTitle, "MailSettings", "LogSMTP", "False"))
    End Sub
    Public ReadOnly Property Result() As Integer
        Get
            Return intResult
        End Get
    End Property
    Public WriteOnly Property ConfirmEmail() As Boolean
        Set(ByVal value As Boolean)
            boolConfirmEmail = value
        End Set
    End Property
    Public WriteOnly Property MailType() As String
        Set(ByVal value As String)
            strMailType = value
        End Set
    End Property

    Public WriteOnly Property AuthType() As String
        Set(ByVal value As String)
            strAuthType = value
        End Set
    End Property

    ''' <summary>
    ''' Expansion happens at assignment, so any [ListName] tokens are resolved against the database
    ''' or list files as they stand at that moment. Each assignment replaces the previous recipients
    ''' rather than adding to them.
    ''' </summary>
    Public WriteOnly Property MailTo() As String
        Set(ByVal value As String)
            strTo = value
            strTo = EmailList(strTo)
        End Set
    End Property
    ''' <summary>
    ''' Expanded immediately, the same way as MailTo.
    ''' </summary>
    Public WriteOnly Property MailCc() As String
        Set(ByVal value As String)
            strCc = value
            strCc = EmailList(strCc)
        End Set
    End Property
    ''' <summary>
    ''' Expanded immediately, the same way as MailTo.
    ''' </summary>
    Public WriteOnly Property MailBcc() As String
        Set(ByVal value As String)
            strBcc = value
            strBcc = EmailList(strBcc)
        End Set
    End Property
    Public WriteOnly Property MailSubject() As String
        Set(ByVal value As String)
            strSubject = value
        End Set
    End Property

    Public WriteOnly Property MailBody() As String
        Set(ByVal value As String)
            strBody = value
        End Set
    End Property
    Public WriteOnly Property MailBodyHTML() As String
        Set(ByVal value As String)
            strBodyHTML = value
        End Set
    End Property
    ''' <summary>
    ''' Each assignment appends another path. Paths are checked for existence only at send time, and
    ''' missing files are skipped without notice.
    ''' </summary>
    Public WriteOnly Property AddAttachment() As String
        Set(ByVal value As String)
            colAttachment.Add(value)
        End Set
    End Property
    ''' <summary>
    ''' Each assignment appends a path whose SMTP attachment is given its file name as content ID,
    ''' so an HTML body can refer to it as cid:name. MAPI sending does not use these.
    ''' </summary>
    Public WriteOnly Property AddAttachmentCID() As String
        Set(ByVal value As String)
            colAttachmentCID.Add(value)
        End Set
    End Property
    Public WriteOnly Property Port() As Integer
        Set(ByVal value As Integer)
            intPort = value
        End Set
    End Property
    Public WriteOnly Property UseAuthorization() As Integer
        Set(ByVal value As Integer)
            intUseAuth = value
        End Set
    End Property
    Public WriteOnly Property UseSSL() As Boolean
        Set(ByVal value As Boolean)
            boolUseSSL = value
        End Set
    End Property
    Public WriteOnly Property AuthName() As String
        Set(ByVal value As String)
            strUserName = value
        End Set
    End Property
    Public WriteOnly Property AuthPassword() As String
        Set(ByVal value As String)
            strPassword = value
        End Set
    End Property
    Public WriteOnly Property EmailUser() As String
        Set(ByVal value As String)
            strEmailUser = value
        End Set
    End Property
    Public WriteOnly Property ServerName() As String
        Set(ByVal value As String)
            strMailServerName = value
        End Set
    End Property
    Public WriteOnly Property EmailFromName() As String
        Set(ByVal value As String)
            strFromName = value
        End Set
    End Property
    Public WriteOnly Property EmailFromAddress() As String
        Set(ByVal value As String)
            strFromEmailAddress = value
        End Set
    End Property
    Public WriteOnly Property ShowErrorMessages() As Boolean
        Set(ByVal value As Boolean)
            boolShowErrorMessages = value
        End Set
    End Property
    Public WriteOnly Property LogFile() As String
        Set(ByVal value As String)
            strLogFile = value
        End Set
    End Property
    Public WriteOnly Property LogSMTP() As Boolean
        Set(ByVal value As Boolean)
            boolLogSMTP = value
        End Set
    End Property
    ''' <summary>
    ''' Takes seconds, not milliseconds. LoadEmailSettings overwrites this value whenever a settings
    ''' row exists for the user.
    ''' </summary>
    Public WriteOnly Property SMTP_TimeOut() As Integer
        Set(ByVal value As Integer)
            lngSMTP_TimeOut = value
        End Set
    End Property
    Public Sub SendMail()
        ' This is an exact, case-sensitive match on the constructor default "MAPI". Any other
        ' MailType value, for example "SMTP", goes to Send_SMTP.
        If strMailType = "MAPI" Then
            Send_Mapi()
        Else
            Send_SMTP()
        End If
    End Sub
    Public Sub OpenMail()
        ' Always goes through MAPI, whatever MailType holds.
        Open_Mapi()
    End Sub
    ''' <summary>
    ''' Signs on to a MAPI session, composes one message and sends it. A failure is handed to
    ''' clsException and leaves Result unchanged. Sign-off is attempted afterwards in its own Try,
    ''' so it runs even after a failure.
    ''' </summary>
    Private Sub Send_Mapi()
        Dim lngRecip As Integer
        Dim strRecip As String
        Dim lMapiMessages As New MSMAPI.MAPIMessages
        Dim lMapiSession As New MSMAPI.MAPISession
        Dim lngCntr As Integer
        Try
            lMapiSession.SignOn()
            lMapiMessages.SessionID = lMapiSession.SessionID

            With lMapiMessages
                .MsgIndex = -1
                .Compose()

                ' lngRecip keeps counting across the To, Cc and Bcc loops, so each recipient gets
                ' its own slot. For example, To "a; b" and Cc "c" fill indexes 0, 1 and 2 with
                ' types 1, 1 and 2. Blank entries from doubled or trailing semicolons are skipped.
                For Each strRecip In Split(strTo, ";")
                    If Trim(strRecip) <> "" Then
                        .RecipIndex = lngRecip
                        .RecipType = 1
                        .RecipDisplayName = Trim(strRecip)
                        lngRecip = lngRecip + 1
                    End If
                Next

                For Each strRecip In Split(strCc, ";")
                    If Trim(strRecip) <> "" Then
                        .RecipIndex = lngRecip
                        .RecipType = 2
                        .RecipDisplayName = Trim(strRecip)
                        lngRecip = lngRecip + 1
                    End If
                Next

                For Each strRecip In Split(strBcc, ";")
                    If Trim(strRecip) <> "" Then
                        .RecipIndex = lngRecip
                        .RecipType = 3
                        .RecipDisplayName = Trim(strRecip)
                        lngRecip = lngRecip + 1
                    End If
                Next

                .MsgSubject = strSubject
                .MsgNoteText = strBody

                ' Attachments are added only for plain-text mail. When MailBodyHTML is set, its
                ' markup replaces the note text and no files are attached.
                If strBodyHTML = "" Then
                    .MsgNoteText = strBody

                    ' Collection items are 1-based while the attachment indexes here are 0-based,
                    ' hence lngCntr - 1. A missing file is skipped, but the files after it keep
                    ' their original slot numbers.
                    For lngCntr = 1 To colAttachment.Count
                        If My.Computer.FileSystem.FileExists(colAttachment(lngCntr).ToString) Then
                            .AttachmentIndex = lngCntr - 1
                            .AttachmentPathName = colAttachment(lngCntr).ToString
                            .AttachmentPosition = lngCntr - 1
                        End If
                    Next lngCntr
                Else
                    .MsgNoteText = strBodyHTML
                End If

                ' boolConfirmEmail, False unless the ConfirmEmail property is set, is passed as
                ' Send's dialog flag.
                .Send(boolConfirmEmail)

            End With 'lmapiMessages

            ' Reached only when Send returns without throwing.
            intResult = 0

        Catch ex As Exception
            Dim ome As New clsException(ex, True, True, ToString)

        End Try

        Try
            lMapiSession.SignOff()
        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Composes a message containing only a one-space body and the regular attachments, then calls
    ''' Send with the dialog flag set. Recipients, subject, body properties and CID attachments are
    ''' not used, and any error is swallowed without a message or result code.
    ''' </summary>
    Private Sub Open_Mapi()
        Dim lngCntr As Integer
        Dim lMapiMessages As New MSMAPI.MAPIMessages
        Dim lMapiSession As New MSMAPI.MAPISession

        Try
            lMapiSession.SignOn()
            lMapiMessages.SessionID = lMapiSession.SessionID

            With lMapiMessages
                .Compose()
                .MsgNoteText = " "

                For lngCntr = 1 To colAttachment.Count
                    If My.Computer.FileSystem.FileExists(colAttachment(lngCntr).ToString) Then
                        .AttachmentIndex = lngCntr - 1
                        .AttachmentPathName = colAttachment(lngCntr).ToString
                        .AttachmentPosition = lngCntr - 1
                    End If
                Next lngCntr
                .Send(True)
            End With 'lmapiMessages
        Catch ex As Exception
        End Try

        Try
            lMapiSession.SignOff()
        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Loads per-user settings, checks them, builds a MailMessage and sends it with SmtpClient,
    ''' recording failures in intResult. The Finally block disposes the attachments, the message and
    ''' the client on every path, including the early return.
    ''' </summary>
    Private Sub Send_SMTP()
        Dim lclsLog As New clsLogFile
        Dim EmailAttachment As Attachment = Nothing
        Dim EmailAttachmentCID As Attachment = Nothing
        Dim exMsg As System.Net.Mail.MailMessage = Nothing
        Dim smtp As System.Net.Mail.SmtpClient = Nothing
        Dim varAttachment As Object
        Dim intCount As Integer
        Try

            'Load the email settings
            lclsLog.ServiceLog("Sending Email", 1, True)

            ' This must run before the check below because it may supply the server name, sender
            ' and port from the database, overwriting values set through the properties.
            LoadEmailSettings()

            ' Return inside Try still runs Finally, but it skips the result log line and SMTPLog
            ' at the end. Code 1 is therefore recorded only in the service log here.
            If strMailServerName = "" Or strFromName = "" Or strFromEmailAddress = "" Then
                intResult = 1
                lclsLog.ServiceLog("Could not load email settings", 1, True)
                Return
            End If

            lclsLog.ServiceLog("Email Settings Loaded", 1, True)

            exMsg = New System.Net.Mail.MailMessage
            smtp = New System.Net.Mail.SmtpClient

            EmailAttachment = Nothing

            EmailAttachmentCID = Nothing

            With exMsg
                .From = New MailAddress(strFromEmailAddress, strFromName)
                .To.Add(strTo.Replace(";", ","))

                If strCc <> "" Then .CC.Add(strCc.Replace(";", ","))
                If strBcc <> "" Then .Bcc.Add(strBcc.Replace(";", ","))

                .Subject = strSubject

                ' CID files are added before the regular attachments, so the renaming loop below
                ' affects only them.
                For Each varAttachment In colAttachmentCID
                    If My.Computer.FileSystem.FileExists(varAttachment.ToString) Then
                        EmailAttachmentCID = New Attachment(varAttachment.ToString)
                        .Attachments.Add(EmailAttachmentCID)
                    End If
                Next

                ' An Attachment built from a path takes the file name as its Name. Moving that
                ' name to ContentId and clearing Name lets HTML refer to C:\img\logo.png as
                ' cid:logo.png.
                For intCount = 0 To .Attachments.Count - 1
                    .Attachments(intCount).ContentId = .Attachments(intCount).Name
                    .Attachments(intCount).Name = ""
                Next

                ' When the plain body contains both a < and a > anywhere, it is sent as HTML. If
                ' it lacks a literal lowercase <html>, it is wrapped in html and body tags and
                ' each CRLF gains a <br>. For example, "Hi<b>!</b>" & vbCrLf & "Bye" becomes
                ' "Hi<b>!</b><br>" & vbCrLf & "Bye" inside the tags.
                If strBodyHTML = "" Then
                    'If html tags were detected, treat message as HTML   
                    If strBody.Contains("<") And strBody.Contains(">") Then
                        .IsBodyHtml = True

                        'automatically add HTML page tags
                        If Not strBody.Contains("<html>") Then
                            strBody = "<html>" & vbCrLf &
                                      "<body>" & vbCrLf &
                                      strBody.Replace(vbCrLf, "<br>" & vbCrLf) &
                                      vbCrLf & "</body>" & vbCrLf &
                                      "</html>"

                        End If
                    End If

                    .Body = strBody

                    ' Regular attachments are added only in this plain-body branch. When
                    ' MailBodyHTML is set, only the CID files travel with the message.
                    For Each varAttachment In colAttachment
                        If My.Computer.FileSystem.FileExists(varAttachment.ToString) Then
                            EmailAttachment = New Attachment(varAttachment.ToString)
                            .Attachments.Add(EmailAttachment)
                        End If
                    Next
                Else
                    .IsBodyHtml = True
                    .Body = strBodyHTML
                End If
            End With 'exMsg

            smtp = New Net.Mail.SmtpClient
            With smtp
                .Host = strMailServerName
                .Port = intPort
                .DeliveryMethod = Net.Mail.SmtpDeliveryMethod.Network
                ' SmtpClient.Timeout is in milliseconds, so a stored 30 becomes 30000.
                .Timeout = lngSMTP_TimeOut * 1000
                ' Credentials and the SSL flag are applied only when both the user name and the
                ' password are non-empty. Otherwise the client keeps its defaults, whatever UseSSL
                ' holds.
                If strUserName <> "" And strPassword <> "" Then
                    .Credentials = New Net.NetworkCredential(strUserName, strPassword)
                    .EnableSsl = boolUseSSL
                End If

                ' A send failure maps to code 2, which keeps it apart from code 99 for errors
                ' raised while building the message.
                Try
                    .Send(exMsg)

                Catch exSMTP As Exception
                    intResult = 2

                End Try

            End With 'smtp

        Catch ex As Exception
            intResult = 99
        Finally
            ' Each attachment keeps its source file stream, so every one is disposed before the
            ' message itself.
            If exMsg IsNot Nothing Then
                For intCount = 0 To exMsg.Attachments.Count - 1
                    exMsg.Attachments(intCount).Dispose()
                Next
                exMsg.Dispose()
            End If
            If smtp IsNot Nothing Then smtp.Dispose()
        End Try

        ' Reached only when the method did not return early.
        lclsLog.ServiceLog("Email result: " & CStr(intResult), 1, True)
        SMTPLog()

    End Sub
    ''' <summary>
    ''' Reads the first tblEmailSettings row whose WinUser equals strEmailUser and copies it over
    ''' the fields. Text columns replace a field only when they are non-empty, while port, timeout
    ''' and the auth flag are always overwritten. With no matching row, the property values stay as
    ''' they are. Any error, such as CInt on a null column, goes to clsException and can leave the
    ''' fields partly updated.
    ''' </summary>
    Private Sub LoadEmailSettings()
        Try
            Dim lclsDatabase As New clsDatabase
            Dim ldaEmailSettings As New SqlServerCe.SqlCeDataAdapter("SELECT * FROM tblEmailSettings WHERE WinUser=@WinUser", lclsDatabase.ReportSDF)
            Dim ldtEmailSettings As New DataTable
            Dim ldrEmailSettings As DataRow
            Dim lclsLogFile As clsLogFile

            ldaEmailSettings.SelectCommand.Parameters.AddWithValue("@WinUser", strEmailUser)
            ldaEmailSettings.Fill(ldtEmailSettings)

            If ldtEmailSettings.Rows.Count > 0 Then
                ldrEmailSettings = ldtEmailSettings.Rows(0)
                If ldrEmailSettings("FromName").ToString <> "" Then strFromName = ldrEmailSettings("FromName").ToString
                If ldrEmailSettings("FromEmail").ToString <> "" Then strFromEmailAddress = ldrEmailSettings("FromEmail").ToString
                If ldrEmailSettings("ServerName").ToString <> "" Then strMailServerName = ldrEmailSettings("ServerName").ToString
                intPort = CInt(ldrEmailSettings("ServerPort"))
                lngSMTP_TimeOut = CInt(ldrEmailSettings("ServerTimeOut"))
                intUseAuth = CInt(ldrEmailSettings("AuthOn"))
                If ldrEmailSettings("UseSSL").ToString <> "" Then boolUseSSL = CBool(ldrEmailSettings("UseSSL"))
                If ldrEmailSettings("AuthUserName").ToString <> "" Then strUserName = ldrEmailSettings("AuthUserName").ToString
                If ldrEmailSettings("AuthPassword").ToString <> "" Then strPassword = ldrEmailSettings("AuthPassword").ToString
            End If

            lclsLogFile = New clsLogFile
            lclsLogFile.ServiceLog("Email Account: " & strEmailUser & vbCrLf &
                                   "Email From Name: " & strFromName & vbCrLf &
                                   "Email From Address: " & strFromEmailAddress & vbCrLf &
                                   "Email Server: " & strMailServerName, 2, True)

        Catch ex As Exception
            Dim ome As New clsException(ex, True, True, ToString)
        End Try
    End Sub
    Private Sub SMTPLog()
        Try

            ' Does nothing unless logging was switched on through the setting or the LogSMTP
            ' property. Errors go to clsException instead of reaching the caller.
            If boolLogSMTP = True Then
                'Only keep a max size log file 5mb
                If My.Computer.FileSystem.FileExists(strLogFile) AndAlso My.Computer.FileSystem.GetFileInfo(strLogFile).Length > 5000000 Then
                    My.Computer.FileSystem.DeleteFile(strLogFile)
                End If

                Dim LogStuffBuilder As New System.Text.StringBuilder
                ' The blank separator line is written only when earlier entries exist.
                If My.Computer.FileSystem.FileExists(strLogFile) Then
                    LogStuffBuilder.AppendLine("")
                End If
                LogStuffBuilder.AppendLine("******************** " & Now & " ********************")
                LogStuffBuilder.AppendLine("Server: " & strMailServerName)
                LogStuffBuilder.AppendLine("Name: " & strFromName)
                LogStuffBuilder.AppendLine("Email: " & strFromEmailAddress)
                LogStuffBuilder.AppendLine("Port: " & intPort.ToString)
                LogStuffBuilder.AppendLine("Authorization: " & intUseAuth.ToString)
                LogStuffBuilder.AppendLine("AuthType: " & strAuthType)
                ' Only the first regular attachment is named in the log.
                If colAttachment.Count > 0 Then LogStuffBuilder.AppendLine("File: " & colAttachment(1).ToString)
                LogStuffBuilder.AppendLine("Result: " & intResult.ToString)

                My.Computer.FileSystem.WriteAllText(strLogFile, LogStuffBuilder.ToString, True)

            End If

        Catch ex As Exception
            Dim ome As New clsException(ex, True, True, ToString)
        End Try

    End Sub
    Private Function EmailList(ByVal strEmails As String) As String
        Try
            'Replaces tables [] with folder name list.txt
            'list.text should have one email on each line

            Dim strReturn As String
            Dim lclsDatabase As clsDatabase
            Dim ldaEmailLists As SqlServerCe.SqlCeDataAdapter
            Dim ldtEmailLists As DataTable
            Dim ldrEmailLists As DataRow
            Dim ldaEmailContacts As SqlServerCe.SqlCeDataAdapter
            Dim ldtEmailContacts As DataTable
            Dim ldrEmailContacts As DataRow
            Dim strEmailListData As String
            Dim lclsMisc As clsMiscFunctions
            Dim strEmailListFile As String

            strReturn = strEmails
            lclsDatabase = New clsDatabase

            ' The list table is queried only when the text is non-empty and contains a bracket.
            If strReturn <> "" And InStr(strReturn, "[") > 0 Then
                'Check for Lists
                ldaEmailLists = New SqlServerCe.SqlCeDataAdapter("SELECT * FROM tblEmailListMain", lclsDatabase.ReportSDF)
                ldtEmailLists = New DataTable
                ldaEmailLists.Fill(ldtEmailLists)

                For Each ldrEmailLists In ldtEmailLists.Rows
                    'Check for email list file
                    If ldrEmailLists("ListFile").ToString <> "" Then
                        lclsMisc = New clsMiscFunctions
                        strEmailListFile = lclsMisc.Rep_Path_Var(ldrEmailLists("ListFile").ToString, "", "<PATH>")
                    Else
                        strEmailListFile = ""
                    End If
                    If strEmailListFile = "" Then
                        'EmailList Data
                        strEmailListData = ""
                        ' Contacts are fetched only for lists the text actually references. A list
                        ' with no contacts turns its token into an empty string, which leaves
                        ' neighbouring semicolons that the MAPI loops skip.
                        If InStr(strReturn, "[" & ldrEmailLists("ListName").ToString & "]") > 0 Then

                            ldaEmailContacts = New SqlServerCe.SqlCeDataAdapter("SELECT * FROM tblEmailListContacts WHERE ID=@ID", lclsDatabase.ReportSDF)
                            ldaEmailContacts.SelectCommand.Parameters.AddWithValue("@ID", ldrEmailLists("ID"))
                            ldtEmailContacts = New DataTable
                            ldaEmailContacts.Fill(ldtEmailContacts)

                            For Each ldrEmailContacts In ldtEmailContacts.Rows
                                If strEmailListData = "" Then
                                    strEmailListData = ldrEmailContacts("ContEmail").ToString
                                Else
                                    strEmailListData = strEmailListData & ";" & ldrEmailContacts("ContEmail").ToString
                                End If
                            Next ldrEmailContacts

                            strReturn = Replace(strReturn, "[" & ldrEmailLists("ListName").ToString & "]", strEmailListData)
                        End If
                    Else
                        If My.Computer.FileSystem.FileExists(strEmailListFile) Then
                            strReturn = strReturn.Replace("[" & ldrEmailLists("ListName").ToString & "]", FileToString(strEmailListFile))
                        End If
                    End If
                Next
            End If
            Return strReturn
        Catch ex As Exception
            Dim ome As New clsException(ex, True, True, ToString)
            Return strEmails
        End Try
    End Function

    Public Function FileToString(ByVal strFileName As String) As String
        Try
            Dim strReturn As String = ""

            Dim mytext As New IO.StreamReader(strFileName)
            ' Peek returns -1 once the end of the stream is reached.
            Do While mytext.Peek <> -1
                If strReturn = "" Then
                    strReturn = mytext.ReadLine().Trim()
                Else
                    strReturn &= ";" & mytext.ReadLine().Trim()
                End If
            Loop
            mytext.Close()

            Return strReturn
        Catch ex As Exception
            'Nothing to display here. This error is usually from file conflicts.
            Return ""
        End Try
    End Function

End Class
