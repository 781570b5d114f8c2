Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Brilavel.SmartSite.LibMail

''' <summary>The mail server host: Debian's aiosmtpd on a free port of 127.0.0.1, writing what it receives to a Maildir.</summary>
Friend Class SmtpTestServer
    Implements IDisposable

    ''' <summary>
    ''' Binding to port 0 lets the system pick a free port; the listener is stopped at once so the
    ''' server can take it.
    ''' </summary>
    Public ReadOnly Port As Integer
    ''' <summary>
    ''' A new Maildir per server keeps mails from other tests out of Mails().
    ''' </summary>
    Public ReadOnly MailDir As String = Path.Combine(Path.GetTempPath(), "libs_mail_" & Guid.NewGuid().ToString("N"))
    Private Server As Process

    Public Sub New()
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Port = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        ' Starts python3's aiosmtpd module listening on the chosen port with its Mailbox handler,
        ' which stores each received message in MailDir.
        Server = Process.Start(New ProcessStartInfo("/usr/bin/python3", _
            String.Format("-m aiosmtpd -n -l 127.0.0.1:{0} -c aiosmtpd.handlers.Mailbox {1}", Port, MailDir)) With {.UseShellExecute = False})
        ' Polls up to 100 times at 100 ms, about ten seconds, until a TCP connect succeeds; if
        ' none does, the constructor returns anyway.
        For i As Integer = 1 To 100
            Try
                Using c As New TcpClient("127.0.0.1", Port)
                End Using
                Exit For
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' A Maildir keeps newly delivered messages in its "new" subfolder; before the first delivery
    ''' that folder may not exist, which yields an empty array.
    ''' </summary>
    Public Function Mails() As String()
        Dim d As String = Path.Combine(MailDir, "new")
        If Not Directory.Exists(d) Then Return New String() {}
        Return Array.ConvertAll(Directory.GetFiles(d), Function(f) File.ReadAllText(f))
    End Function

    ''' <summary>
    ''' Waiting for the exit ensures the port is free before the next test starts a server.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Kill()
        Server.WaitForExit()
    End Sub
End Class

<Collection("WinForms")>
Public Class MailTests

    ''' <summary>
    ''' A minimal event object: the manager stores the ID it assigns through SetAndSaveObjectID,
    ''' TextFile selects the text-file kind, and IsRunning is always True.
    ''' </summary>
    Private Class EventObject
        Implements IEventObject
        Public ID As Long
        Public TextFile As Boolean
        Public ReadOnly Property ObjectID As Long Implements IEventObject.ObjectID
            Get
                Return ID
            End Get
        End Property
        Public Sub SetAndSaveObjectID(ByVal id As Long) Implements IEventObject.SetAndSaveObjectID
            Me.ID = id
        End Sub
        Public ReadOnly Property IsTextFileSendObject As Boolean Implements IEventObject.IsTextFileSendObject
            Get
                Return TextFile
            End Get
        End Property
        Public ReadOnly Property IsRunning As Boolean Implements IEventObject.IsRunning
            Get
                Return True
            End Get
        End Property
    End Class

    ''' <summary>"Write in the body" puts a made text file into the mail; an object that makes no text files attaches it all the same.</summary>
    <Fact>
    Public Sub TextFilesGoIntoTheBodyOnlyForATextFileObject()
        Hrp2Record.UseSettingFolder()
        Dim csv As String = Path.Combine(Hrp2Record.NewFolder(), "R20240101.csv")
        File.WriteAllText(csv, "01:00:00,101,0.5")
        Using smtp As New SmtpTestServer()
            Dim common As New ClassMailSettingCommon With {.SmtpServer = "127.0.0.1", .SmtpPortNo = smtp.Port, .MailMsgFrom = "logger@example.com"}
            ' The body is stored Base64-encoded; with DataAppendFile False the text object's file
            ' is expected in the mail body.
            Dim individual As New ClassMailSettingIndividual With {.MailSend = True, .MailSubject = "daily", .DataAppendFile = False, _
                                                                   .txtbody = Brilavel.SmartSite.Lib.ModuleString.ToBase64("report")}
            individual.MailMsgToList.Add("site@example.com")
            Dim text As New EventObject With {.TextFile = True}
            Dim other As New EventObject
            Dim manager As New ClassMailManager
            ' Saving gives each object its own ID, which the later sends use to find its settings.
            Assert.True(manager.SaveSetting(text, common, individual))
            Assert.True(manager.SaveSetting(other, common, individual))
            Assert.NotEqual(text.ID, other.ID)

            ' A new manager reads the saved settings.
            Assert.True(New ClassMailManager().Send(text, New List(Of String) From {csv}))
            Assert.True(New ClassMailManager().Send(other, New List(Of String) From {csv}))

            Dim mails As String() = smtp.Mails()
            Assert.Equal(2, mails.Length)
            ' The mail without a "filename=" part is the text object's, so it carries both the csv
            ' line and the body text.
            Dim inBody As String = Array.Find(mails, Function(m) Not m.Contains("filename="))
            Assert.Contains("01:00:00,101,0.5", inBody)
            Assert.Contains("report", inBody)
            Assert.Contains("R20240101.csv", Array.Find(mails, Function(m) m.Contains("filename=")))
        End Using
    End Sub

    ''' <summary>An attached file is free again once the mail is sent, so that the next timed report can rewrite it.</summary>
    <Fact>
    Public Sub AnAttachedFileIsReleasedWhenTheMailIsSent()
        Dim Book As String = Path.Combine(Hrp2Record.NewFolder(), "autoY2024M01.xlsx")
        File.WriteAllText(Book, "book")
        Using smtp As New SmtpTestServer()
            Dim common As New ClassMailSettingCommon With {.SmtpServer = "127.0.0.1", .SmtpPortNo = smtp.Port, .MailMsgFrom = "logger@example.com"}
            Dim send As New ClassMailSend(common, New ClassMailSettingIndividual With {.DataAppendFile = True})
            Assert.True(send.SendMail(New List(Of String) From {"site@example.com"}, "auto", "report", New List(Of String) From {Book}))
            ' Opening with FileShare.None throws an IOException while any handle on the file
            ' remains, so success shows the send released the attachment.
            File.Open(Book, FileMode.Open, FileAccess.ReadWrite, FileShare.None).Dispose()
        End Using
    End Sub

    ''' <summary>A send that no server answers reports failure and tells why.</summary>
    <Fact>
    Public Sub SendToNoServerFailsWithTheReason()
        ' The port is found free and then released, so nothing listens on it and the connection is
        ' refused.
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Dim common As New ClassMailSettingCommon With {.SmtpServer = "127.0.0.1", .SmtpPortNo = port, .MailMsgFrom = "logger@example.com"}
        Dim send As New ClassMailSend(common, New ClassMailSettingIndividual)
        Assert.False(send.SendMail(New List(Of String) From {"site@example.com"}, "test", "body"))
        ' After the failed send the error message must be non-empty, giving the reason.
        Assert.NotEqual("", send.SSUMailGetErrMessage)
    End Sub

End Class
