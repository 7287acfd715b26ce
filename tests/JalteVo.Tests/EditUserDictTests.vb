Imports System.IO

Public Class EditUserDictTests

    ' the running editor stand-ins, by process id and command line
    Private Shared Function Editors() As Dictionary(Of Integer, String)
        ' Each numeric folder under /proc is a process. Its cmdline file holds the arguments
        ' separated by NUL characters. A process that ends between listing and reading throws, and
        ' that process is skipped.
        Dim found As New Dictionary(Of Integer, String)
        For Each folder As String In Directory.GetDirectories("/proc")
            Dim id As Integer
            If Integer.TryParse(Path.GetFileName(folder), id) Then
                Try
                    Dim command As String = File.ReadAllText(Path.Combine(folder, "cmdline"))
                    If command.Contains("notepad.exe") Then found(id) = command
                Catch
                End Try
            End If
        Next
        Return found
    End Function

    <Fact>
    Public Sub EditUserDictionaryStartsTheEditorOnTheQuotedDictionaryPath()
        ClearOptions()
        ' The folder name contains a space, so the NUL-separated check below proves the path
        ' arrived as one argument.
        Dim dictionaries As String = Path.Combine(Path.GetTempPath(), "user dictionaries") & Path.DirectorySeparatorChar
        Directory.CreateDirectory(dictionaries)
        File.WriteAllText(dictionaries & "UserDict.txt", "widget")
        ScanTests.SetOption("UserDictionaryPath", dictionaries)
        Dim main As Form1 = StartMain()
        Dim folder As String = Environment.CurrentDirectory
        ' The menu looks for the editor in the current directory, so this points it at the program
        ' folder.
        Environment.CurrentDirectory = ProgramFolder()
        Try
            Click(main, "MenuEditUserDict")
            Dim started As New Dictionary(Of Integer, String)
            ' Waits up to 5 seconds (50 tries at 100 ms) for the editor process to appear.
            For i As Integer = 1 To 50
                started = Editors()
                If started.Count > 0 Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.Single(started)
            Assert.EndsWith("notepad.exe" & ChrW(0) & dictionaries & "UserDict.txt" & ChrW(0), started.Values.First())
        Finally
            Environment.CurrentDirectory = folder
            ' Kills every editor still running, even when an assertion failed.
            For Each id As Integer In Editors().Keys
                Process.GetProcessById(id).Kill()
            Next
        End Try
        main.Dispose()
    End Sub

    <Fact>
    Public Sub WithoutAnEditorInTheFolderItSaysSo()
        Dim main As Form1 = StartMain()
        Dim message As String = ""
        Dim folder As String = Environment.CurrentDirectory
        ' The temp folder holds no editor, so the menu must report that none was found.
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
