Imports System.IO

Public Class Form1Tests

    <Fact>
    Public Sub StartLoadsFirstRunDefaultsMakesFoldersAndShowsHelp()
        ' An empty registry key and no Reports folder make the start take the first-run path.
        ClearOptions()
        Dim reports As String = Path.Combine(ProgramFolder(), "Reports")
        If Directory.Exists(reports) Then Directory.Delete(reports, True)

        Dim main As Form1 = StartMain()

        Assert.True(Directory.Exists(reports))
        ' Expected first-run values: 30 time-out, 200 spider limit, 25 scan limit, 50 threads, OAC
        ' on, HTML Doctor off and scheduler 0.
        Assert.Equal(30, Member(main, "optionTimeOut"))
        Assert.Equal(200, Member(main, "optionSpiderLimit"))
        Assert.Equal(25, Member(main, "optionScanLimit"))
        Assert.Equal(50, Member(main, "optionThreadNum"))
        Assert.Equal(True, Member(main, "optionScanOAC"))
        Assert.Equal(False, Member(main, "optionScanHTMLDoctor"))
        Assert.Equal(0, Member(main, "optionScheduler"))
        Assert.Equal(Member(main, "optionHelpPath") & "help.html", Browser(main).LocationURL)
        Assert.Contains("JalteVo Lite Help", Browser(main).Text)
        main.Dispose()
    End Sub

    <Fact>
    Public Sub OptionsOkIsSavedAndReadBackAndCancelRollsBack()
        ClearOptions()
        Dim main As Form1 = StartMain()
        ' The first dialog saves a 45 time-out with OK. The second sets the spider limit to 7 but
        ' is cancelled.
        WhileModal(Sub() Click(main, "mnuOptions"),
                   Sub(f)
                       If TypeOf f Is OptionsForm Then
                           CType(Member(f, "UpDnTimeOut"), NumericUpDown).Value = 45
                           Click(f, "ButtonOK")
                       End If
                   End Sub)
        WhileModal(Sub() Click(main, "mnuOptions"),
                   Sub(f)
                       If TypeOf f Is OptionsForm Then
                           CType(Member(f, "UpDnSpider"), NumericUpDown).Value = 7
                           Click(f, "ButtonCancel")
                       End If
                   End Sub)
        main.Dispose()

        ' A fresh, unshown Form1 reads the options straight from the registry, so 45 proves OK
        ' saved and 200 proves Cancel saved nothing.
        Dim restarted As New Form1
        CallPrivate(restarted, "GetRegistryData2")
        Assert.Equal(45, Member(restarted, "optionTimeOut"))
        Assert.Equal(200, Member(restarted, "optionSpiderLimit"))
    End Sub

    <Fact>
    Public Sub OptionsGuardAllScansOffAndAskAgreementBeforePublishingKeywords()
        ClearOptions()
        Dim main As Form1 = StartMain()
        Dim messages As New List(Of String)
        Dim pressed As Boolean = False
        WhileModal(Sub() Click(main, "mnuOptions"),
                   Sub(f)
                       If MessageText(f) IsNot Nothing Then
                           messages.Add(MessageText(f))
                           Answer(f, If(MessageText(f).Contains("older than 18"), "Yes", "OK"))
                       ElseIf TypeOf f Is OptionsForm And Not pressed Then
                           pressed = True
                           ' Unticks all seven scan kinds, so OK meets the all-off guard.
                           For Each box As String In {"CheckBoxOAC", "CheckBoxHL", "CheckBoxCasino", "CheckBoxUser", "CheckBoxBrokenLinks", "CheckBoxRedirectLinks", "CheckBoxHTMLDoctor"}
                               CType(Member(f, box), CheckBox).Checked = False
                           Next
                           ' Posted with BeginInvoke so this tick returns before the clicks run.
                           ' Unticking NoReport raises the age question, and each OK may open a
                           ' message box.
                           f.BeginInvoke(New Action(Sub()
                                                        CType(Member(f, "CheckBoxNoReport"), CheckBox).Checked = False
                                                        Click(f, "ButtonOK")
                                                        Click(f, "ButtonOK")
                                                    End Sub))
                       End If
                   End Sub)
        main.Dispose()

        ' Two OK presses give only one all-off warning, after the age question. The saved result
        ' is OAC on with HL and NoReport off.
        Assert.Equal(2, messages.Count)
        Assert.Contains("older than 18", messages(0))
        Assert.Contains("turned off all scan options", messages(1))
        Dim restarted As New Form1
        CallPrivate(restarted, "GetRegistryData2")
        Assert.Equal(True, Member(restarted, "optionScanOAC"))
        Assert.Equal(False, Member(restarted, "optionScanHL"))
        Assert.Equal(False, Member(restarted, "optionNoReport"))
    End Sub

    <Fact>
    Public Sub AboutShowsTheSplashWithItsButtonWhichClosesIt()
        Dim main As Form1 = StartMain()
        Dim seen As String = ""
        WhileModal(Sub() Click(main, "mnuAbout"),
                   Sub(f)
                       ' The splash also shows at start without its button, so only the About
                       ' instance, with Button1 visible, is answered.
                       If TypeOf f Is Splash AndAlso CType(Member(f, "Button1"), Button).Visible Then
                           seen = f.Controls.Cast(Of Control).First(Function(c) TypeOf c Is Label).Text
                           Click(f, "Button1")
                       End If
                   End Sub)
        Assert.Equal("JalteVo Lite Version 1.6.1", seen)
        main.Dispose()
    End Sub

    <Fact>
    Public Sub SecondStartEndsAtOnceAndLeavesTheFirstRunning()
        ' Runs the built program under mono from its own folder, as a user would start it.
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(ProgramFolder(), "JalteVo.exe") & """") With {.UseShellExecute = False, .WorkingDirectory = ProgramFolder()}
        Dim first As Process = Process.Start(start)
        Try
            Threading.Thread.Sleep(8000)
            Dim second As Process = Process.Start(start)
            ' The first instance gets 8 seconds to start. The second must exit within 10 seconds
            ' while the first keeps running.
            Assert.True(second.WaitForExit(10000))
            Assert.False(first.HasExited)
        Finally
            If Not first.HasExited Then first.Kill()
        End Try
    End Sub

End Class
