Imports System.Text.RegularExpressions

''' <summary>
''' HTML Doctor: examines one page for common HTML problems. SpiderForm.HTMLHandler hands it the
''' page in WebString and calls Initialize, then the rules. Each rule returns True when it finds its
''' problem and files the finding, in words, in Errors, Warnings or Recommendations; each finding
''' ends in a line break, since the report prints them as they are.
''' </summary>
Public Class HTMLDoctor

    Public WebString As String
    Public Errors As String
    Public Warnings As String
    Public Recommendations As String

    ' clears the last page's findings
    Public Function Initialize() As Boolean
        Errors = ""
        Warnings = ""
        Recommendations = ""
        If WebString Is Nothing Then WebString = ""
        Return True
    End Function

    Private Function Count(ByVal pattern As String) As Integer
        Return Regex.Matches(WebString, pattern, RegexOptions.IgnoreCase Or RegexOptions.Singleline).Count
    End Function

    Private Function FileError(ByVal finding As String) As Boolean
        Errors = Errors & "Error : " & finding & "<br>"
        Return True
    End Function

    Private Function FileWarning(ByVal finding As String) As Boolean
        Warnings = Warnings & "Warning : " & finding & "<br>"
        Return True
    End Function

    Private Function FileRecommendation(ByVal finding As String) As Boolean
        Recommendations = Recommendations & "Recommendation : " & finding & "<br>"
        Return True
    End Function

    'the page has no TITLE element
    Public Function Rule01() As Boolean
        If Count("<title[\s>]") = 0 Then Return FileError("The page has no TITLE element.")
        Return False
    End Function

    'no DOCTYPE declaration
    Public Function Rule02() As Boolean
        If Count("<!doctype\s") = 0 Then Return FileWarning("The page does not declare a DOCTYPE.")
        Return False
    End Function

    'images without alternative text
    Public Function Rule03() As Boolean
        Dim n As Integer = Count("<img\b(?![^>]*\balt\s*=)[^>]*>")
        If n > 0 Then Return FileWarning(n & " image(s) have no ALT text.")
        Return False
    End Function

    'no BODY element
    Public Function Rule04() As Boolean
        If Count("<body[\s>]") = 0 Then Return FileError("The page has no BODY element.")
        Return False
    End Function

    'no HEAD element
    Public Function Rule06() As Boolean
        If Count("<head[\s>]") = 0 Then Return FileError("The page has no HEAD element.")
        Return False
    End Function

    'the title is empty
    Public Function Rule07() As Boolean
        If Count("<title[^>]*>\s*</title>") > 0 Then Return FileError("The page's TITLE is empty.")
        Return False
    End Function

    'more than one title
    Public Function Rule08() As Boolean
        If Count("<title[\s>]") > 1 Then Return FileError("The page has more than one TITLE element.")
        Return False
    End Function

    'no meta description for search engines
    Public Function Rule10() As Boolean
        If Count("<meta\b[^>]*name\s*=\s*[""']?description") = 0 Then Return FileRecommendation("Add a META description for search engines.")
        Return False
    End Function

    'no character set declared
    Public Function Rule11() As Boolean
        If Count("<meta\b[^>]*charset\s*=") = 0 Then Return FileWarning("The page does not declare its character set.")
        Return False
    End Function

    'deprecated presentational tags
    Public Function Rule12() As Boolean
        Dim n As Integer = Count("<(font|center|blink|marquee|basefont|strike)[\s>]")
        If n > 0 Then Return FileWarning(n & " deprecated tag(s) (FONT, CENTER, BLINK, MARQUEE, BASEFONT, STRIKE) are used.")
        Return False
    End Function

    'links with an empty address
    Public Function Rule13() As Boolean
        Dim n As Integer = Count("<a\b[^>]*\bhref\s*=\s*(""""|'')")
        If n > 0 Then Return FileError(n & " link(s) have an empty HREF.")
        Return False
    End Function

    'links that only JavaScript can follow
    Public Function Rule14() As Boolean
        Dim n As Integer = Count("\bhref\s*=\s*[""']?\s*javascript:")
        If n > 0 Then Return FileRecommendation(n & " link(s) need JavaScript to be followed.")
        Return False
    End Function

    'unbalanced tables
    Public Function Rule16() As Boolean
        If Count("<table[\s>]") <> Count("</table\s*>") Then Return FileError("TABLE start and end tags do not match up.")
        Return False
    End Function

    'the same ID used twice
    Public Function Rule17() As Boolean
        Dim seen As New Collections.Generic.HashSet(Of String)
        For Each m As Match In Regex.Matches(WebString, "\sid\s*=\s*[""']?([^\s""'>]+)", RegexOptions.IgnoreCase)
            If Not seen.Add(m.Groups(1).Value) Then Return FileError("The ID """ & m.Groups(1).Value & """ is used more than once.")
        Next
        Return False
    End Function

    'images without width and height
    Public Function Rule18() As Boolean
        Dim n As Integer = Count("<img\b(?![^>]*\bwidth\s*=)(?![^>]*\bheight\s*=)[^>]*>")
        If n > 0 Then Return FileRecommendation(n & " image(s) give no WIDTH and HEIGHT, so the page reflows as they load.")
        Return False
    End Function

    'inline styles
    Public Function Rule19() As Boolean
        Dim n As Integer = Count("<[a-z][^>]*\sstyle\s*=")
        If n > 0 Then Return FileRecommendation(n & " element(s) carry inline STYLE attributes; a style sheet is easier to keep.")
        Return False
    End Function

    'forms without an action
    Public Function Rule20() As Boolean
        Dim n As Integer = Count("<form\b(?![^>]*\baction\s*=)[^>]*>")
        If n > 0 Then Return FileWarning(n & " FORM(s) have no ACTION.")
        Return False
    End Function

    '"click here" link text
    Public Function Rule22() As Boolean
        Dim n As Integer = Count("<a\b[^>]*>\s*click here\s*</a>")
        If n > 0 Then Return FileRecommendation(n & " link(s) say ""click here""; link text should tell where it leads.")
        Return False
    End Function

    'a heavy page
    Public Function Rule23() As Boolean
        If WebString.Length > 100000 Then Return FileWarning("The page is larger than 100 KB (" & WebString.Length & " characters) and loads slowly.")
        Return False
    End Function

    'no language given
    Public Function Rule24() As Boolean
        If Count("<html\b[^>]*\blang\s*=") = 0 Then Return FileRecommendation("Give the page's language in the HTML element's LANG attribute.")
        Return False
    End Function

    'frames without a title
    Public Function Rule28() As Boolean
        Dim n As Integer = Count("<i?frame\b(?![^>]*\btitle\s*=)[^>]*>")
        If n > 0 Then Return FileWarning(n & " FRAME or IFRAME element(s) have no TITLE.")
        Return False
    End Function

    'a comment that is never closed
    Public Function Rule29() As Boolean
        If Count("<!--") > Count("-->") Then Return FileError("A comment is opened and never closed, which hides the rest of the page.")
        Return False
    End Function

End Class
