Public Class HTMLDoctorTests

    Private Const CleanPage As String = "<!DOCTYPE html><html lang=""en""><head><meta charset=""utf-8"">" &
        "<meta name=""description"" content=""Shop""><title>Shop</title></head><body id=""top"">" &
        "<img src=""a.png"" alt=""A"" width=""10"" height=""10""><a href=""/about.html"">About us</a>" &
        "<table><tr><td>1</td></tr></table><form action=""/find""></form><iframe src=""/map.html"" title=""Map""></iframe>" &
        "<!-- note --></body></html>"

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
        Assert.Equal("", doctor.Errors & doctor.Warnings & doctor.Recommendations)
    End Sub

    <Theory>
    <InlineData("Rule01", "<title>Shop</title>", "", "The page has no TITLE element.")>
    <InlineData("Rule04", "<body id=""top"">", "", "The page has no BODY element.")>
    <InlineData("Rule06", "<head>", "", "The page has no HEAD element.")>
    <InlineData("Rule07", "<title>Shop</title>", "<title> </title>", "The page's TITLE is empty.")>
    <InlineData("Rule08", "<title>Shop</title>", "<title>Shop</title><title>Again</title>", "more than one TITLE")>
    <InlineData("Rule13", "href=""/about.html""", "href=""""", "1 link(s) have an empty HREF.")>
    <InlineData("Rule16", "</table>", "", "TABLE start and end tags do not match up.")>
    <InlineData("Rule17", "<table>", "<table id=""top"">", "The ID ""top"" is used more than once.")>
    <InlineData("Rule29", "<!-- note -->", "<!-- note", "A comment is opened and never closed")>
    Public Sub ErrorRulesFileErrors(ByVal rule As String, ByVal clean As String, ByVal broken As String, ByVal finding As String)
        Dim doctor As HTMLDoctor = Examine(CleanPage.Replace(clean, broken), rule)
        Assert.Contains("Error : ", doctor.Errors)
        Assert.Contains(finding, doctor.Errors)
    End Sub

    <Theory>
    <InlineData("Rule02", "<!DOCTYPE html>", "", "does not declare a DOCTYPE")>
    <InlineData("Rule03", " alt=""A""", "", "1 image(s) have no ALT text.")>
    <InlineData("Rule11", "<meta charset=""utf-8"">", "", "does not declare its character set")>
    <InlineData("Rule12", "<table>", "<center><font size=2>Hi</font></center><table>", "2 deprecated tag(s)")>
    <InlineData("Rule20", "<form action=""/find"">", "<form>", "1 FORM(s) have no ACTION.")>
    <InlineData("Rule28", " title=""Map""", "", "1 FRAME or IFRAME element(s) have no TITLE.")>
    Public Sub WarningRulesFileWarnings(ByVal rule As String, ByVal clean As String, ByVal broken As String, ByVal finding As String)
        Dim doctor As HTMLDoctor = Examine(CleanPage.Replace(clean, broken), rule)
        Assert.Contains("Warning : ", doctor.Warnings)
        Assert.Contains(finding, doctor.Warnings)
    End Sub

    <Theory>
    <InlineData("Rule10", "<meta name=""description"" content=""Shop"">", "", "META description")>
    <InlineData("Rule14", "href=""/about.html""", "href=""javascript:go()""", "1 link(s) need JavaScript")>
    <InlineData("Rule18", " width=""10"" height=""10""", "", "1 image(s) give no WIDTH and HEIGHT")>
    <InlineData("Rule19", "<table>", "<table style=""color:red"">", "1 element(s) carry inline STYLE")>
    <InlineData("Rule22", "About us", "click here", "say ""click here""")>
    <InlineData("Rule24", " lang=""en""", "", "LANG attribute")>
    Public Sub RecommendationRulesFileRecommendations(ByVal rule As String, ByVal clean As String, ByVal broken As String, ByVal finding As String)
        Dim doctor As HTMLDoctor = Examine(CleanPage.Replace(clean, broken), rule)
        Assert.Contains("Recommendation : ", doctor.Recommendations)
        Assert.Contains(finding, doctor.Recommendations)
    End Sub

    <Fact>
    Public Sub HeavyPageIsWarnedAndInitializeClearsTheLastFindings()
        Dim doctor As HTMLDoctor = Examine(CleanPage & New String("x"c, 100001), "Rule23")
        Assert.Contains("larger than 100 KB", doctor.Warnings)
        doctor.WebString = CleanPage
        doctor.Initialize()
        Assert.False(doctor.Rule23())
        Assert.Equal("", doctor.Errors & doctor.Warnings & doctor.Recommendations)
    End Sub

End Class
