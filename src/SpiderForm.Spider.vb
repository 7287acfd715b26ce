Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions

Partial Public Class SpiderForm
    Inherits System.Windows.Forms.Form

    ' declare global variables

    ' -----------------------------------------------------------------------

    ' spider all the links on the specified URL
    Private Function Spider(ByVal inputURL As String) As Boolean
        Dim AbsURL As Uri
        Dim boolFlag As Boolean = False
        Dim boolDupe As Boolean
        Dim tmpError As String
        Dim iCount As Integer = 0
        Dim iFromPosition As Integer = 0
        Dim iToPosition As Integer = 1
        Dim integerDoEventCount As Integer = 0
        Dim ScanLinks As Integer
        Dim tm As Match
        Dim gtm As Match
        Dim objRequest As HttpWebRequest
        Dim objResponse As HttpWebResponse
        Dim strURIThatGotUsHere As String
        Dim strRegEX As String
        Dim strRegEXImage As String
        Dim reHREF As Regex
        Dim reIMG As Regex
        Dim srHTML As StreamReader
        Dim strHTML As String
        Dim sFinal As String
        Dim sUrl As String
        ' The two limits combine into one index ceiling. For example, a spider limit of 10 and a
        ' scan limit of 20 stop both loops once m_idx passes 30.
        ScanLinks = m_optionSpiderLimit + m_optionScanLimit

        Try
            objRequest = CType(WebRequest.Create(inputURL), HttpWebRequest)
            ' The timeout is 30000 ms, or 30 seconds. A timeout raises a WebException, which is
            ' counted in m_iError like any other failure.
            objRequest.Timeout = 30000
            objResponse = CType(objRequest.GetResponse(), HttpWebResponse)
            ' ResponseUri is the address after any redirects, so relative links resolve against
            ' the page actually served, and that address is stored as the parent.
            strURIThatGotUsHere = objResponse.ResponseUri.ToString()
            srHTML = New StreamReader(objResponse.GetResponseStream())
            strHTML = srHTML.ReadToEnd()
            objResponse.Close()
            m_WebString = strHTML
            ' This captures an href value up to whitespace, '>' or a quote. The lookahead skips
            ' '#', mailto, news, location. and javascript values, and any href value that contains
            ' css, ico or this.
            strRegEX = "(?:[Hh][Rr][Ee][Ff]\s*=)(?:[\s""']*)(?!#|[Mm][Aa][Ii][Ll][Tt][Oo]|[Nn][Ee][Ww][Ss]|[Ll][Oo][Cc][Aa][Tt][Ii][Oo][Nn].|[Jj][Aa][Vv][Aa][Ss][Cc][Rr][Ii][Pp][Tt]|[^\s>""']*css|[^\s>""']*ico|[^\s>""']*this\.)(.*?)(?:[\s>""'])"
            ' There is no word boundary before "frame", so iframe src attributes match as well.
            strRegEXImage = "(?:[fF][rR][aA][mM][eE]\s*[sS][rR][cC]\s*=)(?:[\s""']*)(.*?)(?:[\s>""'])"
            reHREF = New Regex(strRegEX, RegexOptions.Compiled Or RegexOptions.IgnoreCase)
            reIMG = New Regex(strRegEXImage, RegexOptions.Compiled Or RegexOptions.IgnoreCase)

            ' Trim strips single quotes only at the very start and end of the page, not inside it.
            tm = Regex.Match(strHTML.Trim("'"c), strRegEX)
            ' DoEvents inside the loop lets the UI clear m_bKeepSpidering, which ends the loop at
            ' the next match.
            While (tm.Success And (m_bKeepSpidering = True) And (m_idx <= ScanLinks))
                m_NumberofHyperLinks = m_NumberofHyperLinks + 1
                ' Values of two characters or fewer, such as "/" or "..", are ignored.
                If Len(tm.Groups(1).Value) > 2 Then
                    sFinal = sFinal & tm.Groups(1).Value & vbCrLf
                    sUrl = tm.Groups(1).Value
                    AbsURL = New Uri(strURIThatGotUsHere)
                    Dim absoluteUri As New Uri(AbsURL, sUrl)
                    sUrl = absoluteUri.AbsoluteUri
                    boolDupe = LookForMatch(sUrl)            'Looks for existing match to avoid duplicate referencing
                    If boolDupe = False Then
                        boolFlag = FormUpdater("Found hyperlink : " & sUrl)
                        Application.DoEvents()

                        ' Internal links beyond the spider limit are not added. Spidered is set
                        ' here only for external entries.
                        If (IsInternal(sUrl) = True) And (m_iInternalCount < m_optionSpiderLimit) Then
                            AddNewItem()    'Increase the array dimension
                            UrlType(m_idx) = 1
                            URL(m_idx) = sUrl        'Add url to the array
                            ParentURL(m_idx) = strURIThatGotUsHere      'Tracks  the page where link was found
                            m_iInternalCount = m_iInternalCount + 1  'Increments the number of internal links recorded.
                        End If


                        If (IsInternal(sUrl) = False) And (m_iExternalCount < m_optionScanLimit) Then    'Won't count external links
                            AddNewItem()
                            UrlType(m_idx) = 2  'Marks the Index number for external links
                            URL(m_idx) = sUrl
                            ParentURL(m_idx) = strURIThatGotUsHere
                            Spidered(m_idx) = True
                            m_iExternalCount = m_iExternalCount + 1  'Increments the number of external links recorded.
                        End If

                        ' The total is recomputed from both counters, so it includes external
                        ' links too.
                        m_iTotalLinks = m_iInternalCount + m_iExternalCount   'Tracks the total number of internal 'good' links for display.

                    End If
                End If
                tm = tm.NextMatch()
                Application.DoEvents()
            End While

            ' Unlike the href pass, this trims both single and double quotes from the page ends.
            gtm = Regex.Match((strHTML.Trim("'"c, """"c)), strRegEXImage)
            While (gtm.Success And (m_bKeepSpidering = True) And (m_idx <= ScanLinks))
                m_NumberofHyperLinks = m_NumberofHyperLinks + 1
                If Len(gtm.Groups(1).Value) > 2 Then
                    sFinal = sFinal & gtm.Groups(1).Value & vbCrLf
                    sUrl = gtm.Groups(1).Value
                    AbsURL = New Uri(strURIThatGotUsHere)
                    Dim absoluteUri As New Uri(AbsURL, sUrl)
                    sUrl = absoluteUri.AbsoluteUri
                    boolDupe = LookForMatch(sUrl)            'Looks for existing match to avoid duplicate referencing
                    If boolDupe = False Then
                        boolFlag = FormUpdater("Found hyperlink : " & sUrl)
                        Application.DoEvents()

                        If (IsInternal(sUrl) = True) And (m_iInternalCount < m_optionSpiderLimit) Then
                            AddNewItem()    'Increase the array dimension
                            UrlType(m_idx) = 1
                            URL(m_idx) = sUrl        'Add url to the array
                            ParentURL(m_idx) = strURIThatGotUsHere      'Tracks  the page where link was found
                            m_iInternalCount = m_iInternalCount + 1  'Increments the number of internal links recorded.
                        End If


                        If (IsInternal(sUrl) = False) And (m_iExternalCount < m_optionScanLimit) Then    'Won't count external links
                            AddNewItem()
                            UrlType(m_idx) = 2  'Marks the Index number for external links
                            URL(m_idx) = sUrl
                            ParentURL(m_idx) = strURIThatGotUsHere
                            Spidered(m_idx) = True
                            m_iExternalCount = m_iExternalCount + 1  'Increments the number of external links recorded.
                        End If

                        m_iTotalLinks = m_iInternalCount + m_iExternalCount   'Tracks the total number of internal 'good' links for display.

                    End If
                End If
                gtm = gtm.NextMatch()
                Application.DoEvents()
            End While
            Spider = True

        Catch wex As WebException
            ' Any exception ends processing of this page, but links already recorded stay in the
            ' lists.
            m_iError = m_iError + 1          'Tracks exceptions during spidering
            tmpError = ""
            tmpError = "Web Exception : " & wex.Message & " [" & inputURL & "]" & vbCrLf & vbCrLf
        Catch ex As Exception
            m_iError = m_iError + 1
            tmpError = ""
            tmpError = "General Exception : " & ex.Message & " [" & inputURL & "]" & vbCrLf & vbCrLf
        End Try
    End Function

    ' save email address found in sResult to sEmail array 
    Private Sub ScrapeEmails(ByVal tmpIndex As Integer, ByVal sResult As String)
        Dim strRegEx As String
        Dim reEmail As Regex
        Dim m As Match
        Dim sFinal As String = ""
        Dim iCount As Integer

        strRegEx = "(\w+@(?:[a-zA-Z0-9_-]+\.)+[a-zA-Z]{2,})"

        'Additional characters are allowed before the @ [-_.', but have not been included there due to possible false harvesting
        reEmail = New Regex(strRegEx, RegexOptions.IgnoreCase)

        ' Slots 1 to 5 of sEmail are written, so the array must already have an upper bound of at
        ' least 5.
        iCount = 1
        m = Regex.Match(sResult.Replace("'", """"), strRegEx)
        ' At most five addresses are kept. Repeats are not filtered, so one address can fill
        ' several slots.
        While (m.Success And (iCount <= 5))
            If Len(m.Groups(1).Value) > 2 Then
                sFinal = sFinal & m.Groups(1).Value & vbCrLf

                Dim sThisEmail As String = m.Groups(1).Value

                If iCount = 1 Then
                    sEmail(1) = sThisEmail
                End If
                If iCount = 2 Then
                    sEmail(2) = sThisEmail
                End If
                If iCount = 3 Then
                    sEmail(3) = sThisEmail
                End If
                If iCount = 4 Then
                    sEmail(4) = sThisEmail
                End If
                If iCount = 5 Then
                    sEmail(5) = sThisEmail
                End If

                iCount = iCount + 1
            End If
            m = m.NextMatch()
        End While

    End Sub

#Region "Getroot Routine:"


    Private Function GetRoot(ByVal sInput As String) As String

        Dim i As Integer
        Dim numChars As Integer
        Dim Temp As Integer
        Dim RootDomain As String

        i = InStr(1, sInput, "://", CompareMethod.Text)
        If i > 0 Then
            i = i + 3
        Else
            GetRoot = ""
            'Error, bad input
            Exit Function
        End If
        Temp = InStr(i, sInput, "/", CompareMethod.Text)
        If Temp < 1 Then
            ' With no "/" after the host, the rest of the string is taken.
            Temp = Len(sInput) + 1
        End If

        numChars = Temp - i
        RootDomain = Mid(sInput, i, numChars)

        GetRoot = RootDomain

    End Function

#End Region

    ' show the current task in the progress window
    Private Function FormUpdater(ByVal sMessage As String) As Boolean
        Message1.Text = sMessage
        Return True
    End Function

    ' True when the URL list already holds this address
    Private Function LookForMatch(ByVal sUrl As String) As Boolean
        Return URL.Contains(sUrl)
    End Function

    ' True when the address's host is the scan's root domain
    Private Function IsInternal(ByVal sUrl As String) As Boolean
        Return LCase(GetRoot(sUrl)) = LCase(m_RootDomain)
    End Function

End Class
