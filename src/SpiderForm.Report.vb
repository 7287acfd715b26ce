Imports System.Web
Imports System.Web.Mail

Partial Public Class SpiderForm
    Inherits System.Windows.Forms.Form

#Region " Generate A Site Report "

    ''' <summary>
    ''' Gets totals from GetStatistics, normalizes m_ReportPath, and names the file after the
    ''' current date and time. It then writes an HTML page with a summary table and six detail
    ''' tables, and may email the result. It sets m_FileName and ReportName, and Timer1_Tick shows
    ''' m_ReportPath &amp; m_FileName afterwards. If the file cannot be opened, it shows a message
    ''' and returns without writing or emailing.
    ''' </summary>
    Private Sub ReportWriter2(ByVal inpURL As String)

        Dim FormUpdated As Boolean
        Dim myFile As Integer
        ' FreeFile supplies an unused file number for the FileOpen, Print and FileClose calls
        ' below.
        myFile = FreeFile()
        ' Every detail loop runs up to this index but stops early at the first entry whose URL
        ' compares equal to Nothing.
        Dim LastIndex As Integer = URL.Count - 1
        Dim TotalAdult As Integer = 0
        Dim TotalHateLanguage As Integer = 0
        Dim TotalShopping As Integer = 0
        Dim TotalUserDiction As Integer = 0
        Dim TotalBroken As Integer = 0
        Dim TotalHTMLWarnings As Integer = 0
        Dim TotalHTMLErrors As Integer = 0
        Dim TotalHTMLRx As Integer = 0
        ' The eight totals start at zero and are passed to GetStatistics. The summary rows, the
        ' email condition and the email bodies read them after this call.
        GetStatistics(TotalAdult, TotalHateLanguage, TotalShopping, TotalUserDiction, TotalBroken, TotalHTMLErrors, TotalHTMLWarnings, TotalHTMLRx)

        ' check to make sure the end of m_ReportPath does not end in a slash - remove if it does
        Dim i As Integer
        ' One trailing "/" is dropped, then a "\" is added if missing. For example, "C:\reports/"
        ' becomes "C:\reports" and then "C:\reports\", while "C:\reports\" is left unchanged. An
        ' empty path becomes "\".
        If Strings.Right(m_ReportPath, 1) = "/" Then
            i = Len(m_ReportPath) - 1
            m_ReportPath = Strings.Left(m_ReportPath, i)
        End If
        If Strings.Right(m_ReportPath, 1) <> "\" Then
            m_ReportPath = m_ReportPath & "\" '  then perhaps it's missing its trailing slash and we should add it?
        End If

        Dim FileCacheRoot As String
        FileCacheRoot = GetRoot(inpURL)
        FileCacheRoot = FileCacheRoot.Replace("www.", "")
        FileCacheRoot = FileCacheRoot.Replace("ww3.", "")
        FileCacheRoot = FileCacheRoot.Replace(".com", "")
        FileCacheRoot = FileCacheRoot.Replace(".org", "")
        FileCacheRoot = FileCacheRoot.Replace(".net", "")
        FileCacheRoot = FileCacheRoot.Replace(".gov", "")
        FileCacheRoot = FileCacheRoot.Replace(".", "")

        ' The name follows the pattern MonthName-dd-yyyy-HHmmss.html. A time of 14:05:09 becomes
        ' "140509", because colons are removed and cannot appear in Windows file names.
        m_FileName = ""
        m_FileName = m_FileName & Format(Now, "MMMM")
        m_FileName = m_FileName & "-" & Format(Now, "dd")
        m_FileName = m_FileName & "-" & Format(Now, "yyyy")
        Dim strTime1, strTime2 As String
        strTime1 = Format(Now, "HH:mm:ss")
        strTime2 = strTime1.Replace(":", "")
        m_FileName = m_FileName & "-" & strTime2
        m_FileName = m_FileName & ".html"
        Dim Filename As String
        Filename = m_ReportPath & m_FileName
        ReportName = m_FileName
        Try
            ' OpenMode.Output creates the file or overwrites one with the same name. A failure,
            ' such as a missing folder, lands in the Catch.
            FileOpen(myFile, Filename, OpenMode.Output)
        Catch
            MsgBox("Could not find report path. Report cannot be generated.", MsgBoxStyle.Critical, "JalteVo File Access Error")
            Exit Sub
        End Try

        Print(myFile, "<html><head>")
        Print(myFile, vbCrLf)
        Print(myFile, "<title>Report " & Format(Now, "dd") & "-" & Format(Now, "MMM") & "-" & Format(Now, "yyyy") & "</title>")
        Print(myFile, vbCrLf)
        Print(myFile, "<body>")
        Print(myFile, vbCrLf)

        Print(myFile, "<h3><font color=red face=verdana size=4>JalteVo Lite</font><font color=black face=verdana size=4> Report</font></h3>")
        Print(myFile, vbCrLf)
        Print(myFile, "<font color=black face=verdana size=2>")
        Print(myFile, "<font size=3 face=arial color=#000088><b>REPORT SUMMARY</b></font><br>")
        Print(myFile, vbCrLf)
        Print(myFile, "<table border=1 bordercolor=#bbbbbb cellpadding=0 cellspacing=0 width=90%>")
        Print(myFile, vbCrLf)
        Print(myFile, "<tr><td bgcolor=#cccccc align=left><font face=verdana color=#000000><b>Root Address : </b></td><td><font face=courier>" & HttpUtility.HtmlEncode(inpURL) & "</td></tr>")
        Print(myFile, vbCrLf)
        Print(myFile, "<font color=black face=verdana size=1>")
        Print(myFile, vbCrLf)
        Print(myFile, "<tr><td bgcolor=#cccccc align=left><font face=verdana color=#000000>Scan Date :</td><td><font face=courier>" & Format(Now, "dddd, MMM d yyyy") & "</td></tr>")
        Print(myFile, vbCrLf)
        Print(myFile, "<tr><td bgcolor=#cccccc align=left><font face=verdana color=#000000>Scan Started at :</td><td><font face=courier>" & Format(m_StartScan, "HH:mm:ss") & "</td></tr>")
        Print(myFile, vbCrLf)
        Print(myFile, "<tr><td bgcolor=#cccccc align=left><font face=verdana color=#000000>Scan Finished at : </b></td><td><font face=courier>" & Format(m_DoneScan, "HH:mm:ss") & "</td></tr>")
        Print(myFile, vbCrLf)
        Print(myFile, "<tr><td bgcolor=#cccccc align=left><font face=verdana color=#000000>Number of Internal Pages Found : </b></td><td><font face=courier>" & CStr(m_NumberofInternals) & "</td></tr>")
        Print(myFile, vbCrLf)
        Print(myFile, "<tr><td bgcolor=#cccccc align=left><font face=verdana color=#000000>Number of External Links Found : </b></td><td><font face=courier>" & CStr(m_NumberofExternals) & "</td></tr>")
        Print(myFile, vbCrLf)
        Print(myFile, "<tr><td bgcolor=#cccccc align=left><font face=verdana color=#000000>Total Number of Hyperlinks Found : </b></td><td><font face=courier>" & CStr(m_NumberofHyperLinks) & "</td></tr>")
        Print(myFile, vbCrLf)
        Print(myFile, "<tr><td bgcolor=#cccccc align=left><font face=verdana color=#000000>Total Number of Unique Hyperlinks Found : </b></td><td><font face=courier>" & CStr(m_NumberofLinks) & "</td></tr>")
        Print(myFile, vbCrLf)

        Print(myFile, "<tr><td bgcolor=#cccccc><font size=0>&nbsp;</td><td bgcolor=#ffffff><font size=0>&nbsp;</td></tr>")
        Print(myFile, vbCrLf)

        ' The summary rows link to the named anchors (oac, hl, casino, user, brok, htmldoc) placed
        ' on each detail section's heading below.
        Print(myFile, "<tr><td bgcolor=#cccccc align=left><font face=verdana color=#000000><a href=#oac>Adult Content Dictionary</a> :</td><td><font face=courier>" & CStr(TotalAdult) & " matches found</td></tr>")
        Print(myFile, "<tr><td bgcolor=#cccccc align=left><font face=verdana color=#000000><a href=#hl>Hate Language Dictionary</a> :</td><td><font face=courier>" & CStr(TotalHateLanguage) & " matches found</td></tr>")
        Print(myFile, "<tr><td bgcolor=#cccccc align=left><font face=verdana color=#000000><a href=#casino>Gambling and Shopping Dictionary</a> :</td><td><font face=courier>" & CStr(TotalShopping) & " matches found</td></tr>")
        ' When the user dictionary failed, its total is forced to 0. That value is used in this
        ' row, in the email bodies, and in the email condition, so a failed user dictionary never
        ' triggers mail.
        If m_UserDictError = True Then TotalUserDiction = 0
        Print(myFile, "<tr><td bgcolor=#cccccc align=left><font face=verdana color=#000000><a href=#user>User Dictionary</a> :</td><td><font face=courier>" & CStr(TotalUserDiction) & " matches found</td></tr>")
        Print(myFile, "<tr><td bgcolor=#cccccc align=left><font face=verdana color=#000000><a href=#brok>Broken or Redirected Links: </a></td><td><font face=courier>" & CStr(TotalBroken) & " broken links detected</td></tr>")
        ' This row shows m_HTMLProblemNum, the pages counted in Timer1_Tick. The email bodies and
        ' the email condition use TotalHTMLRx instead.
        Print(myFile, "<tr><td bgcolor=#cccccc align=left><font face=verdana color=#000000><a href=#htmldoc>HTML Doctor Errors, Warnings or Recommendations</a> :</td><td><font face=courier>" & CStr(m_HTMLProblemNum) & " HTML doctor findings</td></tr>")
        Print(myFile, "</table></font>")
        Print(myFile, "<br><hr noshade size=2 color=blue><br>")

        Print(myFile, vbCrLf)
        Print(myFile, "<font size=2 color=black face=verdana>")
        Print(myFile, vbCrLf)
        Print(myFile, "<font size=3 face=arial color=#000088><b>DETAILED REPORTS (Sorted by Category)</b></font><br><br>")
        Print(myFile, vbCrLf)

        ' write adult content dictionary matches
        Dim MatchCount As Integer
        Print(myFile, vbCrLf)
        Print(myFile, "<font size=2 face=arial color=#000088><b><a name=oac>Adult Content Dictionary</a></b></font><br>")
        Print(myFile, vbCrLf)
        Print(myFile, "<table border=1 bordercolor=#bbbbbb cellpadding=0 cellspacing=0 width=90%>")
        Print(myFile, vbCrLf)
        Print(myFile, "<tr><td bgcolor=#0099CC align=left><font face=verdana size=2 color=#000000>Offending URL</td><td bgcolor=#0099CC align=left><font face=verdana size=2 color=#000000>Found On Page</td></tr>")
        Print(myFile, vbCrLf)
        MatchCount = 0
        Dim TempLine, AlternatePrint, BlockedDomain, tmpKeywords As String
        Dim wordCount As Integer
        Dim c As Integer
        For i = 0 To LastIndex
            If URL(i) = Nothing Then Exit For
            If OACDictionaryMatch(i) <> "" Then
                MatchCount = MatchCount + 1
                ' With m_optionNoReport set, the row shows a count of keywords instead of the
                ' keyword list.
                If m_optionNoReport = True Then

                    '/// begin count word matches
                    tmpKeywords = OACDictionaryMatch(i).ToString()
                    wordCount = 0
                    ' Counts spaces from the second character on, and the halved value is stored
                    ' back into an Integer. For example, 4 spaces give 2, 3 spaces give 1.5, which
                    ' rounds to 2, and 1 space gives 0.5, which rounds to 0 and is then raised to
                    ' 1.
                    For c = 1 To tmpKeywords.Length - 1
                        If CStr(tmpKeywords(c)) = " " Then wordCount = wordCount + 1
                    Next
                    wordCount = wordCount / 2 ' since I watch for 2 spaces in a row and call that ONE - I leave separated in list but they all only count as a single keyword.
                    If wordCount = 0 Then wordCount = 1 ' so at least one keyword is reported!
                    '/// end count word matches

                    AlternatePrint = "<tr><td><font face=verdana size=2><a href=""" & HttpUtility.HtmlEncode(CStr(URL(i))) & """" & ">" & HttpUtility.HtmlEncode(CStr(URL(i))) & "</a><br>" & wordCount & " dictionary matches found.</td><td><font face=verdana size=2><a href=" & Chr(34) & HttpUtility.HtmlEncode(CStr(ParentURL(i))) & Chr(34) & ">" & HttpUtility.HtmlEncode(CStr(ParentURL(i))) & "</td></tr>" & vbCrLf
                Else
                    AlternatePrint = "<tr><td><font face=verdana size=2><a href=""" & HttpUtility.HtmlEncode(CStr(URL(i))) & """" & ">" & HttpUtility.HtmlEncode(CStr(URL(i))) & "</a><br>Matched Keyword List : " & OACDictionaryMatch(i) & "</td><td><font face=verdana size=2><a href=" & Chr(34) & HttpUtility.HtmlEncode(CStr(ParentURL(i))) & Chr(34) & ">" & HttpUtility.HtmlEncode(CStr(ParentURL(i))) & "</td></tr>" & vbCrLf
                End If
                Print(myFile, AlternatePrint)
            End If
        Next
        If MatchCount = 0 Then
            Print(myFile, "<tr><td><font face=courier>No matches found.</td><td><font face=courier>&nbsp;N/A</td></tr>")
        End If
        Print(myFile, "</table><br>")

        ' write hate language dictionary matches
        Print(myFile, vbCrLf)
        Print(myFile, vbCrLf)
        Print(myFile, "<font size=2 face=arial color=#000088><b><a name=hl>Hate Language Dictionary</a></b></font><br>")
        Print(myFile, vbCrLf)
        Print(myFile, "<table border=1 bordercolor=#bbbbbb cellpadding=0 cellspacing=0 width=90%>")
        Print(myFile, vbCrLf)
        Print(myFile, "<tr><td bgcolor=#0099CC align=left><font face=verdana size=2 color=#000000>Offending URL</td><td bgcolor=#0099CC align=left><font face=verdana size=2 color=#000000>Found On Page</td></tr>")
        Print(myFile, vbCrLf)

        MatchCount = 0
        For i = 0 To LastIndex
            ' Hate language follows the same pattern as the adult section: either a count of
            ' keywords or the keyword list, depending on m_optionNoReport.
            If URL(i) = Nothing Then Exit For
            If HLDictionaryMatch(i) <> "" Then
                MatchCount = MatchCount + 1
                If m_optionNoReport = True Then

                    '/// begin count word matches
                    tmpKeywords = HLDictionaryMatch(i).ToString()
                    wordCount = 0
                    For c = 1 To tmpKeywords.Length - 1
                        If CStr(tmpKeywords(c)) = " " Then wordCount = wordCount + 1
                    Next
                    wordCount = wordCount / 2 ' since I watch for 2 spaces in a row and call that ONE - I leave separated in list but they all only count as a single keyword.
                    If wordCount = 0 Then wordCount = 1 ' so at least one keyword is reported!
                    '/// end count word matches

                    AlternatePrint = "<tr><td><font face=verdana size=2><a href=""" & HttpUtility.HtmlEncode(CStr(URL(i))) & """" & ">" & HttpUtility.HtmlEncode(CStr(URL(i))) & "</a><br>" & wordCount & " dictionary matches found.</td><td><font face=verdana size=2><a href=" & Chr(34) & HttpUtility.HtmlEncode(CStr(ParentURL(i))) & Chr(34) & ">" & HttpUtility.HtmlEncode(CStr(ParentURL(i))) & "</td></tr>" & vbCrLf
                Else
                    AlternatePrint = "<tr><td><font face=verdana size=2><a href=""" & HttpUtility.HtmlEncode(CStr(URL(i))) & """" & ">" & HttpUtility.HtmlEncode(CStr(URL(i))) & "</a><br>Matched Keyword List : " & HLDictionaryMatch(i) & "</td><td><font face=verdana size=2><a href=" & Chr(34) & HttpUtility.HtmlEncode(CStr(ParentURL(i))) & Chr(34) & ">" & HttpUtility.HtmlEncode(CStr(ParentURL(i))) & "</td></tr>" & vbCrLf
                End If
                Print(myFile, AlternatePrint)
            End If
        Next
        If MatchCount = 0 Then
            Print(myFile, "<tr><td><font face=courier>No matches found.</td><td><font face=courier>&nbsp;N/A</td></tr>")
        End If
        Print(myFile, "</table><br>")

        ' write casino dictionary matches
        Print(myFile, vbCrLf)
        Print(myFile, vbCrLf)
        Print(myFile, "<font size=2 face=arial color=#000088><b><a name=casino>Gambling and Shopping Dictionary</a></b></font><br>")
        Print(myFile, vbCrLf)
        Print(myFile, "<table border=1 bordercolor=#bbbbbb cellpadding=0 cellspacing=0 width=90%>")
        Print(myFile, vbCrLf)
        Print(myFile, "<tr><td bgcolor=#0099CC align=left><font face=verdana size=2 color=#000000>Offending URL</td><td bgcolor=#0099CC align=left><font face=verdana size=2 color=#000000>Found On Page</td></tr>")
        Print(myFile, vbCrLf)

        MatchCount = 0
        For i = 0 To LastIndex
            If URL(i) = Nothing Then Exit For
            If GamblDictionaryMatch(i) <> "" Then
                MatchCount = MatchCount + 1
                ' Unlike the adult and hate sections, gambling rows always show the keyword list,
                ' whatever m_optionNoReport is set to.
                AlternatePrint = "<tr><td><font face=verdana size=2><a href=""" & HttpUtility.HtmlEncode(CStr(URL(i))) & """" & ">" & HttpUtility.HtmlEncode(CStr(URL(i))) & "</a><br>Matched Keyword List : " & GamblDictionaryMatch(i) & "</td><td><font face=verdana size=2><a href=" & Chr(34) & HttpUtility.HtmlEncode(CStr(ParentURL(i))) & Chr(34) & ">" & HttpUtility.HtmlEncode(CStr(ParentURL(i))) & "</td></tr>" & vbCrLf
                Print(myFile, AlternatePrint)
            End If
        Next
        If MatchCount = 0 Then
            Print(myFile, "<tr><td><font face=courier>No matches found.</td><td><font face=courier>&nbsp;N/A</td></tr>")
        End If
        Print(myFile, "</table><br>")

        Print(myFile, vbCrLf)
        Print(myFile, vbCrLf)
        Print(myFile, "<font size=2 face=arial color=#000088><b><a name=user>User-Defined Dictionary</a></b></font><br>")
        Print(myFile, vbCrLf)
        Print(myFile, "<table border=1 bordercolor=#bbbbbb cellpadding=0 cellspacing=0 width=90%>")
        Print(myFile, vbCrLf)
        Print(myFile, "<tr><td bgcolor=#0099CC align=left><font face=verdana size=2 color=#000000>Offending URL</td><td bgcolor=#0099CC align=left><font face=verdana size=2 color=#000000>Found On Page</td></tr>")
        Print(myFile, vbCrLf)

        MatchCount = 0


        ' After a user dictionary error, the table holds one row with m_UserDictErrMsg. No matches
        ' are listed and the "No matches found" row is not written.
        If m_UserDictError = True Then
            Print(myFile, "<tr><td><font face=courier>User dictionary error occurred</td><td><font face=courier>" & m_UserDictErrMsg & "</td></tr>")
        Else
            For i = 0 To LastIndex
                If URL(i) = Nothing Then Exit For
                If UserDictionaryMatch(i) <> "" Then
                    MatchCount = MatchCount + 1
                    AlternatePrint = "<tr><td><font face=verdana size=2><a href=""" & HttpUtility.HtmlEncode(CStr(URL(i))) & """" & ">" & HttpUtility.HtmlEncode(CStr(URL(i))) & "</a><br>Matched Keyword List : " & UserDictionaryMatch(i) & "</td><td><font face=verdana size=2><a href=" & Chr(34) & HttpUtility.HtmlEncode(CStr(ParentURL(i))) & Chr(34) & ">" & HttpUtility.HtmlEncode(CStr(ParentURL(i))) & "</td></tr>" & vbCrLf
                    Print(myFile, AlternatePrint)
                End If
            Next
            If MatchCount = 0 Then
                Print(myFile, "<tr><td><font face=courier>No matches found.</td><td><font face=courier>&nbsp;N/A</td></tr>")
            End If
        End If
        Print(myFile, "</table><br>")

        ' write broken links matches
        Print(myFile, vbCrLf)
        Print(myFile, vbCrLf)
        Print(myFile, "<font size=2 face=arial color=#000088><b><a name=brok>Broken or Redirected Links</a></b></font><br>")
        Print(myFile, vbCrLf)
        Print(myFile, "<table border=1 bordercolor=#bbbbbb cellpadding=0 cellspacing=0 width=90%>")
        Print(myFile, vbCrLf)
        Print(myFile, "<tr><td bgcolor=#0099CC align=left><font face=verdana size=2 color=#000000>Offending URL</td><td bgcolor=#0099CC align=left><font face=verdana size=2 color=#000000>Found On Page</td></tr>")
        Print(myFile, vbCrLf)

        MatchCount = 0
        For i = 0 To LastIndex
            If URL(i) = Nothing Then Exit For
            If LinkStatus(i) <> "" Then
                MatchCount = MatchCount + 1
                ' The row shows the stored status text under the URL. The status came from
                ' TakeResults, as either the broken-link text or the redirect text.
                AlternatePrint = "<tr><td><font face=verdana size=2><a href=""" & HttpUtility.HtmlEncode(CStr(URL(i))) & """" & ">" & HttpUtility.HtmlEncode(CStr(URL(i))) & "</a><br>" & HttpUtility.HtmlEncode(CStr(LinkStatus(i))) & "</td><td><font face=verdana size=2><a href=" & Chr(34) & HttpUtility.HtmlEncode(CStr(ParentURL(i))) & Chr(34) & ">" & HttpUtility.HtmlEncode(CStr(ParentURL(i))) & "</td></tr>" & vbCrLf
                Print(myFile, AlternatePrint)
            End If
        Next

        If MatchCount = 0 Then
            Print(myFile, "<tr><td><font face=courier>No matches found.</td><td><font face=courier>&nbsp;N/A</td></tr>")
        End If
        Print(myFile, "</table><br>")
        Print(myFile, vbCrLf)

        TempLine = ""
        Print(myFile, vbCrLf)
        Print(myFile, "<font size=2 face=arial color=#000088><b><a name=htmldoc>HTML Doctor Findings</a></b></font><br>")
        Print(myFile, vbCrLf)
        Print(myFile, "<table border=1 bordercolor=#bbbbbb cellpadding=0 cellspacing=0 width=90%>")
        Print(myFile, vbCrLf)
        Print(myFile, "<tr><td bgcolor=#0099CC align=left><font face=verdana size=2 color=#000000>Problem Found on URL</td><td bgcolor=#0099CC align=left><font face=verdana size=2 color=#000000>Description</td></tr>")
        Print(myFile, vbCrLf)

        MatchCount = 0
        For i = 0 To LastIndex
            If URL(i) = Nothing Then Exit For
            ' The error, warning and recommendation texts are joined in that order into one
            ' description cell. TempLine is cleared after every entry so that text from one page
            ' never appears in the next row.
            If HTMLError(i) <> "" Or HTMLWarning(i) <> "" Or HTMLRecommendation(i) <> "" Then
                If HTMLError(i) <> "" Then TempLine = TempLine & HTMLError(i)
                If HTMLWarning(i) <> "" Then TempLine = TempLine & HTMLWarning(i)
                If HTMLRecommendation(i) <> "" Then TempLine = TempLine & HTMLRecommendation(i)
                MatchCount = MatchCount + 1
                AlternatePrint = "<tr valign=top><td><font face=verdana size=2><a href=""" & HttpUtility.HtmlEncode(CStr(URL(i))) & """" & ">" & HttpUtility.HtmlEncode(CStr(URL(i))) & "</a></td><td><font face=verdana size=2>" & TempLine & "</td></tr>" & vbCrLf
                Print(myFile, AlternatePrint)
            End If
            TempLine = ""
        Next

        If MatchCount = 0 Then
            Print(myFile, "<tr><td><font face=courier>No problems found.</td><td><font face=courier>&nbsp;N/A</td></tr>")
        End If
        Print(myFile, "</table><br>")


        Print(myFile, vbCrLf)
        Print(myFile, vbCrLf)
        Print(myFile, "</body>")
        Print(myFile, vbCrLf)
        Print(myFile, "</html>")
        Print(myFile, vbCrLf)
        Print(myFile, "<br>")

        ' The file is closed before any email work, so an attachment reads the finished report.
        FileClose(myFile)

        ' m_optionEmailer 0 means no mail and 1 means mail always. With 2, mail goes out only when
        ' some category flagged in the m_mail fields has at least one match. For example, option 2
        ' with m_mailBroken = 1 and TotalBroken = 3 sends, even if every other total is 0.
        If m_optionEmailer = 0 Then Exit Sub

        '  Let's send the report to somebody via email, if options have been set and report contains important matches found
        If m_optionEmailer = 1 OrElse (m_optionEmailer = 2 And m_mailOAC = 1 And TotalAdult >= 1) OrElse (m_optionEmailer = 2 And m_mailHL = 1 And TotalHateLanguage >= 1) OrElse (m_optionEmailer = 2 And m_mailGamb = 1 And TotalShopping >= 1) OrElse (m_optionEmailer = 2 And m_mailUser = 1 And TotalUserDiction >= 1) OrElse (m_optionEmailer = 2 And m_mailBroken = 1 And TotalBroken >= 1) OrElse (m_optionEmailer = 2 And m_mailHTMLRx = 1 And TotalHTMLRx >= 1) Then

        Else
            Exit Sub ' If no messages checked or just the report is checked when nothing important is matched, don't bother doing email stuff.
        End If

        Dim tmpMessage1, tmpMessage2 As MailMessage
        tmpMessage1 = New MailMessage
        tmpMessage2 = New MailMessage
        FormUpdated = FormUpdater("Attempting to Send Email")

        tmpMessage1.BodyFormat = MailFormat.Text
        tmpMessage2.BodyFormat = MailFormat.Text
        tmpMessage1.Priority = MailPriority.Normal
        tmpMessage2.Priority = MailPriority.Normal

        m_Address1 = Trim(m_Address1)
        m_Address2 = Trim(m_Address2)
        m_Address3 = Trim(m_Address3)
        m_Address4 = Trim(m_Address4)

        ' Both a sender (m_Address1) and a main recipient (m_Address2) are required, or no mail is
        ' sent. That makes the checks on those two addresses below always true.
        If m_Address1 = "" Or m_Address2 = "" Then Exit Sub ' do not send email, if no addressing information exists.

        ' The first message goes to m_Address2, with m_Address3 as Cc, and carries the report as
        ' an attachment. The second goes to m_Address4 alone, with no attachment. Both bodies hold
        ' the same summary.
        If m_Address1 <> "" Then tmpMessage1.From = m_Address1
        If m_Address1 <> "" Then tmpMessage2.From = m_Address1
        If m_Address2 <> "" Then tmpMessage1.To = m_Address2
        If m_Address3 <> "" Then tmpMessage1.Cc = m_Address3
        If m_Address4 <> "" Then tmpMessage2.To = m_Address4
        tmpMessage1.Subject = "JalteVo Email Alert for " & Format(Now, "dd") & "-" & Format(Now, "MMM") & "-" & Format(Now, "yyyy") & "  " & Format(Now, "HH:mm:ss")
        tmpMessage2.Subject = "JalteVo Email Alert for " & Format(Now, "dd") & "-" & Format(Now, "MMM") & "-" & Format(Now, "yyyy") & "  " & Format(Now, "HH:mm:ss")

        tmpMessage1.Body = "Report Summary" & ControlChars.NewLine & ControlChars.NewLine
        tmpMessage1.Body = tmpMessage1.Body & "Root URL : " & inpURL & ControlChars.NewLine
        ' The body's scan date shows month, year and time, but no day of the month.
        tmpMessage1.Body = tmpMessage1.Body & "Scan Date : " & Format(Now, "MMM") & "-" & Format(Now, "yyyy") & "  " & Format(Now, "HH:mm:ss") & ControlChars.NewLine & ControlChars.NewLine
        tmpMessage1.Body = tmpMessage1.Body & CStr(TotalAdult) & " : Adult Content dictionary keyword matches" & ControlChars.NewLine
        tmpMessage1.Body = tmpMessage1.Body & CStr(TotalHateLanguage) & " : Hate Language dictionary keyword matches" & ControlChars.NewLine
        tmpMessage1.Body = tmpMessage1.Body & CStr(TotalShopping) & " : Gambling, Sports, Shopping dictionary keyword matches" & ControlChars.NewLine
        tmpMessage1.Body = tmpMessage1.Body & CStr(TotalUserDiction) & " : User-Defined dictionary keyword matches" & ControlChars.NewLine
        tmpMessage1.Body = tmpMessage1.Body & CStr(TotalBroken) & " : Broken or Redirected Links Found" & ControlChars.NewLine
        tmpMessage1.Body = tmpMessage1.Body & CStr(TotalHTMLRx) & " : HTML Doctor Findings" & ControlChars.NewLine

        tmpMessage2.Body = "Report Summary" & ControlChars.NewLine & ControlChars.NewLine
        tmpMessage2.Body = tmpMessage2.Body & "Root URL : " & inpURL & ControlChars.NewLine
        tmpMessage2.Body = tmpMessage2.Body & "Scan Date : " & Format(Now, "MMM") & "-" & Format(Now, "yyyy") & "  " & Format(Now, "HH:mm:ss") & ControlChars.NewLine & ControlChars.NewLine
        tmpMessage2.Body = tmpMessage2.Body & CStr(TotalAdult) & " : Adult Content dictionary keyword matches" & ControlChars.NewLine
        tmpMessage2.Body = tmpMessage2.Body & CStr(TotalHateLanguage) & " : Hate Language dictionary keyword matches" & ControlChars.NewLine
        tmpMessage2.Body = tmpMessage2.Body & CStr(TotalShopping) & " : Gambling, Sports, Shopping dictionary keyword matches" & ControlChars.NewLine
        tmpMessage2.Body = tmpMessage2.Body & CStr(TotalUserDiction) & " : User-Defined dictionary keyword matches" & ControlChars.NewLine
        tmpMessage2.Body = tmpMessage2.Body & CStr(TotalBroken) & " : Broken or Redirected Links Found" & ControlChars.NewLine
        tmpMessage2.Body = tmpMessage2.Body & CStr(TotalHTMLRx) & " : HTML Doctor Findings" & ControlChars.NewLine

        Try
            ' The report is attached only if the file exists. Any exception is caught, its message
            ' is kept only in tmpKeywords, and the mail still goes out without the attachment.
            If Len(Filename) > 0 And Len(Dir(Filename)) > 0 Then tmpMessage1.Attachments.Add(New MailAttachment(Filename))
        Catch ex As Exception
            tmpKeywords = ex.Message
        End Try

        Try
            m_SMTPServer = Trim(m_SMTPServer)
            If m_SMTPServer <> "" Then SmtpMail.SmtpServer = m_SMTPServer ' if none is set in Tools/Options, send directly to recipient's SMTP (as long as it exists and can be accessed, then.)
            ' Any recipient that equals the listed address or contains a listed domain
            ' (CompareMethod.Text, so case is ignored) ends the method before either message is
            ' sent. A match on m_Address4 alone also stops the first message.
            If m_Address2 = "owner@isp.example" Then Exit Sub
            BlockedDomain = "vendor-shop.example"
            If InStr(1, m_Address2, BlockedDomain, CompareMethod.Text) > 0 Then Exit Sub
            BlockedDomain = "vendor-home.example"
            If InStr(1, m_Address2, BlockedDomain, CompareMethod.Text) > 0 Then Exit Sub
            If m_Address3 = "owner@isp.example" Then Exit Sub
            BlockedDomain = "vendor-shop.example"
            If InStr(1, m_Address3, BlockedDomain, CompareMethod.Text) > 0 Then Exit Sub
            BlockedDomain = "vendor-home.example"
            If InStr(1, m_Address3, BlockedDomain, CompareMethod.Text) > 0 Then Exit Sub
            If m_Address4 = "owner@isp.example" Then Exit Sub
            BlockedDomain = "vendor-shop.example"
            If InStr(1, m_Address4, BlockedDomain, CompareMethod.Text) > 0 Then Exit Sub
            BlockedDomain = "vendor-home.example"
            If InStr(1, m_Address4, BlockedDomain, CompareMethod.Text) > 0 Then Exit Sub

            If m_Address2 <> "" Then SmtpMail.Send(tmpMessage1)
            ' The second message is sent only when m_Address4 is set. It goes out after the first
            ' message, so a failure sending the first skips it.
            If m_Address4 <> "" Then SmtpMail.Send(tmpMessage2)

            ' Send mail automatically
        Catch ex As Exception
            ' The dialog waits until someone dismisses it. In a scheduled run, Timer2 is enabled
            ' only after this method returns, so the window does not close itself until the dialog
            ' is gone.
            System.Windows.Forms.MessageBox.Show("A mail error occurred - " & ex.Message, "Mail Send Error", System.Windows.Forms.MessageBoxButtons.OK)
        End Try

        tmpMessage1 = Nothing
        tmpMessage2 = Nothing
    End Sub

#End Region

End Class
