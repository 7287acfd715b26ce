Imports System.IO

''' <summary>
''' The scan's e-mailer against a real SMTP server, Debian's aiosmtpd, on loopback port 25.
''' </summary>
Public Class EmailTests

    ' runs one scan with these options and returns the messages the server received
    Private Shared Function MailAfterScan(ByVal ParamArray options() As String) As String()
        ' A random folder name gives each run an empty mailbox. The Mailbox handler stores each
        ' message as a file in that folder's new subfolder.
        Dim box As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Dim server As Process = Process.Start("/usr/bin/python3", "-m aiosmtpd -n -l localhost:25 -c aiosmtpd.handlers.Mailbox " & box)
        Try
            ' Polls for up to 10 seconds (100 tries at 100 ms) until the server accepts a
            ' connection.
            For i As Integer = 1 To 100
                Try
                    Using probe As New Net.Sockets.TcpClient("localhost", 25)
                    End Using
                    Exit For
                Catch
                    Threading.Thread.Sleep(100)
                End Try
            Next
            ClearOptions()
            ScanTests.SetOption("SMTPServer", "localhost")
            ScanTests.SetOption("Email1", "scanner@company.example")
            ScanTests.SetOption("Email2", "webmaster@company.example")
            ScanTests.SetOption("Email3", "boss@company.example")
            ScanTests.SetOption("Email4", "audit@company.example")
            ' The options come as name and value pairs. For example, ("Emailer", "1") sets Emailer
            ' to "1".
            For i As Integer = 0 To options.Length - 1 Step 2
                ScanTests.SetOption(options(i), options(i + 1))
            Next
            Using site As New TestSite
                Dim main As Form1 = StartMain()
                ScanTests.ScanNow(main, site.Url)
                main.Dispose()
            End Using
            ' Gives the server time to write the last message before the folder is read.
            Threading.Thread.Sleep(500)
            ' No new subfolder means the server stored no message.
            If Not Directory.Exists(Path.Combine(box, "new")) Then Return New String() {}
            Return Directory.GetFiles(Path.Combine(box, "new")).Select(Function(f) File.ReadAllText(f)).ToArray()
        Finally
            ' Stops the server even when the scan or an assertion throws.
            server.Kill()
            server.WaitForExit()
        End Try
    End Function

    <Fact>
    Public Sub AfterEveryScanTheSummaryIsMailedWithTheReportAttached()
        ' One message goes to boss with webmaster also named. The other carries the summary for
        ' audit. The attachment name is a word followed by groups of 2, 4 and 6 digits, ending in
        ' .html.
        Dim messages() As String = MailAfterScan("Emailer", "1")
        Assert.Equal(2, messages.Length)
        Dim first As String = messages.First(Function(m) m.Contains("boss@company.example"))
        Assert.Contains("webmaster@company.example", first)
        Assert.Contains("1 : Gambling, Sports, Shopping dictionary keyword matches", first)
        Assert.Contains("2 : Broken or Redirected Links Found", first)
        Assert.Matches("attachment;\s*filename=""?\w+-\d\d-\d{4}-\d{6}\.html", first)
        Assert.Contains("Report Summary", messages.First(Function(m) m.Contains("audit@company.example")))
    End Sub

    <Fact>
    Public Sub NothingIsSentWhenTheTickedKindsAreNotFoundOrAnAddressIsMissing()
        ' Covers three cases: only HTML errors ticked with Emailer 2, a blank Email1, and an empty
        ' Email2. Each must send nothing.
        Assert.Empty(MailAfterScan("Emailer", "2", "EmailOAC", "F", "EmailHL", "F", "EmailCasino", "F", "EmailonBrokenLink", "F", "EmailonHTMLError", "T"))
        Assert.Empty(MailAfterScan("Emailer", "1", "Email1", " "))
        Assert.Empty(MailAfterScan("Emailer", "1", "Email2", ""))
    End Sub

End Class
