Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Data.SqlServerCe
Imports System.Windows.Forms
Imports BradaTo
Imports Xunit

''' <summary>
''' Delivery of reports: SMTP mail through clsSendMail, ftp:// targets through clsFTPUpload and
''' http:// targets through the upload, each on its own stand-in server (stubs/servers) started here
''' on a free port of 127.0.0.1; the Bcc of the mail form; the notepad stand-in of stubs/bin.
''' </summary>
Public Class DeliveryTests
    Implements IDisposable

#Region "Helpers"
    ''' <summary>
    ''' Every server process a test starts, so Dispose can end them all.
    ''' </summary>
    Private ReadOnly mServers As New List(Of Process)
    ''' <summary>The registry settings the mail forms save on closing, with their values before the test.</summary>
    Private ReadOnly mSettings As New SavedSettings

    ''' <summary>
    ''' Each key is handed to mSettings before the test runs, so the values the mail forms write on
    ''' closing can be put back in Dispose.
    ''' </summary>
    Public Sub New()
        For Each strKey In {"frmEmailMessage_MailType", "frmEmailMessage_Last_To", "frmEmailMessage_Last_Cc", "frmEmailMessage_Last_Subject", "frmEmailAddress_ContactList"}
            mSettings.Keep("Settings", strKey)
        Next
    End Sub

    ''' <summary>
    ''' xUnit calls this after each test. Kill can race with a server that exits by itself, so
    ''' errors are ignored, and each kill waits at most 5 s. Forms are closed from a copied list
    ''' because closing changes OpenForms. Settings are disposed last, after the forms have saved
    ''' theirs on closing.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p In mServers
            Try
                If Not p.HasExited Then p.Kill()
                p.WaitForExit(5000)
            Catch
            End Try
        Next
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            f.Close()
        Next
        mSettings.Dispose()
    End Sub

    ''' <summary>Starts a stand-in server of stubs/servers and waits (at most 20 s) until it takes connections.</summary>
    Private Function StartServer(ByVal intPort As Integer, ByVal strScript As String, ByVal strArgs As String) As Integer
        ' A .py script runs under python3 and anything else under sh. Both output streams are
        ' redirected and read asynchronously, which keeps a full pipe from blocking the server. A
        ' successful connect returns the port. Each refused connect retries after 100 ms until the
        ' server has exited or 20 s pass, and then Assert.Fail throws, ending the loop.
        Dim strPath As String = Path.Combine(TestEnv.RepoRoot, "stubs", "servers", strScript)
        Dim psi As New ProcessStartInfo(If(strScript.EndsWith(".py"), "/usr/bin/python3", "/bin/sh"), """" & strPath & """ " & strArgs) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Dim p As Process = Process.Start(psi)
        mServers.Add(p)
        p.BeginOutputReadLine()
        p.BeginErrorReadLine()
        Dim dtEnd As Date = Now.AddSeconds(20)
        Do
            Try
                Using c As New TcpClient("127.0.0.1", intPort)
                    Return intPort
                End Using
            Catch ex As SocketException
                If p.HasExited OrElse Now > dtEnd Then Assert.Fail(strScript & " did not start")
                Threading.Thread.Sleep(100)
            End Try
        Loop
    End Function

    Private Function StartSmtp(ByVal strDir As String, Optional ByVal boolReject As Boolean = False) As Integer
        Dim intPort As Integer = FreePort()
        ' --reject makes the server refuse mail, which the result-code test uses.
        Return StartServer(intPort, "smtp_server.py", "--port " & intPort & " --dir """ & strDir & """" & If(boolReject, " --reject", ""))
    End Function

    Private Function StartFtp(ByVal strDir As String) As Integer
        Dim intPort As Integer = FreePort()
        Return StartServer(intPort, "ftp_server.sh", intPort & " """ & strDir & """ reports s3cret")
    End Function

    Private Function StartHttp(ByVal strDir As String) As Integer
        Dim intPort As Integer = FreePort()
        Return StartServer(intPort, "http_upload_server.py", "--port " & intPort & " --dir """ & strDir & """")
    End Function

    ''' <summary>The messages the SMTP stand-in kept, waiting (at most 15 s) for the expected number.</summary>
    Private Shared Function Mails(ByVal strDir As String, Optional ByVal intCount As Integer = 1) As String()
        ' Waits until at least intCount .eml files exist or 15 s pass. DoEvents keeps the form
        ' tests' message loop running while it waits. With intCount 0 the loop ends at once, so
        ' the result shows what is already there. Sorting by file name keeps the order stable.
        Dim dtEnd As Date = Now.AddSeconds(15)
        Do While Directory.GetFiles(strDir, "*.eml").Length < intCount AndAlso Now < dtEnd
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
        Return Directory.GetFiles(strDir, "*.eml").OrderBy(Function(f) f).Select(Function(f) File.ReadAllText(f)).ToArray
    End Function

    ''' <summary>The envelope recipients the SMTP stand-in recorded for a message.</summary>
    Private Shared Function Recipients(ByVal strMail As String) As String()
        ' Each "X-Envelope-To: " line is 15 characters before the address, and sorting makes the
        ' order of the envelope irrelevant.
        Return strMail.Split({vbCrLf}, StringSplitOptions.None).Where(Function(l) l.StartsWith("X-Envelope-To: ")).Select(Function(l) l.Substring(15)).OrderBy(Function(r) r).ToArray
    End Function

    ''' <summary>A fresh data folder with the mail account of a user, as frmEmailAccounts stores it.</summary>
    Private Shared Function NewFolder(ByVal strUser As String, ByVal intSmtpPort As Integer) As String
        Dim strData As String = TestEnv.NewDataFolder()
        File.Copy(TestEnv.Sample("Sample_Parameters.rpt"), Path.Combine(strData, "Sample_Parameters.rpt"))
        Exec("INSERT INTO tblEmailSettings (WinUser,FromName,FromEmail,ServerName,ServerPort,ServerTimeOut) VALUES (@p0,'Report Desk','desk@example.com','127.0.0.1',@p1,10)", strUser, intSmtpPort)
        Return strData
    End Function

    ''' <summary>Runs a command string as BradaTo.exe does with its argument, messages off.</summary>
    Private Shared Sub Run(ByVal strCommand As String)
        Dim cmd As New clsCommandLine
        cmd.CommandString = strCommand
        cmd.RunCommands()
    End Sub

    Private Shared Function LogCodes() As String
        ' Joins the ResultCode of every log row in ID order, so "0,0" means exactly two runs, both
        ' with code 0.
        Return String.Join(",", TestEnv.Query("SELECT ResultCode FROM tblReportLog ORDER BY ID").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString))
    End Function

    ''' <summary>
    ''' Values for the sample report's three parameters; Period is a range given as two bracketed
    ''' bounds.
    ''' </summary>
    Private Const Params As String = ",P[Customer]=ACME,P[MinAmount]=1,P[Period]=[2024-01-01][2024-12-31]"
#End Region

#Region "SMTP through clsSendMail"
    <Fact>
    Public Sub SmtpSendsTheAttachmentToToCcAndBccWithListsExpanded()
        Dim strMail As String = Path.Combine(Path.GetTempPath(), "i6mail_" & Guid.NewGuid.ToString("N"))
        Dim strData As String = NewFolder("ALICE", StartSmtp(strMail))
        ' The first list in a fresh database gets ID 1, which the contact rows name, so [Team] in
        ' MailTo expands to t1 and t2.
        Exec("INSERT INTO tblEmailListMain (ListName) VALUES ('Team')")
        Exec("INSERT INTO tblEmailListContacts (ID,ContEmail) VALUES (1,'t1@example.com')")
        Exec("INSERT INTO tblEmailListContacts (ID,ContEmail) VALUES (1,'t2@example.com')")
        Dim strFile As String = Path.Combine(strData, "sales.csv")
        File.WriteAllText(strFile, "Customer,Amount" & vbCrLf & "ACME,42" & vbCrLf)

        Dim mail As New BradaTo_Common.clsSendMail
        With mail
            .EmailUser = "ALICE"
            .MailType = "SMTP"
            .MailTo = "boss@example.com;[Team]"
            .MailCc = "cc@example.com"
            .MailBcc = "hidden@example.com"
            .MailSubject = "Sales"
            .MailBody = "See attached."
            .AddAttachment = strFile
            .ShowErrorMessages = False
            .SendMail()
        End With
        Assert.Equal(0, mail.Result)

        Dim strMsg As String = Mails(strMail).Single
        ' The envelope holds all five addresses, Bcc included.
        Assert.Equal({"boss@example.com", "cc@example.com", "hidden@example.com", "t1@example.com", "t2@example.com"}, Recipients(strMsg))
        Assert.Contains("X-Envelope-From: desk@example.com", strMsg)
        Assert.Contains("To: boss@example.com, t1@example.com, t2@example.com", strMsg)
        Assert.Contains("Cc: cc@example.com", strMsg)
        ' Outside the X-Envelope lines, the Bcc address must appear nowhere in the message.
        Assert.DoesNotContain("hidden@example.com", String.Join(vbCrLf, strMsg.Split({vbCrLf}, StringSplitOptions.None).Where(Function(l) Not l.StartsWith("X-Envelope-"))))
        Assert.Contains("Subject: Sales", strMsg)
        Assert.Contains("filename=sales.csv", strMsg)
        ' The 26-byte file encodes to 36 Base64 characters, short enough to sit on one line of the
        ' message.
        Assert.Contains(Convert.ToBase64String(File.ReadAllBytes(strFile)), strMsg)
    End Sub

    <Fact>
    Public Sub SmtpEmbedsHtmlWithItsImagesInline()
        Dim strMail As String = Path.Combine(Path.GetTempPath(), "i6mail_" & Guid.NewGuid.ToString("N"))
        Dim strData As String = NewFolder("ALICE", StartSmtp(strMail))
        Dim strImage As String = Path.Combine(strData, "sales_1.png")
        File.WriteAllBytes(strImage, {137, 80, 78, 71, 1, 2, 3})
        Dim mail As New BradaTo_Common.clsSendMail
        With mail
            .EmailUser = "ALICE"
            .MailType = "SMTP"
            .MailTo = "boss@example.com"
            .MailSubject = "Sales"
            .MailBody = ""
            ' The plain body is empty, and the image is tied to the HTML by the cid: name that
            ' matches its file name.
            .MailBodyHTML = "<html><body><p>Sales</p><img src=""cid:sales_1.png""></body></html>"
            .AddAttachmentCID = strImage
            .SendMail()
        End With
        Assert.Equal(0, mail.Result)
        Dim strMsg As String = Mails(strMail).Single
        Assert.Contains("text/html", strMsg)
        Assert.Contains("cid:sales_1.png", strMsg)
        ' Header case may vary, so the Content-ID check ignores case.
        Assert.Contains("Content-ID: <sales_1.png>", strMsg, StringComparison.OrdinalIgnoreCase)
        Assert.Contains(Convert.ToBase64String(File.ReadAllBytes(strImage)), strMsg)
    End Sub

    <Fact>
    Public Sub SmtpReportsMissingSettingsAsOneAndARefusingServerAsTwo()
        Dim strMail As String = Path.Combine(Path.GetTempPath(), "i6mail_" & Guid.NewGuid.ToString("N"))
        Dim intPort As Integer = StartSmtp(strMail, boolReject:=True)
        NewFolder("ALICE", intPort)

        Dim mail As New BradaTo_Common.clsSendMail
        With mail
            ' NOBODY has no account row, so SendMail gives 1 before reaching any server.
            .EmailUser = "NOBODY"
            .MailType = "SMTP"
            .MailTo = "boss@example.com"
            .MailSubject = "Sales"
            .MailBody = "x"
            .SendMail()
        End With
        Assert.Equal(1, mail.Result)

        mail = New BradaTo_Common.clsSendMail
        With mail
            .EmailUser = "ALICE"
            .MailType = "SMTP"
            .MailTo = "boss@example.com"
            .MailSubject = "Sales"
            .MailBody = "x"
            .SendMail()
        End With
        ' ALICE's account reaches the rejecting server, which gives 2. Mails with a count of 0
        ' checks at once that nothing was kept.
        Assert.Equal(2, mail.Result)
        Assert.Empty(Mails(strMail, 0))
    End Sub
#End Region

#Region "FTP through clsFTPUpload"
    <Fact>
    Public Sub FtpUploadsTheFileWithTheUserOfTheTarget()
        Dim strFtp As String = Path.Combine(Path.GetTempPath(), "i6ftp_" & Guid.NewGuid.ToString("N"))
        Dim intPort As Integer = StartFtp(strFtp)
        Dim strData As String = TestEnv.NewDataFolder()
        Dim strFile As String = Path.Combine(strData, "sales.csv")
        File.WriteAllText(strFile, "Customer,Amount" & vbCrLf & "ACME,42" & vbCrLf)
        Dim ftp As New BradaTo_Common.clsFTPUpload

        ' The target carries user, password and timeout after semicolons. GetFileName must drop
        ' both the host part and these options.
        Assert.True(ftp.UploadFTPFile("ftp://127.0.0.1:" & intPort & "/sales.csv;un=reports;pw=s3cret;tm=20", strFile))
        Assert.Equal(File.ReadAllText(strFile), File.ReadAllText(Path.Combine(strFtp, "sales.csv")))
        Assert.Equal("sales.csv", ftp.GetFileName("ftp://127.0.0.1:" & intPort & "/sales.csv;un=reports;pw=s3cret"))

        ' A wrong password gives False, and no file appears on the server.
        Assert.False(ftp.UploadFTPFile("ftp://127.0.0.1:" & intPort & "/other.csv;un=reports;pw=wrong;tm=20", strFile))
        Assert.False(File.Exists(Path.Combine(strFtp, "other.csv")))
    End Sub
#End Region

#Region "Command-line and scheduled runs through clsReport"
    <Fact>
    Public Sub CommandLineExportIsMailedBySmtpToToCcAndBcc()
        Dim strMail As String = Path.Combine(Path.GetTempPath(), "i6mail_" & Guid.NewGuid.ToString("N"))
        ' The account row is made for clsMiscFunctions.CurrentUser, the user whose settings this
        ' command-line run uses.
        Dim strData As String = NewFolder(New BradaTo_Common.clsMiscFunctions().CurrentUser, StartSmtp(strMail))
        Run("CMD R=" & strData & "/Sample_Parameters.rpt,M=E,E=1,F=" & strData & "/mailed.csv,S=1,T=SMTP,TO=boss@example.com,CC=cc@example.com,BCC=hidden@example.com,SUB=Sales Q1,MSG=Attached" & Params)
        Dim strMsg As String = Mails(strMail).Single
        Assert.Equal({"boss@example.com", "cc@example.com", "hidden@example.com"}, Recipients(strMsg))
        Assert.Contains("Subject: Sales Q1", strMsg)
        Assert.Contains("filename=mailed.csv", strMsg)
        ' The exported file can be longer than one encoded line, so line breaks are removed and
        ' only the first 60 Base64 characters are compared.
        Assert.Contains(Convert.ToBase64String(File.ReadAllBytes(Path.Combine(strData, "mailed.csv"))).Substring(0, 60), strMsg.Replace(vbCrLf, ""))
        Assert.Equal("0", LogCodes())
    End Sub

    <Fact>
    Public Sub CommandLineHtmlExportIsMailedInTheBodyWithHE()
        Dim strMail As String = Path.Combine(Path.GetTempPath(), "i6mail_" & Guid.NewGuid.ToString("N"))
        Dim strData As String = NewFolder(New BradaTo_Common.clsMiscFunctions().CurrentUser, StartSmtp(strMail))
        ' With HE=1 the HTML export becomes the message body, showing the parameter text and no
        ' attachment.
        Run("CMD R=" & strData & "/Sample_Parameters.rpt,M=E,E=3,F=" & strData & "/page.htm,S=1,T=SMTP,HE=1,TO=boss@example.com,SUB=Html,MSG=x" & Params)
        Dim strMsg As String = Mails(strMail).Single
        Assert.Contains("Content-Type: text/html", strMsg)
        Assert.Contains("Customer: ACME", strMsg)
        Assert.DoesNotContain("filename=", strMsg)
    End Sub

    <Fact>
    Public Sub CommandLineExportGoesToFtpAndHttpTargets()
        Dim strFtp As String = Path.Combine(Path.GetTempPath(), "i6ftp_" & Guid.NewGuid.ToString("N"))
        Dim strHttp As String = Path.Combine(Path.GetTempPath(), "i6http_" & Guid.NewGuid.ToString("N"))
        Dim intFtp As Integer = StartFtp(strFtp)
        Dim intHttp As Integer = StartHttp(strHttp)
        TestEnv.NewDataFolder()
        Dim strReport As String = TestEnv.Sample("Sample_Parameters.rpt")

        Run("CMD R=" & strReport & ",M=E,E=1,F=ftp://127.0.0.1:" & intFtp & "/sales.csv;un=reports;pw=s3cret;tm=20" & Params)
        Assert.Contains("""Parameter"",""Customer"",""ACME""", File.ReadAllText(Path.Combine(strFtp, "sales.csv")))

        Run("CMD R=" & strReport & ",M=E,E=1,F=http://127.0.0.1:" & intHttp & "/upload/sales.csv" & Params)
        ' The HTTP server stores the upload under its folder at the URL path.
        Assert.Contains("""Parameter"",""Customer"",""ACME""", File.ReadAllText(Path.Combine(strHttp, "upload", "sales.csv")))
        Assert.Equal("0,0", LogCodes())
    End Sub

    <Fact>
    Public Sub ScheduleMailsBySmtpAndUploadsToFtp()
        Dim strMail As String = Path.Combine(Path.GetTempPath(), "i6mail_" & Guid.NewGuid.ToString("N"))
        Dim strFtp As String = Path.Combine(Path.GetTempPath(), "i6ftp_" & Guid.NewGuid.ToString("N"))
        Dim intFtp As Integer = StartFtp(strFtp)
        Dim strData As String = NewFolder("OWNER", StartSmtp(strMail))
        ' UserName OWNER matches the account made by NewFolder. Email_File 1 attaches the export,
        ' and the FTP URL is the export target.
        Exec("INSERT INTO tblSchedule (SchedName,SchedTypeID,ReportFile,ExportFile,ExportFormatID,OverwriteFile,Email_File,Email_To,Email_Bcc,Email_Subject,Email_Text,Email_Type,UserName) " &
             "VALUES ('Nightly',2,@p0,@p1,1,1,1,'boss@example.com','hidden@example.com','Nightly','Attached','SMTP','OWNER')",
             strData & "/Sample_Parameters.rpt", "ftp://127.0.0.1:" & intFtp & "/nightly.csv;un=reports;pw=s3cret;tm=20")
        For Each kv As String() In {New String() {"Customer", "Globex"}, New String() {"MinAmount", "1"}, New String() {"Period", "[2024-01-01][2024-03-31]"}}
            ' The parameters belong to SchedID 1, the only schedule in the fresh database, and
            ' give Globex rather than the ACME of Params.
            Exec("INSERT INTO tblReportParameters (SchedID,ParamNum,ParamVal) VALUES (1,@p0,@p1)", kv(0), kv(1))
        Next

        Run("CMD M=S,SN=Nightly")
        Assert.Contains("""Parameter"",""Customer"",""Globex""", File.ReadAllText(Path.Combine(strFtp, "nightly.csv")))
        Dim strMsg As String = Mails(strMail).Single
        Assert.Equal({"boss@example.com", "hidden@example.com"}, Recipients(strMsg))
        Assert.Contains("filename=", strMsg)
        ' A successful run records "Success" as the schedule's last result.
        Assert.Equal("Success", TestEnv.Query("SELECT LastResult FROM tblSchedule").Rows(0)(0).ToString)

        ' An export deleted after mailing is uploaded first.
        File.Delete(Path.Combine(strFtp, "nightly.csv"))
        Exec("UPDATE tblSchedule SET ExportFileDelete=1")
        Run("CMD M=S,SN=Nightly")
        Assert.Contains("""Parameter"",""Customer"",""Globex""", File.ReadAllText(Path.Combine(strFtp, "nightly.csv")))
        ' No copy named nightly.csv may be left in the system temp folder.
        Assert.False(File.Exists(Path.Combine(Path.GetTempPath(), "nightly.csv")))
    End Sub
#End Region


#Region "The mail form"
    <Fact>
    Public Sub MailFormSendsTheBccPickedInTheAddressBook()
        Dim strMail As String = Path.Combine(Path.GetTempPath(), "i6mail_" & Guid.NewGuid.ToString("N"))
        Dim strData As String = NewFolder(New BradaTo_Common.clsMiscFunctions().CurrentUser, StartSmtp(strMail))
        Exec("INSERT INTO tblMyContacts (Name,Email) VALUES ('Hidden Reader','hidden@example.com')")
        Dim strFile As String = Path.Combine(strData, "sales.csv")
        File.WriteAllText(strFile, "Customer,Amount" & vbCrLf)

        ' The form is the project's default instance. The attachment is set before Show, and the
        ' mail type is chosen as a user would.
        Dim frm As frmEmailMessage = BradaTo.My.MyProject.Forms.frmEmailMessage
        frm.strFileAttachment = strFile
        frm.Show()
        frm.cboMailType.Text = "SMTP"
        Assert.Equal("SMTP", frm.cboMailType.Text)

        ' The address book opens as a dialog; a timer picks the contact into Bcc and clicks OK.
        Dim picked As Boolean = False
        ' cmdTo opens the address book modally, so PerformClick blocks. A Windows Forms timer
        ' still ticks on the UI thread inside the modal loop, and its handler acts on the dialog.
        ' picked stops a second tick from acting again, and Visible waits until the dialog is
        ' shown.
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 Dim pick As frmEmailAddress = Application.OpenForms.OfType(Of frmEmailAddress).FirstOrDefault
                                 If pick Is Nothing OrElse Not pick.Visible OrElse picked Then Return
                                 picked = True
                                 pick.grdContacts.Rows(0).Selected = True
                                 pick.cmdBcc.PerformClick()
                                 pick.cmdOK.PerformClick()
                             End Sub
        tmr.Start()
        Try
            frm.cmdTo.PerformClick()
        Finally
            ' The timer is stopped even if the click throws, so it cannot act on a later test's
            ' dialog.
            tmr.Stop()
        End Try
        Assert.True(picked, "the address book did not open")

        frm.txtTo.Text = "boss@example.com"
        frm.txtSubject.Text = "Sales"
        frm.txtBody.Text = "Attached."
        frm.cmdSend.PerformClick()

        Dim strMsg As String = Mails(strMail).Single
        ' The envelope holds To and the Bcc picked in the dialog, and nothing else.
        Assert.Equal({"boss@example.com", "hidden@example.com"}, Recipients(strMsg))
        Assert.Contains("filename=sales.csv", strMsg)
    End Sub
#End Region

#Region "The desktop programs' stand-ins"
    <Fact>
    Public Sub ServiceLogMenuOpensTheLogInTheNotepadStandIn()
        Dim strData As String = TestEnv.NewDataFolder()
        Dim strOpened As String = Path.Combine(strData, "opened.log")
        ' <DATA> in the log path must be replaced by the data folder, as the expected record
        ' shows.
        File.WriteAllText(Path.Combine(strData, "Settings.ini"), "[Service]" & vbCrLf & "LogFile=<DATA>/Service.log" & vbCrLf)
        Dim strPath As String = Environment.GetEnvironmentVariable("PATH")
        ' stubs/bin comes first on PATH, so notepad.exe resolves there, and BRADATO_OPEN_LOG names
        ' the file it records its command line in.
        Environment.SetEnvironmentVariable("PATH", Path.Combine(TestEnv.RepoRoot, "stubs", "bin") & ":" & strPath)
        Environment.SetEnvironmentVariable("BRADATO_OPEN_LOG", strOpened)
        Try
            Dim frm As New frmMain
            frm.mnuSched_ServiceLog_ViewLog_Click(frm, EventArgs.Empty)
            Dim dtEnd As Date = Now.AddSeconds(10)
            ' The notepad program runs as its own process, so the record is polled for up to 10 s.
            Do Until File.Exists(strOpened) OrElse Now > dtEnd
                Threading.Thread.Sleep(50)
            Loop
            frm.Dispose()
            ' The record holds the program name and the log path separated by a tab.
            Assert.Equal("notepad.exe" & vbTab & strData & "/Service.log", File.ReadAllText(strOpened).TrimEnd())
        Finally
            ' PATH and the variable are restored even on failure, so later tests see the usual
            ' environment.
            Environment.SetEnvironmentVariable("PATH", strPath)
            Environment.SetEnvironmentVariable("BRADATO_OPEN_LOG", Nothing)
        End Try
    End Sub
#End Region

End Class
