Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions

''' <summary>
''' One scan worker. SpiderForm copies its options in through Initialize, then runs ScanPage on a
''' worker thread for one address at a time: the page is fetched within optionTimeOut seconds, a
''' broken link or a redirect is noted, and the page's text is matched against the dictionaries.
''' Each match list holds every keyword found followed by two spaces.
''' </summary>
Public Class Scanner_v1

    Public optionScanOAC As Boolean
    Public optionScanHL As Boolean
    Public optionScanCasino As Boolean
    Public optionScanUserDict As Boolean
    Public optionScanBrokenLinks As Boolean
    Public optionScanHiddenLinks As Boolean
    Public optionScanHTMLDoctor As Boolean
    Public optionTimeOut As Integer        'seconds

    Public UserDictPath As String          'folder of UserDict.txt, ending in a separator
    Public UserDictErrMsg As String

    'The address to scan, and what its last scan found
    Public ScanURL As String
    Public OACMatch As String
    Public HLMatch As String
    Public CasinoMatch As String
    Public UserMatch As String
    Public BrokenStatus As String
    Public RedirectStatus As String
    ''' <summary>
    ''' Set by the caller before it starts ScanPage on a thread; ScanPage clears it when done.
    ''' </summary>
    Public IsBusy As Boolean

    'Built-in dictionaries, shipped in the program's Dictionaries folder
    Private Shared ReadOnly OACDict As String() = ReadDictionary(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Dictionaries", "AdultContent.txt"))
    Private Shared ReadOnly HLDict As String() = ReadDictionary(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Dictionaries", "HateLanguage.txt"))
    Private Shared ReadOnly CasinoDict As String() = ReadDictionary(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Dictionaries", "GamblingShopping.txt"))
    Private UserDict As String() = New String() {}

    ''' <summary>
    ''' Loads UserDict.txt from UserDictPath. False, with UserDictErrMsg saying why, when it can't.
    ''' </summary>
    Public Function Initialize_UserDict() As Boolean
        UserDictErrMsg = ""
        Try
            UserDict = ReadDictionary(UserDictPath & "UserDict.txt")
            Return True
        Catch ex As Exception
            UserDict = New String() {}
            UserDictErrMsg = "Could not load the user dictionary UserDict.txt : " & ex.Message
            Return False
        End Try
    End Function

    Private Shared Function ReadDictionary(ByVal fileName As String) As String()
        Dim words As New ArrayList
        For Each line As String In File.ReadAllLines(fileName)
            If Trim(line) <> "" Then words.Add(Trim(line))
        Next
        Return CType(words.ToArray(GetType(String)), String())
    End Function

    ' scan the page at ScanURL
    Public Sub ScanPage()
        Dim pageText As String = ""
        OACMatch = ""
        HLMatch = ""
        CasinoMatch = ""
        UserMatch = ""
        BrokenStatus = ""
        RedirectStatus = ""
        Try
            Dim objRequest As WebRequest = WebRequest.Create(ScanURL)
            objRequest.Timeout = optionTimeOut * 1000
            Using objResponse As WebResponse = objRequest.GetResponse()
                If objResponse.ResponseUri.AbsoluteUri <> New Uri(ScanURL).AbsoluteUri Then
                    RedirectStatus = "Redirected to " & objResponse.ResponseUri.AbsoluteUri
                End If
                pageText = New StreamReader(objResponse.GetResponseStream()).ReadToEnd()
            End Using
        Catch wex As WebException When TypeOf wex.Response Is HttpWebResponse
            Dim objResponse As HttpWebResponse = CType(wex.Response, HttpWebResponse)
            If optionScanBrokenLinks Then BrokenStatus = "Broken link : " & CInt(objResponse.StatusCode) & " " & objResponse.StatusDescription
            objResponse.Close()
        Catch ex As Exception
            If optionScanBrokenLinks Then BrokenStatus = "Broken link : " & ex.Message
        End Try

        'match the text of the page, without its tags
        pageText = Regex.Replace(pageText, "<[^>]*>", " ")
        If optionScanOAC Then OACMatch = FindKeywords(pageText, OACDict)
        If optionScanHL Then HLMatch = FindKeywords(pageText, HLDict)
        If optionScanCasino Then CasinoMatch = FindKeywords(pageText, CasinoDict)
        If optionScanUserDict Then UserMatch = FindKeywords(pageText, UserDict)
        IsBusy = False
    End Sub

    Private Function FindKeywords(ByVal pageText As String, ByVal dictionary As String()) As String
        Dim found As String = ""
        For Each keyword As String In dictionary
            If Regex.IsMatch(pageText, "\b" & Regex.Escape(keyword) & "\b", RegexOptions.IgnoreCase) Then
                found = found & keyword & "  "
            End If
        Next
        Return found
    End Function

End Class
