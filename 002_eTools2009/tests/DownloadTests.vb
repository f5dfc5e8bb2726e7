Imports System.Collections.Generic
Imports System.Linq
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Security.Cryptography
Imports System.Text
Imports System.Threading
Imports ObsaNia.POP3

''' <summary>
''' gp_DownLoadMail, started as the menu starts it (ReceiveData("Download")), against a mailbox
''' that the test serves on 127.0.0.1 with the settings that frmEmailSettings stores.
''' </summary>
Public Class DownloadTests
    Implements IDisposable

    ''' <summary>
    ''' Timestamp that the fake server puts in its greeting. The client's APOP digest must be the
    ''' lowercase MD5 hex of this string followed by the password. The server checks that digest,
    ''' and the first test asserts it.
    ''' </summary>
    Private Const Stamp As String = "<1896.697170952@127.0.0.1>"
    ''' <summary>
    ''' A new download folder for each test instance, so attachments saved by one test never appear
    ''' in another. Dispose deletes it with everything in it.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "etools-dl-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The record of already-read message IDs lives beside the program. The constructor and Dispose
    ''' delete it, so each test starts with no history unless it writes one itself.
    ''' </summary>
    Private ReadOnly readMailsFile As String = Path.Combine(Application.StartupPath, "ReadMails.xml")
    ''' <summary>
    ''' Port 0 lets the system pick a free loopback port. The constructor reads the chosen port back
    ''' after Start and stores it as the POP port setting.
    ''' </summary>
    Private ReadOnly listener As New TcpListener(IPAddress.Loopback, 0)
    ''' <summary>
    ''' Every command line the client sent, in order. The server thread fills it, and the tests
    ''' inspect it after the download returns.
    ''' </summary>
    Private ReadOnly commands As New List(Of String)
    ''' <summary>
    ''' Entries are {section, key, former value or Nothing}, inserted at the front so Dispose
    ''' restores the newest first. When a key is set twice (FOLDER_LOC in the second test), the
    ''' value from before the test is written last and wins.
    ''' </summary>
    Private ReadOnly saved As New List(Of String())
    Private mails() As String

    Public Sub New()
        OpenCurrent("INSERT INTO Company (CoName) VALUES ('Test Co');")
        Directory.CreateDirectory(folder)
        If File.Exists(readMailsFile) Then File.Delete(readMailsFile)
        listener.Start()
        Setting("frmEmailSettings", "POPServer", "127.0.0.1")
        ' Valid only after listener.Start(), because the endpoint reports the real port only once
        ' the socket is bound.
        Setting("frmEmailSettings", "txtPOPPort", CStr(CType(listener.LocalEndpoint, IPEndPoint).Port))
        Setting("frmEmailSettings", "POPUserName", "jo")
        ' Stored encrypted, as the program stores it, so the download has to decrypt it before it
        ' can build the APOP digest.
        Setting("frmEmailSettings", "POPUserPassword", DoEncrypt("secret"))
        Setting("frmEmailSettings", "UsePOPSSL", False)
        Setting("frmeToolsReceive", "Chkfollocation", True)
        Setting("GENERAL", "FOLDER_LOC", folder)
        Setting("frmeToolsReceive", "ChkDelete1", True)
        Setting("frmeToolsReceive", "ChkDelete2", False)
        frmNavigator.DefInstance.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Puts the library's static licence fields back to off. Tests share module state, so this
        ' keeps the next test from starting licensed.
        Licensed(False)
        For Each k As String() In saved
            ' Nothing means the key had no value before the test, so the value is removed rather
            ' than written back.
            If k(2) IsNot Nothing Then
                gf_SaveRegSetting("ET100", k(0), k(1), k(2))
            Else
                ' CreateSubKey opens the key, making it if absent, under the same path the
                ' program's settings use. False makes DeleteValue quiet when the value is already
                ' gone.
                Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\VB and VBA Program Settings\ET100\" & k(0)).DeleteValue(k(1), False)
            End If
        Next
        listener.Stop()
        If File.Exists(readMailsFile) Then File.Delete(readMailsFile)
        Directory.Delete(folder, True)
    End Sub

    ' Stores a setting as the program does, and keeps its former value for Dispose to put back.
    Private Sub Setting(ByVal section As String, ByVal key As String, ByVal value As Object)
        ' vbNullChar as the default tells an absent key apart from any text the program may have
        ' stored.
        Dim old As String = gf_GetRegSetting("ET100", section, key, vbNullChar)
        saved.Insert(0, {section, key, If(old = vbNullChar, Nothing, old)})
        gf_SaveRegSetting("ET100", section, key, value)
    End Sub

    ' The library's licensed state, set by the test's own reflection call; no key is made.
    Private Shared Sub Licensed(ByVal isOn As Boolean)
        ' Both fields are private statics, so reflection sets them. When on, the expiry lies one
        ' day ahead; when off, it is Date.MinValue.
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Static
        GetType(License).GetField("decrypted", flags).SetValue(Nothing, isOn)
        GetType(License).GetField("expireDate", flags).SetValue(Nothing, If(isOn, Now.AddDays(1), Date.MinValue))
    End Sub

    Private Shared Function Mail(ByVal id As String, ByVal subject As String, ByVal file As String, ByVal data As String) As String
        Return "Message-ID: <" & id & "@example.com>" & vbCrLf & "Date: Tue, 3 Mar 2009 10:15:00 +0100" & vbCrLf &
            "From: ann@example.com" & vbCrLf & "Subject: " & subject & vbCrLf & "MIME-Version: 1.0" & vbCrLf &
            "Content-Type: multipart/mixed; boundary=""b1""" & vbCrLf & vbCrLf &
            "--b1" & vbCrLf & "Content-Type: text/plain" & vbCrLf & vbCrLf & "Data attached." & vbCrLf &
            "--b1" & vbCrLf & "Content-Type: application/octet-stream; name=""" & file & """" & vbCrLf &
            "Content-Transfer-Encoding: base64" & vbCrLf & "Content-Disposition: attachment; filename=""" & file & """" & vbCrLf & vbCrLf &
            Convert.ToBase64String(Encoding.ASCII.GetBytes(data)) & vbCrLf & "--b1--" & vbCrLf
    End Function

    ' Serves the mailbox to one client: APOP, STAT, LIST, TOP, RETR, DELE and QUIT.
    Private Sub Serve(ByVal ParamArray mailbox() As String)
        ' Kept in the field for the server thread to read. The number in a command is a 1-based
        ' index into this array.
        mails = mailbox
        Dim t As New Thread(
            Sub()
                Try
                    ' Only one connection is accepted. After QUIT, or when the client closes the
                    ' stream, the thread ends.
                    Using client As TcpClient = listener.AcceptTcpClient()
                        Dim r As New StreamReader(client.GetStream(), Encoding.ASCII)
                        ' AutoFlush sends each reply at once, since the client waits for a reply
                        ' before sending its next command.
                        Dim w As New StreamWriter(client.GetStream(), Encoding.ASCII) With {.NewLine = vbCrLf, .AutoFlush = True}
                        w.WriteLine("+OK ready " & Stamp)
                        Dim line As String = r.ReadLine()
                        While line IsNot Nothing
                            ' The list is shared with the test thread, which reads it afterwards.
                            SyncLock commands
                                commands.Add(line)
                            End SyncLock
                            Dim p() As String = line.Split(" "c)
                            ' The message for the number in the second word, or Nothing when the
                            ' word is missing or out of range. With three mails, "RETR 2" gives
                            ' mails(1) and "RETR 4" gives Nothing.
                            Dim m As String = If(p.Length > 1 AndAlso Val(p(1)) >= 1 AndAlso Val(p(1)) <= mails.Length, mails(CInt(Val(p(1))) - 1), Nothing)
                            Select Case p(0)
                                ' Only this user with the right digest gets +OK; any other login
                                ' gets -ERR.
                                Case "APOP" : w.WriteLine(If(line = "APOP jo " & Digest(Stamp & "secret"), "+OK", "-ERR"))
                                ' The count of messages and their total size, the sum of the
                                ' lengths of all of them.
                                Case "STAT" : w.WriteLine("+OK " & mails.Length & " " & String.Concat(mails).Length)
                                Case "LIST" : w.WriteLine("+OK " & p(1) & " " & m.Length)
                                ' Returns only the headers, the text before the first blank line,
                                ' followed by the blank line and the closing dot line, whatever
                                ' line count the client asked for.
                                Case "TOP" : w.Write("+OK" & vbCrLf & m.Substring(0, m.IndexOf(vbCrLf & vbCrLf)) & vbCrLf & vbCrLf & "." & vbCrLf)
                                ' Each message already ends in CRLF, so the added "." line closes
                                ' the multi-line reply.
                                Case "RETR" : w.Write("+OK " & m.Length & " octets" & vbCrLf & m & "." & vbCrLf)
                                ' Nothing is removed here; the tests check from commands which
                                ' numbers the client deleted.
                                Case "DELE" : w.WriteLine("+OK")
                                Case "QUIT" : w.WriteLine("+OK") : Exit While
                                Case Else : w.WriteLine("-ERR")
                            End Select
                            line = r.ReadLine()
                        End While
                    End Using
                Catch ex As Exception
                End Try
            End Sub) With {.IsBackground = True}
        t.Start()
    End Sub

    ''' <summary>
    ''' BitConverter gives dash-separated uppercase pairs; removing the dashes and lowering the case
    ''' gives the plain hex digest the server compares.
    ''' </summary>
    Private Shared Function Digest(ByVal s As String) As String
        Return BitConverter.ToString(MD5.Create().ComputeHash(Encoding.ASCII.GetBytes(s))).Replace("-", "").ToLowerInvariant()
    End Function

    <Fact>
    Public Sub NewEtoolsMailIsSavedRecordedDeletedAndReceiveOpens()
        Licensed(True)
        Dim seen As New ReadMails
        ' m3 is marked as read beforehand, so the download must skip it.
        seen.Tables("ReadMails").Rows.Add("<m3@example.com>", "Mon, 2 Mar 2009 09:00:00 +0100")
        seen.WriteXml(readMailsFile, XmlWriteMode.DiffGram)
        Serve(Mail("m1", "Hello", "other.te", "not eTools"),
              Mail("m2", "Time Entries -ET", "week.te", "eTime data"),
              Mail("m3", "Time Entries -ET", "old.te", "read before"))

        ' The first message box (the deletion notice) gets OK. The second gets No, so nothing is
        ' transferred into the database.
        Using d As New Dialogs(DialogResult.OK, DialogResult.No)
            ReceiveData("Download")
            Assert.Equal({"Downloaded Attachment(s) Deleted successfully from server.",
                          "Do you want to transfer recently downloaded data file(s) into your Database?"}, d.Messages)
        End Using

        ' Only week.te is saved: m1's subject lacks the eTools marker, and m3 was already read.
        Assert.Equal({Path.Combine(folder, "week.te")}, Directory.GetFiles(folder))
        Assert.Equal("eTime data", File.ReadAllText(Path.Combine(folder, "week.te")))
        Dim after As New ReadMails
        after.ReadXml(readMailsFile, XmlReadMode.DiffGram)
        ' The new ID is appended after the one that was there before.
        Assert.Equal({"<m3@example.com>", "<m2@example.com>"}, (From r As DataRow In after.Tables("ReadMails").Rows Select CStr(r("MessageId"))).ToArray())
        ' Only message 2 is deleted from the server, the one whose attachment was saved.
        Assert.Equal({"DELE 2"}, commands.FindAll(Function(c) c.StartsWith("DELE")))
        Assert.Equal("APOP jo " & Digest(Stamp & "secret"), commands(0))
        Assert.Contains("week.te", frmeToolsReceive.DefInstance.File1.Items.Cast(Of Object).Select(Function(i) CStr(i)))
        frmeToolsReceive.DefInstance.cmdClose.PerformClick()
    End Sub

    <Fact>
    Public Sub AnAttachmentNotSavedIsShownAndLeftToFetchAgain()
        Licensed(True)
        ' A folder that does not exist, so saving the attachment fails.
        Setting("GENERAL", "FOLDER_LOC", Path.Combine(folder, "gone"))
        Serve(Mail("m2", "Time Entries -ET", "week.te", "eTime data"))

        Using d As New Dialogs(DialogResult.OK, DialogResult.No)
            ReceiveData("Download")
            Assert.StartsWith("eTools has detected an error", d.Messages(0))
        End Using

        ' m2 is neither recorded as read nor deleted from the server, so a later download fetches
        ' it again.
        Assert.DoesNotContain("<m2@example.com>", File.ReadAllText(readMailsFile))
        Assert.Empty(commands.FindAll(Function(c) c.StartsWith("DELE")))
        If frmeToolsReceive.DefInstance.Visible Then frmeToolsReceive.DefInstance.cmdClose.PerformClick()
    End Sub

    <Fact>
    Public Sub PlaceholderKeyIsRefusedAndNothingIsSaved()
        ' With the licence off, the download shows one message and stops before it connects, as
        ' the empty command list shows.
        Licensed(False)
        Serve(Mail("m2", "Time Entries -ET", "week.te", "eTime data"))

        Using d As New Dialogs(DialogResult.OK)
            ReceiveData("Download")
            Assert.Single(d.Messages)
        End Using

        Assert.Empty(Directory.GetFiles(folder))
        Assert.False(File.Exists(readMailsFile))
        Assert.Empty(commands)
    End Sub
End Class
