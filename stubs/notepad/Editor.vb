' Stand-in for the Windows text editor (notepad.exe) that Edit User Dictionary starts: a window
' that shows the file it is handed and saves it back on Save.
Imports System.IO
Imports System.Windows.Forms

Public Class Editor
    Inherits Form

    Private ReadOnly FileName As String
    Private ReadOnly Box As New TextBox
    Private WithEvents SaveButton As New Button

    Public Sub New(ByVal path As String)
        FileName = path
        Text = path & " - Notepad"
        Box.Multiline = True
        Box.ScrollBars = ScrollBars.Both
        Box.Dock = DockStyle.Fill
        Box.Text = File.ReadAllText(path)
        SaveButton.Text = "Save"
        SaveButton.Dock = DockStyle.Top
        Controls.Add(Box)
        Controls.Add(SaveButton)
        ClientSize = New Drawing.Size(600, 400)
    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click
        File.WriteAllText(FileName, Box.Text)
    End Sub

    Public Shared Sub Main(ByVal args() As String)
        Application.Run(New Editor(args(0)))
    End Sub

End Class
