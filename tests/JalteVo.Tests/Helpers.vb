Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Reaches the program's private members and answers its dialogs as a user would.
''' </summary>
Module Helpers

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ' a field or property of one of the program's objects, private ones included
    Function Member(ByVal obj As Object, ByVal name As String) As Object
        Dim f As FieldInfo = obj.GetType().GetField(name, Flags)
        If f IsNot Nothing Then Return f.GetValue(obj)
        Return obj.GetType().GetProperty(name, Flags).GetValue(obj, Nothing)
    End Function

    Sub SetMember(ByVal obj As Object, ByVal name As String, ByVal value As Object)
        obj.GetType().GetField(name, Flags).SetValue(obj, value)
    End Sub

    Function CallPrivate(ByVal obj As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return obj.GetType().GetMethod(name, Flags).Invoke(obj, args)
    End Function

    Sub Click(ByVal obj As Object, ByVal name As String)
        Dim item As Object = Member(obj, name)
        If TypeOf item Is MenuItem Then CType(item, MenuItem).PerformClick() Else CType(item, Button).PerformClick()
    End Sub

    ' Runs action; meanwhile a timer hands every open window to handle, to answer modal dialogs.
    Sub WhileModal(ByVal action As Action, ByVal handle As Action(Of Form))
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   handle(f)
                               Next
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Dispose()
        End Try
    End Sub

    ' the text of a message box's label, or Nothing when f is not a message box
    Function MessageText(ByVal f As Form) As String
        If Not f.GetType().Name.Contains("MessageBox") Then Return Nothing
        Return CStr(f.GetType().GetField("msgbox_text", Flags).GetValue(f))
    End Function

    ' presses the message box button that carries this text
    Sub Answer(ByVal f As Form, ByVal buttonText As String)
        For Each b As Button In CType(f.GetType().GetField("buttons", Flags).GetValue(f), Button())
            If b IsNot Nothing AndAlso b.Text.Replace("&", "") = buttonText Then b.PerformClick()
        Next
    End Sub

    ' the program's options start from nothing, as on a first run
    Sub ClearOptions()
        Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\\JalteVo\\Startup")
        For Each name As String In key.GetValueNames()
            key.DeleteValue(name)
        Next
        key.Close()
    End Sub

    ' the main window, started as the program starts it
    Function StartMain() As Form1
        Dim main As New Form1
        main.Show()
        Return main
    End Function

    Function Browser(ByVal main As Form1) As AxSHDocVw.AxWebBrowser
        Return CType(Member(main, "AxWebBrowser1"), AxSHDocVw.AxWebBrowser)
    End Function

    Function ProgramFolder() As String
        Return Path.GetDirectoryName(Application.ExecutablePath)
    End Function

End Module
