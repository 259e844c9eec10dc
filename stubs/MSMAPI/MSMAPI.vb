' Stand-in for the Windows MAPI mail client controls (MAPISession, MAPIMessages); there is no
' MAPI client here. Send writes the message it would hand to the mail client as a text file
' into the folder named by the environment variable BRADATO_MAPI_DIR (default: <temp>\MAPI).
Namespace MSMAPI

    Public Class MAPISession
        Public Property SessionID As Integer

        ''' <summary>
        ''' SignOn only sets SessionID to 1 and shows no logon. The real MAPISession takes the
        ''' session handle from the MAPI subsystem.
        ''' </summary>
        Public Sub SignOn()
            SessionID = 1
        End Sub

        Public Sub SignOff()
            SessionID = 0
        End Sub
    End Class

    Public Class MAPIMessages
        Private ReadOnly mRecips As New SortedDictionary(Of Integer, String())
        Private ReadOnly mFiles As New SortedDictionary(Of Integer, String)

        Public Property SessionID As Integer
        Public Property MsgIndex As Integer
        Public Property RecipIndex As Integer
        Public Property AttachmentIndex As Integer
        Public Property AttachmentPosition As Integer
        Public Property MsgSubject As String = ""
        Public Property MsgNoteText As String = ""

        Public Property RecipType As Integer
            Get
                Return CInt(Recip(0))
            End Get
            Set(ByVal value As Integer)
                Recip(0) = value.ToString
            End Set
        End Property

        Public Property RecipDisplayName As String
            Get
                Return Recip(1)
            End Get
            Set(ByVal value As String)
                Recip(1) = value
            End Set
        End Property

        Public Property AttachmentPathName As String
            Get
                Return If(mFiles.ContainsKey(AttachmentIndex), mFiles(AttachmentIndex), "")
            End Get
            Set(ByVal value As String)
                mFiles(AttachmentIndex) = value
            End Set
        End Property

        Private ReadOnly Property Recip As String()
            Get
                If Not mRecips.ContainsKey(RecipIndex) Then mRecips(RecipIndex) = New String() {"1", ""}
                Return mRecips(RecipIndex)
            End Get
        End Property

        Public Sub Compose()
            mRecips.Clear()
            mFiles.Clear()
            MsgSubject = ""
            MsgNoteText = ""
        End Sub

        ''' <summary>
        ''' vDialog is only written as a "Dialog:" line. No compose dialog is shown, unlike the real
        ''' control when it is True.
        ''' </summary>
        Public Sub Send(Optional ByVal vDialog As Boolean = False)
            If SessionID = 0 Then Throw New InvalidOperationException("MAPI session is not signed on.")
            Dim strDir As String = Environment.GetEnvironmentVariable("BRADATO_MAPI_DIR")
            If String.IsNullOrEmpty(strDir) Then strDir = IO.Path.Combine(IO.Path.GetTempPath(), "MAPI")
            IO.Directory.CreateDirectory(strDir)
            Dim sb As New Text.StringBuilder
            Dim strKinds() As String = {"", "To", "Cc", "Bcc"}
            For Each r In mRecips.Values
                sb.AppendLine(strKinds(CInt(r(0))) & ": " & r(1))
            Next
            sb.AppendLine("Subject: " & MsgSubject)
            For Each f In mFiles.Values
                sb.AppendLine("Attachment: " & f)
            Next
            sb.AppendLine("Dialog: " & vDialog.ToString)
            sb.AppendLine()
            sb.AppendLine(MsgNoteText)
            IO.File.WriteAllText(IO.Path.Combine(strDir, "mapi_" & DateTime.Now.ToString("yyyyMMdd_HHmmss_fffffff") & ".txt"), sb.ToString)
        End Sub
    End Class

End Namespace
