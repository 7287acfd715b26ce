' Holds part of the spider form: shutting it down, running the HTML rule checks on the current
' page, tallying what a scan found, and exposing the scan options as properties. The scan results
' live in parallel ArrayLists that share one index per URL, so entry i of each list describes
' URL.Item(i). CloseForm empties those lists and GetStatistics reads them. HTMLHandler works on
' the page text in m_WebString through HTMLRx1 and posts progress with FormUpdater.
' StopButton_Click and the KeepSpidering property share the m_bKeepSpidering flag, and the option
' properties are plain accessors over the m_ fields.
Imports System.Web.Mail
Imports SHDocVw
Imports System.Messaging

Partial Public Class SpiderForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Empties every per-URL result list before closing, so the lists must not be used after this
    ''' runs. Each list is cleared and then trimmed in the same way.
    ''' </summary>
    Private Sub CloseForm()
        'dispose of all arraylists to free memory
        URL.Clear()
        ' Clear only sets Count to zero and keeps the backing array; TrimToSize afterwards shrinks
        ' the capacity so the array memory can be released.
        URL.TrimToSize()

        ParentURL.Clear()
        ParentURL.TrimToSize()

        UrlType.Clear()
        UrlType.TrimToSize()

        Spidered.Clear()
        Spidered.TrimToSize()

        Scanned.Clear()
        Scanned.TrimToSize()

        OACDictionaryMatch.Clear()
        OACDictionaryMatch.TrimToSize()

        HLDictionaryMatch.Clear()
        HLDictionaryMatch.TrimToSize()

        GamblDictionaryMatch.Clear()
        GamblDictionaryMatch.TrimToSize()

        UserDictionaryMatch.Clear()
        UserDictionaryMatch.TrimToSize()

        LinkStatus.Clear()
        LinkStatus.TrimToSize()

        HTMLError.Clear()
        HTMLError.TrimToSize()

        HTMLWarning.Clear()
        HTMLWarning.TrimToSize()

        HTMLRecommendation.Clear()
        HTMLRecommendation.TrimToSize()

        IsThreading.Clear()
        IsThreading.TrimToSize()

        ' The lists are emptied before Close, so any handler that fires during closing sees Count
        ' = 0. StopButton_Click and GetStatistics both return early in that state.
        Me.Close()
    End Sub

    'Perform HTML checks on the web page and return results as a boolean
    Private Function HTMLHandler(ByVal sURL As String) As Boolean
        Dim bReturn1 As Boolean
        Dim bOverAllReturn As Boolean
        ' Stays True once any single rule reports a finding, so the result is the OR of all rule
        ' results.
        Dim bHTMLRxFound As Boolean
        Dim bHTMLRxSuccess As Boolean

        bOverAllReturn = False
        bHTMLRxFound = False

        ' In Visual Basic, string "=" treats Nothing and "" as equal, so both an unset page and an
        ' empty page skip every rule and give False.
        If Not m_WebString = vbNullString Then 'check to make sure webstring is not empty

            'perform html checks/rules
            HTMLRx1.WebString = m_WebString
            ' WebString must be assigned before Initialize, because every RuleNN call below works
            ' on what Initialize prepared from it.
            bHTMLRxSuccess = HTMLRx1.Initialize()

            bReturn1 = HTMLRx1.Rule01()

            ' One True result is enough to make the method return True, and later False results
            ' never clear it.
            If bReturn1 Then
                bHTMLRxFound = True
            End If

            ' The number in brackets counts down from 22 to 01, one step for each of the 22 rule
            ' calls, so the user can see how many checks remain.
            bHTMLRxSuccess = FormUpdater("Examining current page (" & sURL & ") for common HTML problems (22).")
            ' Pumps the message queue between rules so the status text repaints and clicks such as
            ' the Stop button are handled while the checks run.
            Application.DoEvents()

            bReturn1 = HTMLRx1.Rule02()

            If bReturn1 Then
                bHTMLRxFound = True
            End If

            bHTMLRxSuccess = FormUpdater("Examining current page (" & sURL & ") for common HTML problems (21).")
            Application.DoEvents()

            bReturn1 = HTMLRx1.Rule03()

            If bReturn1 Then
                bHTMLRxFound = True
            End If

            bHTMLRxSuccess = FormUpdater("Examining current page (" & sURL & ") for common HTML problems (20).")
            Application.DoEvents()

            bReturn1 = HTMLRx1.Rule04()

            If bReturn1 Then
                bHTMLRxFound = True
            End If

            bHTMLRxSuccess = FormUpdater("Examining current page (" & sURL & ") for common HTML problems (19).")
            Application.DoEvents()

            ' Rule calls are not consecutive by number (Rule04 is followed by Rule06). The
            ' countdown in the status text follows the calls that are made, not the rule numbers.
            bReturn1 = HTMLRx1.Rule06()

            If bReturn1 Then
                bHTMLRxFound = True
            End If

            bHTMLRxSuccess = FormUpdater("Examining current page (" & sURL & ") for common HTML problems (18).")
            Application.DoEvents()

            bReturn1 = HTMLRx1.Rule07()

            If bReturn1 Then
                bHTMLRxFound = True
            End If

            bHTMLRxSuccess = FormUpdater("Examining current page (" & sURL & ") for common HTML problems (17).")
            Application.DoEvents()

            bReturn1 = HTMLRx1.Rule08()

            If bReturn1 Then
                bHTMLRxFound = True
            End If

            bHTMLRxSuccess = FormUpdater("Examining current page (" & sURL & ") for common HTML problems (16).")
            Application.DoEvents()

            bReturn1 = HTMLRx1.Rule10()

            If bReturn1 Then
                bHTMLRxFound = True
            End If

            bHTMLRxSuccess = FormUpdater("Examining current page (" & sURL & ") for common HTML problems (15).")
            Application.DoEvents()

            bReturn1 = HTMLRx1.Rule11()

            If bReturn1 Then
                bHTMLRxFound = True
            End If

            bHTMLRxSuccess = FormUpdater("Examining current page (" & sURL & ") for common HTML problems (14).")
            Application.DoEvents()

            bReturn1 = HTMLRx1.Rule12()

            If bReturn1 Then
                bHTMLRxFound = True
            End If

            bHTMLRxSuccess = FormUpdater("Examining current page (" & sURL & ") for common HTML problems (13).")
            Application.DoEvents()

            bReturn1 = HTMLRx1.Rule13()

            If bReturn1 Then
                bHTMLRxFound = True
            End If

            bHTMLRxSuccess = FormUpdater("Examining current page (" & sURL & ") for common HTML problems (12).")
            Application.DoEvents()

            bReturn1 = HTMLRx1.Rule14()

            If bReturn1 Then
                bHTMLRxFound = True
            End If

            bHTMLRxSuccess = FormUpdater("Examining current page (" & sURL & ") for common HTML problems (11).")
            Application.DoEvents()

            bReturn1 = HTMLRx1.Rule16()

            If bReturn1 Then
                bHTMLRxFound = True
            End If

            bHTMLRxSuccess = FormUpdater("Examining current page (" & sURL & ") for common HTML problems (10).")
            Application.DoEvents()

            bReturn1 = HTMLRx1.Rule17()

            If bReturn1 Then
                bHTMLRxFound = True
            End If

            bHTMLRxSuccess = FormUpdater("Examining current page (" & sURL & ") for common HTML problems (09).")
            Application.DoEvents()

            bReturn1 = HTMLRx1.Rule18()

            If bReturn1 Then
                bHTMLRxFound = True
            End If

            bHTMLRxSuccess = FormUpdater("Examining current page (" & sURL & ") for common HTML problems (08).")
            Application.DoEvents()

            bReturn1 = HTMLRx1.Rule19()

            If bReturn1 Then
                bHTMLRxFound = True
            End If

            bHTMLRxSuccess = FormUpdater("Examining current page (" & sURL & ") for common HTML problems (07).")
            Application.DoEvents()

            bReturn1 = HTMLRx1.Rule20()

            If bReturn1 Then
                bHTMLRxFound = True
            End If

            bHTMLRxSuccess = FormUpdater("Examining current page (" & sURL & ") for common HTML problems (06).")
            Application.DoEvents()

            bReturn1 = HTMLRx1.Rule22()

            If bReturn1 Then
                bHTMLRxFound = True
            End If

            bHTMLRxSuccess = FormUpdater("Examining current page (" & sURL & ") for common HTML problems (05).")
            Application.DoEvents()

            bReturn1 = HTMLRx1.Rule23()

            If bReturn1 Then
                bHTMLRxFound = True
            End If

            bHTMLRxSuccess = FormUpdater("Examining current page (" & sURL & ") for common HTML problems (04).")
            Application.DoEvents()

            bReturn1 = HTMLRx1.Rule24()

            If bReturn1 Then
                bHTMLRxFound = True
            End If

            bHTMLRxSuccess = FormUpdater("Examining current page (" & sURL & ") for common HTML problems (03).")
            Application.DoEvents()

            bReturn1 = HTMLRx1.Rule28()

            If bReturn1 Then
                bHTMLRxFound = True
            End If

            bHTMLRxSuccess = FormUpdater("Examining current page (" & sURL & ") for common HTML problems (02).")
            Application.DoEvents()

            bReturn1 = HTMLRx1.Rule29()

            If bReturn1 Then
                bHTMLRxFound = True
            End If

            ' The "(01)" message comes after the 22nd and last rule call, Rule29, so the countdown
            ' reaches 01 only when every check has run.
            bHTMLRxSuccess = FormUpdater("Examining current page (" & sURL & ") for common HTML problems (01).")
            Application.DoEvents()
        End If

        'overall report status
        bOverAllReturn = bHTMLRxFound


        ' True if at least one rule reported a problem. False if none did or if the page text was
        ' empty.
        Return bOverAllReturn
    End Function

    ''' <summary>
    ''' Counts, across all scanned URLs, how many have a non-empty entry in each result list, and
    ''' adds to the internal and external link totals. Only UserNum and DoctorNum are reset here, so
    ''' the caller must pass the other counters in as zero or they keep growing from their previous
    ''' values.
    ''' </summary>
    Private Sub GetStatistics(ByRef OACNum As Integer, ByRef HLNum As Integer, ByRef CasinoNum As Integer, _
    ByRef UserNum As Integer, ByRef BrokenNum As Integer, ByRef DoctorNum As Integer, ByRef HiddenNum As Integer, ByRef HTMLProblemNum As Integer)

        Dim i As Integer
        Dim wscanning As Integer

        ' Returns with every counter untouched when nothing was scanned, for example after
        ' CloseForm has cleared the lists.
        If URL.Count = 0 Then
            Return
        Else
            ' A Nothing first entry also ends the method early, so no tally is made from a list
            ' whose first slot was never filled.
            If IsNothing(URL.Item(0)) Then
                Return
            End If
        End If

        wscanning = m_optionSpiderLimit + m_optionScanLimit - 1

        'loop thru arraylists to get number of problems found  
        UserNum = 0
        ' These two start from zero on every call. The others add to whatever value the caller
        ' passed in.
        DoctorNum = 0

        ' Each list indexed here must hold at least URL.Count items in the same order as URL. A
        ' shorter list makes Item(i) throw ArgumentOutOfRangeException.
        For i = 0 To URL.Count - 1
            ' An empty string means "no match" for that URL. For example, a list of {"", "word",
            ' ""} for three URLs adds 1 to OACNum.
            If OACDictionaryMatch.Item(i) <> ("") Then
                OACNum = OACNum + 1
            End If
            If HLDictionaryMatch.Item(i) <> ("") Then
                HLNum = HLNum + 1
            End If
            If GamblDictionaryMatch.Item(i) <> ("") Then
                CasinoNum = CasinoNum + 1
            End If
            If UserDictionaryMatch.Item(i) <> ("") Then
                UserNum = UserNum + 1
            End If
            If LinkStatus.Item(i) <> ("") Then
                BrokenNum = BrokenNum + 1
            End If
            If HTMLError.Item(i) <> ("") Then
                HTMLProblemNum = HTMLProblemNum + 1
            End If
            ' A UrlType of 1 is counted as internal and 2 as external. Any other value is counted
            ' in neither total.
            If UrlType.Item(i) = 1 Then
                m_NumberofInternals = m_NumberofInternals + 1
            End If
            If UrlType.Item(i) = 2 Then
                m_NumberofExternals = m_NumberofExternals + 1
            End If
        Next i
        ' The fields are added to rather than reset, so repeated calls keep growing them. For
        ' example, 4 internals and 2 externals give m_NumberofLinks = 6 on the first call.
        m_NumberofLinks = m_NumberofInternals + m_NumberofExternals
    End Sub

    'button to call shutdown sub
    Private Sub StopButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopButton.Click
        ' Holds the MsgBox result as an Integer so it can be compared with the MsgBoxResult
        ' values.
        Dim Msg As Integer = 0

        'do not allow the user to stop unless thier is something tp stop
        If URL.Count = 0 Then Exit Sub

        ' OK confirms the stop. Cancel, or closing the dialog, leaves both the flag and the Close
        ' button as they were.
        Msg = MsgBox("Are You Sure You Wish to Stop Scanning?", MsgBoxStyle.OkCancel, "JalteVo Stop Scan")
        If Msg = MsgBoxResult.Ok Then
            ' Clears the same flag that KeepSpidering exposes. The Close button is enabled only
            ' once the user has confirmed the stop.
            m_bKeepSpidering = False
            ButtonClose.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The option properties from here on read and write their backing m_ fields directly, with no
    ''' validation, range checks or side effects.
    ''' </summary>
    Public Property optionScanOAC() As Boolean
        Get
            Return m_optionScanOAC
        End Get
        Set(ByVal Value As Boolean)
            m_optionScanOAC = Value
        End Set
    End Property

    Public Property optionScanCasino() As Boolean
        Get
            Return m_optionScanCasino
        End Get
        Set(ByVal Value As Boolean)
            m_optionScanCasino = Value
        End Set
    End Property

    Public Property optionScanBrokenLinks() As Boolean
        Get
            Return m_optionScanBrokenLinks
        End Get
        Set(ByVal Value As Boolean)
            m_optionScanBrokenLinks = Value
        End Set
    End Property

    Public Property optionScanHL() As Boolean
        Get
            Return m_optionScanHL
        End Get
        Set(ByVal Value As Boolean)
            m_optionScanHL = Value
        End Set
    End Property

    Public Property optionScanUser() As Boolean
        Get
            Return m_optionScanUser
        End Get
        Set(ByVal Value As Boolean)
            m_optionScanUser = Value
        End Set
    End Property

    Public Property optionScanHiddenLinks() As Boolean
        Get
            Return m_optionScanHiddenLinks
        End Get
        Set(ByVal Value As Boolean)
            m_optionScanHiddenLinks = Value
        End Set
    End Property

    Public Property optionScanHTMLDoctor() As Boolean
        Get
            Return m_optionScanHTMLDoctor
        End Get
        Set(ByVal Value As Boolean)
            m_optionScanHTMLDoctor = Value
        End Set
    End Property

    Public Property optionScanCryptoRedirect() As Boolean
        Get
            Return m_optionScanCryptoRedirect
        End Get
        Set(ByVal Value As Boolean)
            m_optionScanCryptoRedirect = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored as given, so zero or negative values reach the field unchanged.
    ''' </summary>
    Public Property optionTimeOut() As Integer
        Get
            Return m_optionTimeOut
        End Get
        Set(ByVal Value As Integer)
            m_optionTimeOut = Value
        End Set
    End Property

    ''' <summary>
    ''' Paired with optionScanLimit: GetStatistics reads both fields and adds them together.
    ''' </summary>
    Public Property optionSpiderLimit() As Integer
        Get
            Return m_optionSpiderLimit
        End Get
        Set(ByVal Value As Integer)
            m_optionSpiderLimit = Value
        End Set
    End Property

    Public Property optionScanLimit() As Integer
        Get
            Return m_optionScanLimit
        End Get
        Set(ByVal Value As Integer)
            m_optionScanLimit = Value
        End Set
    End Property

    Public Property optionNoReport() As Boolean
        Get
            Return m_optionNoReport
        End Get
        Set(ByVal Value As Boolean)
            m_optionNoReport = Value
        End Set
    End Property

    Public Property ReportPath() As String
        Get
            Return m_ReportPath
        End Get
        Set(ByVal Value As String)
            m_ReportPath = Value
        End Set
    End Property

    Public Property UserDictPath() As String
        Get
            Return m_optionUserDictPath
        End Get
        Set(ByVal Value As String)
            m_optionUserDictPath = Value
        End Set
    End Property

    Public Property ReportName() As String
        Get
            Return m_FileName
        End Get
        Set(ByVal Value As String)
            m_FileName = Value
        End Set
    End Property
    'property to get threadnum
    Public Property optionThreadNum() As Integer
        Get
            Return m_threadnum
        End Get
        Set(ByVal Value As Integer)
            m_threadnum = Value
        End Set
    End Property

    ''' <summary>
    ''' An Integer, not a Boolean, so any meaning of its values comes from the code that reads
    ''' m_DemoMode.
    ''' </summary>
    Public Property DemoMode() As Integer
        Get
            Return m_DemoMode
        End Get
        Set(ByVal Value As Integer)
            m_DemoMode = Value
        End Set
    End Property

    Public Property ScanURL() As String
        Get
            Return m_ScanURL
        End Get
        Set(ByVal Value As String)
            m_ScanURL = Value
        End Set
    End Property

    ''' <summary>
    ''' This option and the optionMail flags below are Integers rather than Booleans and are stored
    ''' without checking their range.
    ''' </summary>
    Public Property optionEmailer() As Integer
        Get
            Return m_optionEmailer
        End Get
        Set(ByVal Value As Integer)
            m_optionEmailer = Value
        End Set
    End Property

    Public Property optionMailOAC() As Integer
        Get
            Return m_mailOAC
        End Get
        Set(ByVal Value As Integer)
            m_mailOAC = Value
        End Set
    End Property

    Public Property optionMailHL() As Integer
        Get
            Return m_mailHL
        End Get
        Set(ByVal Value As Integer)
            m_mailHL = Value
        End Set
    End Property

    Public Property optionMailGamb() As Integer
        Get
            Return m_mailGamb
        End Get
        Set(ByVal Value As Integer)
            m_mailGamb = Value
        End Set
    End Property

    Public Property optionMailUser() As Integer
        Get
            Return m_mailUser
        End Get
        Set(ByVal Value As Integer)
            m_mailUser = Value
        End Set
    End Property

    Public Property optionMailBroken() As Integer
        Get
            Return m_mailBroken
        End Get
        Set(ByVal Value As Integer)
            m_mailBroken = Value
        End Set
    End Property

    Public Property optionMailHTMLRx() As Integer
        Get
            Return m_mailHTMLRx
        End Get
        Set(ByVal Value As Integer)
            m_mailHTMLRx = Value
        End Set
    End Property

    ''' <summary>
    ''' The five address slots are independent fields, and none of them is checked for format or
    ''' emptiness here.
    ''' </summary>
    Public Property optionEmailAdd1() As String
        Get
            Return m_Address1
        End Get
        Set(ByVal Value As String)
            m_Address1 = Value
        End Set
    End Property
    Public Property optionEmailAdd2() As String
        Get
            Return m_Address2
        End Get
        Set(ByVal Value As String)
            m_Address2 = Value
        End Set
    End Property

    Public Property optionEmailAdd3() As String
        Get
            Return m_Address3
        End Get
        Set(ByVal Value As String)
            m_Address3 = Value
        End Set
    End Property

    Public Property optionEmailAdd4() As String
        Get
            Return m_Address4
        End Get
        Set(ByVal Value As String)
            m_Address4 = Value
        End Set
    End Property

    Public Property optionEmailAdd5() As String
        Get
            Return m_Address5
        End Get
        Set(ByVal Value As String)
            m_Address5 = Value
        End Set
    End Property

    Public Property optionAutoScan() As Integer
        Get
            Return m_AutoScan
        End Get
        Set(ByVal Value As Integer)
            m_AutoScan = Value
        End Set
    End Property

    Public Property optionSMTPServer() As String
        Get
            Return m_SMTPServer
        End Get
        Set(ByVal Value As String)
            m_SMTPServer = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the same m_bKeepSpidering flag that StopButton_Click clears after the user
    ''' confirms.
    ''' </summary>
    Public Property KeepSpidering() As Boolean
        Get
            Return m_bKeepSpidering
        End Get
        Set(ByVal Value As Boolean)
            m_bKeepSpidering = Value
        End Set
    End Property

    ''' <summary>
    ''' Makes this form follow the window state of the application's active form: it is hidden when
    ''' that form is minimized and shown in the Normal state otherwise.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        'this sub keeps the form in the ready state and makes sure the window is always active

        Try
            ' ActiveForm is the shared Form.ActiveForm and is Nothing when no form of the
            ' application has focus. The resulting exception is caught below and swallowed, which
            ' leaves this form's state unchanged.
            If (ActiveForm.WindowState) = FormWindowState.Minimized Then
                WindowState = FormWindowState.Minimized
                Hide()
                ShowInTaskbar = False
            Else
                WindowState = FormWindowState.Normal
                Show()
                ' Both branches keep the form out of the taskbar, so it never gets its own taskbar
                ' button whether it is shown or hidden.
                ShowInTaskbar = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' On each timer tick, repaints the form and then pumps pending messages so it stays responsive
    ''' between other work.
    ''' </summary>
    Private Sub RefreshTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshTimer.Tick
        Refresh()
        ' Refresh paints at once. DoEvents then handles queued input, such as a Stop button click,
        ' before the tick returns.
        System.Windows.Forms.Application.DoEvents()
    End Sub
 
End Class
