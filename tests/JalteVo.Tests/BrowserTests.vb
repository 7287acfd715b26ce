Imports System.IO

Public Class BrowserTests

    ''' <summary>
    ''' Presses a toolbar button by its position in ToolBar1's Buttons collection by calling the
    ''' form's private click handler directly. The test below relies on this order: index 3 returns
    ''' to the previous page, 4 goes forward again, and 7 opens the vendor's home page.
    ''' </summary>
    Private Shared Sub Toolbar(ByVal main As Form1, ByVal index As Integer)
        Dim bar As ToolBar = CType(Member(main, "ToolBar1"), ToolBar)
        CallPrivate(main, "ToolBar1_ButtonClick", bar, New ToolBarButtonClickEventArgs(bar.Buttons(index)))
    End Sub

    <Fact>
    Public Sub AddressBoxToolbarAndHistoryNavigate()
        ' The main window opens on the help page, so help holds the first address in the browser's
        ' history.
        Dim main As Form1 = StartMain()
        Dim web As AxSHDocVw.AxWebBrowser = Browser(main)
        Dim help As String = web.LocationURL
        Dim nav As ComboBox = CType(Member(main, "NavBox"), ComboBox)
        Dim page As String = Member(main, "optionHelpPath") & "techquestion.html"

        nav.Text = page
        ' Pressing Enter in NavBox is what navigates, so the key handler is called with an Enter
        ' key event.
        CallPrivate(main, "NavBox_KeyDown", nav, New KeyEventArgs(Keys.Enter))
        Assert.Equal(page, web.LocationURL)
        Assert.Contains("<h2>Tech Question</h2>", web.Text)
        ' Going to page pushed help onto the back stack. Back pops help and pushes page onto the
        ' forward stack, and Forward then pops page again.
        Toolbar(main, 3)
        Assert.Equal(help, web.LocationURL)
        Toolbar(main, 4)
        Assert.Equal(page, web.LocationURL)
        Toolbar(main, 7)
        ' This address has no trailing slash, unlike the vendor menu items' addresses, and the
        ' check is an exact string match.
        Assert.Equal("http://www.scanner-vendor.example", web.LocationURL)
        Assert.Equal("Navigation Complete", CType(Member(main, "StatusBar1"), StatusBar).Text)
        ' Choosing an earlier address from the list navigates to it. After six page changes across
        ' three distinct addresses, the list holds three entries.
        nav.SelectedIndex = nav.Items.IndexOf(help)
        Assert.Equal(help, web.LocationURL)
        Assert.Equal(3, nav.Items.Count)
        main.Dispose()
    End Sub

    <Theory>
    <InlineData("mnuHelp", "help.html", "JalteVo Lite Help")>
    <InlineData("MenuItem8", "enhancement.html", "<h2>Enhancement Request</h2>")>
    <InlineData("MenuItem9", "problemreport.html", "<h2>Problem Report</h2>")>
    <InlineData("MenuItem10", "techquestion.html", "<h2>Tech Question</h2>")>
    Public Sub HelpAndFeedbackPagesOpenFromTheHelpFolder(ByVal item As String, ByVal page As String, ByVal heading As String)
        Dim main As Form1 = StartMain()
        ' Leaves the help page first, so that even mnuHelp must change LocationURL for the check
        ' to pass.
        Toolbar(main, 7)
        Click(main, item)
        Assert.Equal(Member(main, "optionHelpPath") & page, Browser(main).LocationURL)
        Assert.Contains(heading, Browser(main).Text)
        main.Dispose()
    End Sub

    <Theory>
    <InlineData("MenuXAlert", "http://www.scanner-vendor.example/")>
    <InlineData("mnuHowToPurchase1", "http://www.scanner-vendor.example/howtobuy.html")>
    <InlineData("mnuHowToPurchase3", "http://www.scanner-vendor.example/howtobuy.html")>
    Public Sub VendorPagesOpen(ByVal item As String, ByVal address As String)
        Dim main As Form1 = StartMain()
        Click(main, item)
        Assert.Equal(address, Browser(main).LocationURL)
        main.Dispose()
    End Sub

    <Fact>
    Public Sub OpenReportShowsTheChosenFileAndCancelKeepsThePage()
        Dim main As Form1 = StartMain()
        Dim report As String = Path.Combine(ProgramFolder(), "Reports", "chosen.html")
        File.WriteAllText(report, "<html><body>Chosen report</body></html>")
        Dim answered As Boolean = False
        ' The timer handler skips the main window and answers the open dialog only once. It types
        ' the path into its editable combo box and presses Open, whose caption may carry an
        ' ampersand.
        WhileModal(Sub() Click(main, "mnuOpenReport"),
                   Sub(f)
                       If answered Or TypeOf f Is Form1 Then Exit Sub
                       answered = True
                       AllControls(f).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = report
                       CType(AllControls(f).First(Function(c) TypeOf c Is Button AndAlso c.Text.Replace("&", "") = "Open"), Button).PerformClick()
                   End Sub)
        Assert.Equal(report, Browser(main).LocationURL)
        Assert.Contains("Chosen report", Browser(main).Text)
        ' Returns to help first, so that after Cancel the browser must still show help.html.
        Click(main, "mnuHelp")
        WhileModal(Sub() Click(main, "mnuOpenReport"),
                   Sub(f)
                       If TypeOf f Is Form1 Then Exit Sub
                       CType(AllControls(f).First(Function(c) TypeOf c Is Button AndAlso c.Text.Replace("&", "") = "Cancel"), Button).PerformClick()
                   End Sub)
        Assert.Equal(Member(main, "optionHelpPath") & "help.html", Browser(main).LocationURL)
        main.Dispose()
    End Sub

    <Fact>
    Public Sub PrintAndPageSetupHandThePageToTheBrowserWithoutError()
        Dim main As Form1 = StartMain()
        Dim other As Boolean = False
        ' Both menu items reach the browser's ExecWB, which takes the command and does nothing.
        ' The test fails if any window other than Form1 appears while they run.
        WhileModal(Sub()
                       Click(main, "mnuPrintReport")
                       Click(main, "MenuItem19")
                   End Sub,
                   Sub(f) other = other Or Not TypeOf f Is Form1)
        Assert.False(other)
        main.Dispose()
    End Sub

    <Fact>
    Public Sub TrayRestoreAndDoubleClickBringBackTheHiddenWindow()
        Dim main As Form1 = StartMain()
        ' The window is hidden before each way back, so each check proves that one path alone
        ' restored it.
        main.Hide()
        Click(main, "MenuItem6")
        Assert.True(main.Visible)
        main.Hide()
        CallPrivate(main, "NotifyIcon1_DoubleClick", Nothing, EventArgs.Empty)
        Assert.True(main.Visible)
        main.Dispose()
    End Sub

    ''' <summary>
    ''' Flattens the control tree depth-first, listing each control followed by all its descendants,
    ''' because a dialog's buttons and boxes may sit inside containers.
    ''' </summary>
    Private Shared Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

End Class
