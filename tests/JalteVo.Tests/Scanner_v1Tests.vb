Imports System.IO

Public Class Scanner_v1Tests

    ''' <summary>
    ''' Turns on every dictionary and the broken-link check, then runs one blocking scan; IsBusy is
    ''' set beforehand and must be False afterwards, so ScanPage is expected to clear it whether the
    ''' page loads or not.
    ''' </summary>
    Private Shared Function Scan(ByVal address As String, Optional ByVal userDictPath As String = Nothing) As Scanner_v1
        Dim worker As New Scanner_v1
        worker.optionScanOAC = True
        worker.optionScanHL = True
        worker.optionScanCasino = True
        worker.optionScanUserDict = True
        worker.optionScanBrokenLinks = True
        worker.optionTimeOut = 30
        worker.UserDictPath = userDictPath
        ' The result of loading the user dictionary is not checked here, so a scan still runs when
        ' userDictPath is Nothing or holds no dictionary.
        worker.Initialize_UserDict()
        worker.ScanURL = address
        worker.IsBusy = True
        worker.ScanPage()
        Assert.False(worker.IsBusy)
        Return worker
    End Function

    <Fact>
    Public Sub PageTextIsMatchedAgainstEachDictionaryTheOptionsTurnOn()
        ' The trailing separator lets folder & "UserDict.txt" below form the file path, and the
        ' same folder string is what the scanner is given.
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(folder)
        ' The blank line must add no match, and "widget" must not match, even though the page
        ' contains "widgets".
        File.WriteAllText(folder & "UserDict.txt", "games" & vbLf & vbLf & "widget" & vbLf)
        Using site As New TestSite
            ' "porn" appears only in a tag attribute and is expected to go unmatched; "Racist" and
            ' "CASINO" must match in lower case.
            site.Pages("/mixed.html") = "<html><body title=""porn"">Racist remarks, CASINO games and xxx; no widgets.</body></html>"
            Dim worker As Scanner_v1 = Scan(site.Url & "mixed.html", folder)
            ' Each match is reported as the word followed by two spaces.
            Assert.Equal("xxx  ", worker.OACMatch)
            Assert.Equal("racist  ", worker.HLMatch)
            Assert.Equal("casino  ", worker.CasinoMatch)
            Assert.Equal("games  ", worker.UserMatch)
            Assert.Equal("", worker.BrokenStatus & worker.RedirectStatus)

            ' Rescanning with the same worker must clear the results of the options now off, while
            ' the hate-list result stays the same.
            worker.optionScanOAC = False
            worker.optionScanCasino = False
            worker.ScanPage()
            Assert.Equal("", worker.OACMatch & worker.CasinoMatch)
            Assert.Equal("racist  ", worker.HLMatch)
        End Using
    End Sub

    <Fact>
    Public Sub MissingUserDictionaryFailsAndSaysWhy()
        Dim worker As New Scanner_v1
        ' This random folder is never created, so no UserDict.txt can exist there.
        worker.UserDictPath = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()) & Path.DirectorySeparatorChar
        Assert.False(worker.Initialize_UserDict())
        Assert.Contains("UserDict.txt", worker.UserDictErrMsg)
    End Sub

    <Fact>
    Public Sub BrokenAndRedirectedLinksAreNoted()
        Using site As New TestSite
            Assert.Equal("Broken link : 404 Not Found", Scan(site.Url & "missing.html").BrokenStatus)
            ' old.html answers with a redirect, and the status names the absolute target.
            Assert.Equal("Redirected to " & site.Url & "about.html", Scan(site.Url & "old.html").RedirectStatus)
            ' The closed site's port gets no answer, and only the prefix is checked because the
            ' error text varies.
            Dim closed As New TestSite
            Dim nowhere As String = closed.Url
            closed.Dispose()
            Assert.StartsWith("Broken link : ", Scan(nowhere).BrokenStatus)
        End Using
    End Sub

End Class
