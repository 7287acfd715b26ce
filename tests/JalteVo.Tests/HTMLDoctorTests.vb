''' <summary>
''' Checks the HTMLDoctor rules against one page that meets every rule they test. Each rule is
''' called by name through CallByName and returns True when it finds something, and Initialize must
''' run after WebString is set and before any rule. The theory breaks the clean page with one string
''' replacement per case, then checks that the finding is filed under exactly one of Errors,
''' Warnings or Recommendations with a "Kind : " prefix. The last test shows that a second
''' Initialize clears what earlier rules filed.
''' </summary>
Public Class HTMLDoctorTests

    ''' <summary>
    ''' Carries every feature the rules look for: a doctype, lang, charset, description, one title,
    ''' a body id, image alt and size, descriptive link text, a closed table, a form action, a
    ''' titled iframe and a closed comment.
    ''' </summary>
    Private Const CleanPage As String = "<!DOCTYPE html><html lang=""en""><head><meta charset=""utf-8"">" &
        "<meta name=""description"" content=""Shop""><title>Shop</title></head><body id=""top"">" &
        "<img src=""a.png"" alt=""A"" width=""10"" height=""10""><a href=""/about.html"">About us</a>" &
        "<table><tr><td>1</td></tr></table><form action=""/find""></form><iframe src=""/map.html"" title=""Map""></iframe>" &
        "<!-- note --></body></html>"

    ''' <summary>
    ''' Fails at once if the rule found nothing, and otherwise returns the doctor so its filed text
    ''' can be read.
    ''' </summary>
    Private Shared Function Examine(ByVal page As String, ByVal rule As String) As HTMLDoctor
        Dim doctor As New HTMLDoctor
        doctor.WebString = page
        doctor.Initialize()
        Assert.True(CBool(CallByName(doctor, rule, CallType.Method)), rule & " found nothing")
        Return doctor
    End Function

    <Fact>
    Public Sub CleanPagePassesEveryRule()
        Dim doctor As New HTMLDoctor
        doctor.WebString = CleanPage
        doctor.Initialize()
        For Each rule As String In {"Rule01", "Rule02", "Rule03", "Rule04", "Rule06", "Rule07", "Rule08", "Rule10", "Rule11", "Rule12", "Rule13",
                                    "Rule14", "Rule16", "Rule17", "Rule18", "Rule19", "Rule20", "Rule22", "Rule23", "Rule24", "Rule28", "Rule29"}
            Assert.False(CBool(CallByName(doctor, rule, CallType.Method)), rule)
        Next
        ' None of the rules called above filed any text.
        Assert.Equal("", doctor.Errors & doctor.Warnings & doctor.Recommendations)
    End Sub

    <Theory>
    <InlineData("Error", "Rule01", "<title>Shop</title>", "", "The page has no TITLE element.")>
    <InlineData("Error", "Rule04", "<body id=""top"">", "", "The page has no BODY element.")>
    <InlineData("Error", "Rule06", "<head>", "", "The page has no HEAD element.")>
    <InlineData("Error", "Rule07", "<title>Shop</title>", "<title> </title>", "The page's TITLE is empty.")>
    <InlineData("Error", "Rule08", "<title>Shop</title>", "<title>Shop</title><title>Again</title>", "The page has more than one TITLE element.")>
    <InlineData("Error", "Rule13", "href=""/about.html""", "href=""""", "1 link(s) have an empty HREF.")>
    <InlineData("Error", "Rule16", "</table>", "", "TABLE start and end tags do not match up.")>
    <InlineData("Error", "Rule17", "<table>", "<table id=""top"">", "The ID ""top"" is used more than once.")>
    <InlineData("Error", "Rule29", "<!-- note -->", "<!-- note", "A comment is opened and never closed")>
    <InlineData("Warning", "Rule02", "<!DOCTYPE html>", "", "The page does not declare a DOCTYPE.")>
    <InlineData("Warning", "Rule03", " alt=""A""", "", "1 image(s) have no ALT text.")>
    <InlineData("Warning", "Rule11", "<meta charset=""utf-8"">", "", "The page does not declare its character set.")>
    <InlineData("Warning", "Rule12", "<table>", "<center><font size=2>Hi</font></center><table>", "2 deprecated tag(s)")>
    <InlineData("Warning", "Rule20", "<form action=""/find"">", "<form>", "1 FORM(s) have no ACTION.")>
    <InlineData("Warning", "Rule28", " title=""Map""", "", "1 FRAME or IFRAME element(s) have no TITLE.")>
    <InlineData("Recommendation", "Rule10", "<meta name=""description"" content=""Shop"">", "", "Add a META description for search engines.")>
    <InlineData("Recommendation", "Rule14", "href=""/about.html""", "href=""javascript:go()""", "1 link(s) need JavaScript")>
    <InlineData("Recommendation", "Rule18", " width=""10"" height=""10""", "", "1 image(s) give no WIDTH and HEIGHT")>
    <InlineData("Recommendation", "Rule19", "<table>", "<table style=""color:red"">", "1 element(s) carry inline STYLE")>
    <InlineData("Recommendation", "Rule22", "About us", "click here", "1 link(s) say ""click here""")>
    <InlineData("Recommendation", "Rule24", " lang=""en""", "", "Give the page's language in the HTML element's LANG attribute.")>
    Public Sub EachRuleFilesItsFinding(ByVal kind As String, ByVal rule As String, ByVal clean As String, ByVal broken As String, ByVal finding As String)
        ' For example, Rule07 turns "<title>Shop</title>" into "<title> </title>" and must file
        ' "Error : The page's TITLE is empty." under Errors.
        Dim doctor As HTMLDoctor = Examine(CleanPage.Replace(clean, broken), rule)
        ' The kind plus "s" names the list to read: Errors, Warnings or Recommendations.
        Dim filed As String = CStr(Member(doctor, kind & "s"))
        Assert.Contains(kind & " : " & finding, filed)
        ' The three lists joined equal the one list read, so the other two stayed empty.
        Assert.Equal(filed, doctor.Errors & doctor.Warnings & doctor.Recommendations)
    End Sub

    <Fact>
    Public Sub HeavyPageIsWarnedAndInitializeClearsTheLastFindings()
        ' Adds 100,001 characters to the clean page so the size rule fires.
        Dim doctor As HTMLDoctor = Examine(CleanPage & New String("x"c, 100001), "Rule23")
        Assert.Contains("larger than 100 KB", doctor.Warnings)
        doctor.WebString = CleanPage
        ' A new page and a second Initialize must leave no findings from the earlier run.
        doctor.Initialize()
        Assert.False(doctor.Rule23())
        Assert.Equal("", doctor.Errors & doctor.Warnings & doctor.Recommendations)
    End Sub

End Class
