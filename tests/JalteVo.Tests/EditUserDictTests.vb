Imports System.IO

Public Class EditUserDictTests

    ' the command lines of the running editor stand-ins
    Private Shared Function Editors() As String()
        Return Directory.GetDirectories("/proc").Select(Function(d) Path.Combine(d, "cmdline")).Where(Function(f) File.Exists(f)) _
            .Select(Function(f)
                        Try
                            Return File.ReadAllText(f)
                        Catch
                            Return ""
                        End Try
                    End Function).Where(Function(c) c.Contains("notepad.exe")).ToArray()
    End Function

    <Fact>
    Public Sub EditUserDictionaryStartsTheEditorOnTheQuotedDictionaryPath()
        ClearOptions()
        Dim dictionaries As String = Path.Combine(Path.GetTempPath(), "user dictionaries") & Path.DirectorySeparatorChar
        Directory.CreateDirectory(dictionaries)
        File.WriteAllText(dictionaries & "UserDict.txt", "widget")
        ScanTests.SetOption("UserDictionaryPath", dictionaries)
        Dim main As Form1 = StartMain()
        Dim folder As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = ProgramFolder()
        Try
            Click(main, "MenuEditUserDict")
            Dim started() As String = {}
            For i As Integer = 1 To 50
                started = Editors()
                If started.Length > 0 Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.Single(started)
            Assert.EndsWith("notepad.exe" & ChrW(0) & dictionaries & "UserDict.txt" & ChrW(0), started(0))
        Finally
            Environment.CurrentDirectory = folder
            For Each p As Process In Process.GetProcessesByName("notepad")
                p.Kill()
            Next
        End Try
        main.Dispose()
    End Sub

    <Fact>
    Public Sub WithoutAnEditorInTheFolderItSaysSo()
        Dim main As Form1 = StartMain()
        Dim message As String = ""
        Dim folder As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = Path.GetTempPath()
        WhileModal(Sub() Click(main, "MenuEditUserDict"),
                   Sub(f)
                       If MessageText(f) IsNot Nothing Then
                           message = MessageText(f)
                           Answer(f, "OK")
                       End If
                   End Sub)
        Environment.CurrentDirectory = folder
        Assert.Contains("could not locate any of the text editors", message)
        main.Dispose()
    End Sub

End Class
