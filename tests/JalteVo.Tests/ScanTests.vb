Imports System.IO
Imports Microsoft.Win32

Public Class ScanTests

    Friend Shared Sub SetOption(ByVal name As String, ByVal value As String)
        ' Writes the option as a string under the key that ClearOptions empties. It is set before
        ' StartMain so that Form1 reads it at start.
        Registry.CurrentUser.CreateSubKey("Software\\JalteVo\\Startup").SetValue(name, value)
    End Sub

    ' Scan Now as a user runs it: the address typed at the prompt, Close pressed when the scan is done
    Friend Shared Function ScanNow(ByVal main As Form1, ByVal address As String, Optional ByVal stopScan As Boolean = False) As String
        ' Lets the address prompt be filled only once, even though the timer hands it over on
        ' every tick.
        Dim prompted As Boolean = False
        WhileModal(Sub() CallPrivate(main, "ScanNow", True),
                   Sub(f)
                       If TypeOf f Is SpiderForm Then
                           ' Presses Stop only after the spider holds more than one URL, then
                           ' clears stopScan so it is pressed once. The click is posted because
                           ' Stop opens a "Stop Scanning" message box, which the branch below
                           ' answers.
                           If stopScan AndAlso CType(Member(f, "URL"), ArrayList).Count > 1 Then
                               stopScan = False
                               f.BeginInvoke(New Action(Sub() Click(f, "StopButton")))
                           ElseIf CType(Member(f, "Message1"), Label).Text.StartsWith("Scan complete") Then
                               Click(f, "ButtonClose")
                           End If
                       ElseIf MessageText(f) IsNot Nothing AndAlso MessageText(f).Contains("Stop Scanning") Then
                           Answer(f, "OK")
                       ElseIf f.AcceptButton IsNot Nothing AndAlso f.Controls.OfType(Of TextBox).Any() AndAlso Not prompted Then
                           prompted = True
                           f.Controls.OfType(Of TextBox).First().Text = address
                           f.AcceptButton.PerformClick()
                       End If
                   End Sub)
        ' After the scan the browser shows the report, so its location is the report file's path.
        Return File.ReadAllText(Browser(main).LocationURL)
    End Function

    <Fact>
    Public Sub ScanNowReportsMatchesBrokenAndRedirectedLinksAndHTMLFindingsWithinTheLimits()
        ClearOptions()
        ' A spider limit of 4 and a scan limit of 1 give the expected counts of four internal
        ' pages and one external link.
        SetOption("SpiderLimit", "4")
        SetOption("ScanLimit", "1")
        SetOption("ScanHTMLDoctor", "T")
        SetOption("NoReport", "F")
        Using site As New TestSite
            Dim main As Form1 = StartMain()
            Dim report As String = ScanNow(main, site.Url)
            main.Dispose()

            Assert.Contains("Number of Internal Pages Found : </b></td><td><font face=courier>4<", report)
            Assert.Contains("Number of External Links Found : </b></td><td><font face=courier>1<", report)
            Assert.DoesNotContain("href=""" & site.Url & "about.html", report)
            Assert.DoesNotContain("friend.html", report)
            Assert.Contains("Matched Keyword List : casino  poker  ", report)
            Assert.Contains("Matched Keyword List : xxx  ", report)
            Assert.Contains("Broken link : 404 Not Found", report)
            Assert.Contains("Redirected to " & site.Url & "about.html", report)
            Assert.Contains(site.Url & "shop.html</a></td><td><font face=verdana size=2>Error : The page has no TITLE element.", report)
        End Using
    End Sub

    <Fact>
    Public Sub LinksInSingleQuotesOrBeforeAStylesheetOrIconOnTheSameLineAreFollowed()
        ClearOptions()
        Using site As New TestSite
            ' Replaces the home page with a single-quoted link, and a stylesheet link on the same
            ' line after a double-quoted one. Shop's keywords in the report prove both links were
            ' followed.
            site.Pages("/") = "<html><head><title>Home</title></head><body><a href='/about.html'>About</a> <a href=""/shop.html"">Shop</a> <link rel=""stylesheet"" href=""/site.css""></body></html>"
            Dim main As Form1 = StartMain()
            Dim report As String = ScanNow(main, site.Url)
            main.Dispose()

            Assert.Contains("Matched Keyword List : casino  poker  ", report)
            Assert.DoesNotContain("Broken link", report)
        End Using
    End Sub

    <Fact>
    Public Sub AnHttpsAddressGivesItsHostAsTheRootDomain()
        Dim scan As New SpiderForm
        ' The scheme and path are dropped, leaving only the host.
        Assert.Equal("www.company.example", CallPrivate(scan, "GetRoot", "https://www.company.example/shop.html"))
        scan.Dispose()
    End Sub

    <Fact>
    Public Sub ScrapedEmailAddressesKeepSubdomainsHyphensDigitsAndLongTopLevelDomains()
        Dim scan As New SpiderForm
        ' Passed index 0, ScrapeEmails stores the addresses found from element 1 of sEmail, in the
        ' order they appear in the text.
        CallPrivate(scan, "ScrapeEmails", 0, "Write to sales@mail.shop-2.example.info or 'info@company.example'.")
        Dim found() As String = CType(Member(scan, "sEmail"), String())
        scan.Dispose()
        Assert.Equal("sales@mail.shop-2.example.info", found(1))
        Assert.Equal("info@company.example", found(2))
    End Sub

    <Fact>
    Public Sub StopScanKeepsWhatWasFoundInTheReport()
        ClearOptions()
        Using site As New TestSite
            Dim main As Form1 = StartMain()
            Dim report As String = ScanNow(main, site.Url, True)
            main.Dispose()

            ' Even a stopped scan writes a report with its root address and the HTML Doctor
            ' section.
            Assert.Contains("Root Address : </b></td><td><font face=courier>" & site.Url, report)
            Assert.Contains("HTML Doctor Findings", report)
        End Using
    End Sub

    <Fact>
    Public Sub ScheduledScanUsesTheStoredAddressWithoutPromptAndClosesItself()
        ClearOptions()
        ' Turns the scheduler on. The tick is then called directly instead of waiting for the
        ' hour.
        SetOption("Scheduler", "1")
        SetOption("ScanHour", "1")
        Using site As New TestSite
            SetOption("DemoModeURL", site.Url)
            Dim main As Form1 = StartMain()
            Dim prompted As Boolean = False
            WhileModal(Sub() CallPrivate(main, "ScheduleTimer_Tick", Nothing, EventArgs.Empty),
                       Sub(f) prompted = prompted Or Not (TypeOf f Is Form1 Or TypeOf f Is SpiderForm))
            Dim report As String = File.ReadAllText(Browser(main).LocationURL)
            main.Dispose()

            Assert.False(prompted)
            ' The external partner page's dictionary match shows the scan used the stored address.
            Assert.Contains(site.External & "partner.html</a><br>1 dictionary matches found.", report)
        End Using
    End Sub

End Class
