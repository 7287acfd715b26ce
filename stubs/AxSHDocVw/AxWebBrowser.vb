' Stand-in for Internet Explorer's ActiveX browser control (AxSHDocVw.AxWebBrowser) and the
' SHDocVw print command values, which cannot run here. It renders nothing: a local file's text is
' shown as it is, any other address shows just the address. Only what Form1 and its designer use.
Imports System.ComponentModel
Imports System.Collections.Generic
Imports System.IO
Imports System.Windows.Forms

Namespace SHDocVw

    Public Enum OLECMDID
        OLECMDID_PRINT = 6
    End Enum

    Public Enum OLECMDEXECOPT
        OLECMDEXECOPT_PROMPTUSER = 1
        OLECMDEXECOPT_DONTPROMPTUSER = 2
    End Enum

End Namespace

Namespace AxSHDocVw

    Public Class DWebBrowserEvents2_BeforeNavigate2Event
        Public uRL As Object

        Public Sub New(ByVal uRL As Object)
            Me.uRL = uRL
        End Sub
    End Class

    Public Class DWebBrowserEvents2_DocumentCompleteEvent
    End Class

    Public Class AxWebBrowser
        Inherits TextBox
        Implements ISupportInitialize

        Public Event BeforeNavigate2(ByVal sender As Object, ByVal e As DWebBrowserEvents2_BeforeNavigate2Event)
        Public Event DocumentComplete(ByVal sender As Object, ByVal e As DWebBrowserEvents2_DocumentCompleteEvent)

        Private m_Location As String = ""
        Private m_Back As New Stack(Of String)
        Private m_Forward As New Stack(Of String)

        Public Sub New()
            Multiline = True
            [ReadOnly] = True
            ScrollBars = ScrollBars.Both
        End Sub

        Public Property OcxState As AxHost.State

        Public ReadOnly Property LocationURL As String
            Get
                Return m_Location
            End Get
        End Property

        ' Going to the page already shown reloads it and leaves the history as it is.
        Public Sub Navigate2(ByVal URL As Object)
            If m_Location <> "" And m_Location <> CStr(URL) Then
                m_Back.Push(m_Location)
                m_Forward.Clear()
            End If
            Show(CStr(URL))
        End Sub

        Public Sub GoBack()
            If m_Back.Count = 0 Then Throw New InvalidOperationException("No previous page.")
            m_Forward.Push(m_Location)
            Show(m_Back.Pop())
        End Sub

        Public Sub GoForward()
            If m_Forward.Count = 0 Then Throw New InvalidOperationException("No next page.")
            m_Back.Push(m_Location)
            Show(m_Forward.Pop())
        End Sub

        Public Overloads Sub [Stop]()
        End Sub

        ' Printing is the browser's: the command is taken and nothing more is done.
        Public Sub ExecWB(ByVal cmdID As SHDocVw.OLECMDID, ByVal cmdexecopt As SHDocVw.OLECMDEXECOPT, ByRef pvaIn As Object, ByRef pvaOut As Object)
        End Sub

        Private Overloads Sub Show(ByVal address As String)
            RaiseEvent BeforeNavigate2(Me, New DWebBrowserEvents2_BeforeNavigate2Event(address))
            m_Location = address
            Dim localPath As String = address
            If address.StartsWith("file:", StringComparison.OrdinalIgnoreCase) Then localPath = New Uri(address).LocalPath
            If File.Exists(localPath) Then
                Text = File.ReadAllText(localPath)
            Else
                Text = address
            End If
            [Select](0, 0)
            RaiseEvent DocumentComplete(Me, New DWebBrowserEvents2_DocumentCompleteEvent)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
