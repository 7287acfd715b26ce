Imports System.Threading
Imports SHDocVw

Partial Public Class SpiderForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SpiderForm))
        Me.InternalLinksLabel = New System.Windows.Forms.Label
        Me.ExternalLinksLabel = New System.Windows.Forms.Label
        Me.Message1 = New System.Windows.Forms.Label
        Me.TotalLinksLabel = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.RootLabel = New System.Windows.Forms.Label
        Me.TotalScannedLabel = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.ExternalScanNumLabel = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.InternalScanNumLabel = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.ScanBar = New System.Windows.Forms.ProgressBar
        Me.BrokenLabel = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.DictionaryLabel = New System.Windows.Forms.Label
        Me.Label90 = New System.Windows.Forms.Label
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.SpideredLabel = New System.Windows.Forms.Label
        Me.ExternalLeftLabel = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.AllLeftLabel = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.HTMLLabel = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Label10 = New System.Windows.Forms.Label
        Me.StopButton = New System.Windows.Forms.Button
        Me.RefreshTimer = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'InternalLinksLabel
        '
        Me.InternalLinksLabel.Location = New System.Drawing.Point(12, 24)
        Me.InternalLinksLabel.Name = "InternalLinksLabel"
        Me.InternalLinksLabel.Size = New System.Drawing.Size(40, 16)
        Me.InternalLinksLabel.TabIndex = 0
        Me.InternalLinksLabel.Text = "0"
        Me.InternalLinksLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ExternalLinksLabel
        '
        Me.ExternalLinksLabel.Location = New System.Drawing.Point(12, 48)
        Me.ExternalLinksLabel.Name = "ExternalLinksLabel"
        Me.ExternalLinksLabel.Size = New System.Drawing.Size(40, 16)
        Me.ExternalLinksLabel.TabIndex = 1
        Me.ExternalLinksLabel.Text = "0"
        Me.ExternalLinksLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Message1
        '
        Me.Message1.Location = New System.Drawing.Point(88, 28)
        Me.Message1.Name = "Message1"
        Me.Message1.Size = New System.Drawing.Size(632, 36)
        Me.Message1.TabIndex = 2
        '
        'TotalLinksLabel
        '
        Me.TotalLinksLabel.Location = New System.Drawing.Point(12, 104)
        Me.TotalLinksLabel.Name = "TotalLinksLabel"
        Me.TotalLinksLabel.Size = New System.Drawing.Size(40, 16)
        Me.TotalLinksLabel.TabIndex = 3
        Me.TotalLinksLabel.Text = "0"
        Me.TotalLinksLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(56, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(152, 16)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "External Links Found"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(56, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(152, 16)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Internal Pages Found"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(56, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(136, 16)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Total Unique Links"
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(375, 252)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(104, 24)
        Me.ButtonClose.TabIndex = 10
        Me.ButtonClose.Text = "Close"
        '
        'RootLabel
        '
        Me.RootLabel.Location = New System.Drawing.Point(8, 8)
        Me.RootLabel.Name = "RootLabel"
        Me.RootLabel.Size = New System.Drawing.Size(712, 16)
        Me.RootLabel.TabIndex = 11
        '
        'TotalScannedLabel
        '
        Me.TotalScannedLabel.Location = New System.Drawing.Point(12, 72)
        Me.TotalScannedLabel.Name = "TotalScannedLabel"
        Me.TotalScannedLabel.Size = New System.Drawing.Size(40, 16)
        Me.TotalScannedLabel.TabIndex = 17
        Me.TotalScannedLabel.Text = "0"
        Me.TotalScannedLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(56, 72)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(152, 16)
        Me.Label11.TabIndex = 18
        Me.Label11.Text = "Total Scanned"
        '
        'ExternalScanNumLabel
        '
        Me.ExternalScanNumLabel.Location = New System.Drawing.Point(12, 48)
        Me.ExternalScanNumLabel.Name = "ExternalScanNumLabel"
        Me.ExternalScanNumLabel.Size = New System.Drawing.Size(40, 16)
        Me.ExternalScanNumLabel.TabIndex = 16
        Me.ExternalScanNumLabel.Text = "0"
        Me.ExternalScanNumLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(56, 48)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(128, 16)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "External Links Scanned"
        '
        'InternalScanNumLabel
        '
        Me.InternalScanNumLabel.Location = New System.Drawing.Point(12, 24)
        Me.InternalScanNumLabel.Name = "InternalScanNumLabel"
        Me.InternalScanNumLabel.Size = New System.Drawing.Size(40, 16)
        Me.InternalScanNumLabel.TabIndex = 14
        Me.InternalScanNumLabel.Text = "0"
        Me.InternalScanNumLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(56, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(128, 16)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Internal Pages Scanned"
        '
        'ScanBar
        '
        Me.ScanBar.Location = New System.Drawing.Point(8, 160)
        Me.ScanBar.Name = "ScanBar"
        Me.ScanBar.Size = New System.Drawing.Size(192, 8)
        Me.ScanBar.Step = 5
        Me.ScanBar.TabIndex = 22
        '
        'BrokenLabel
        '
        Me.BrokenLabel.Location = New System.Drawing.Point(12, 48)
        Me.BrokenLabel.Name = "BrokenLabel"
        Me.BrokenLabel.Size = New System.Drawing.Size(40, 16)
        Me.BrokenLabel.TabIndex = 21
        Me.BrokenLabel.Text = "0"
        Me.BrokenLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(64, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(176, 16)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "Broken or Redirected Links Found"
        '
        'DictionaryLabel
        '
        Me.DictionaryLabel.Location = New System.Drawing.Point(12, 24)
        Me.DictionaryLabel.Name = "DictionaryLabel"
        Me.DictionaryLabel.Size = New System.Drawing.Size(40, 16)
        Me.DictionaryLabel.TabIndex = 19
        Me.DictionaryLabel.Text = "0"
        Me.DictionaryLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label90
        '
        Me.Label90.Location = New System.Drawing.Point(64, 24)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(148, 16)
        Me.Label90.TabIndex = 18
        Me.Label90.Text = "Dictionary Matches Found"
        '
        'Timer2
        '
        Me.Timer2.Interval = 7500
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox5, Me.Label3, Me.Label4, Me.Label5, Me.InternalLinksLabel, Me.ExternalLinksLabel, Me.TotalLinksLabel})
        Me.GroupBox1.Location = New System.Drawing.Point(8, 68)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(224, 152)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Spider Progress"
        '
        'GroupBox5
        '
        Me.GroupBox5.Location = New System.Drawing.Point(8, 96)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(210, 4)
        Me.GroupBox5.TabIndex = 13
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "GroupBox5"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox4, Me.Label13, Me.SpideredLabel, Me.ExternalLeftLabel, Me.Label7, Me.Label8, Me.Label9, Me.Label11, Me.ScanBar, Me.InternalScanNumLabel, Me.ExternalScanNumLabel, Me.TotalScannedLabel})
        Me.GroupBox2.Location = New System.Drawing.Point(240, 68)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(224, 152)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Scan Progress"
        '
        'GroupBox4
        '
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox4.Location = New System.Drawing.Point(8, 96)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(208, 4)
        Me.GroupBox4.TabIndex = 27
        Me.GroupBox4.TabStop = False
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(56, 104)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(152, 16)
        Me.Label13.TabIndex = 26
        Me.Label13.Text = "Internal Pages Left to Spider"
        '
        'SpideredLabel
        '
        Me.SpideredLabel.Location = New System.Drawing.Point(12, 104)
        Me.SpideredLabel.Name = "SpideredLabel"
        Me.SpideredLabel.Size = New System.Drawing.Size(40, 16)
        Me.SpideredLabel.TabIndex = 25
        Me.SpideredLabel.Text = "0"
        Me.SpideredLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ExternalLeftLabel
        '
        Me.ExternalLeftLabel.Location = New System.Drawing.Point(12, 128)
        Me.ExternalLeftLabel.Name = "ExternalLeftLabel"
        Me.ExternalLeftLabel.Size = New System.Drawing.Size(40, 16)
        Me.ExternalLeftLabel.TabIndex = 24
        Me.ExternalLeftLabel.Text = "0"
        Me.ExternalLeftLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(56, 128)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(152, 16)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "External Sites Left to Scan"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox6, Me.AllLeftLabel, Me.Label2, Me.HTMLLabel, Me.Label1, Me.DictionaryLabel, Me.BrokenLabel, Me.Label90, Me.Label12})
        Me.GroupBox3.Location = New System.Drawing.Point(472, 68)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(248, 152)
        Me.GroupBox3.TabIndex = 17
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Results Summary"
        '
        'GroupBox6
        '
        Me.GroupBox6.Location = New System.Drawing.Point(8, 96)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(230, 4)
        Me.GroupBox6.TabIndex = 26
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "GroupBox6"
        '
        'AllLeftLabel
        '
        Me.AllLeftLabel.Location = New System.Drawing.Point(12, 104)
        Me.AllLeftLabel.Name = "AllLeftLabel"
        Me.AllLeftLabel.Size = New System.Drawing.Size(40, 16)
        Me.AllLeftLabel.TabIndex = 25
        Me.AllLeftLabel.Text = "0"
        Me.AllLeftLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(64, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(160, 16)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Total Web Pages Left to Scan"
        '
        'HTMLLabel
        '
        Me.HTMLLabel.Location = New System.Drawing.Point(12, 72)
        Me.HTMLLabel.Name = "HTMLLabel"
        Me.HTMLLabel.Size = New System.Drawing.Size(40, 16)
        Me.HTMLLabel.TabIndex = 23
        Me.HTMLLabel.Text = "0"
        Me.HTMLLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(64, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(176, 16)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Pages With HTML Problems"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(8, 228)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(712, 12)
        Me.ProgressBar1.Step = 1
        Me.ProgressBar1.TabIndex = 18
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 28)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 16)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "Current Task : "
        '
        'StopButton
        '
        Me.StopButton.Location = New System.Drawing.Point(251, 252)
        Me.StopButton.Name = "StopButton"
        Me.StopButton.Size = New System.Drawing.Size(104, 24)
        Me.StopButton.TabIndex = 20
        Me.StopButton.Text = "Stop Scan"
        '
        'RefreshTimer
        '
        Me.RefreshTimer.Enabled = True
        Me.RefreshTimer.Interval = 1000
        '
        'SpiderForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(732, 287)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.StopButton, Me.Label10, Me.ProgressBar1, Me.GroupBox3, Me.GroupBox2, Me.GroupBox1, Me.RootLabel, Me.ButtonClose, Me.Message1})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "SpiderForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "JalteVo Lite - Current Progress and Findings"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

    ''' <summary>
    ''' Turns both timers off, hides and minimizes the window for a scheduled run (m_AutoScan &gt;
    ''' 0), calls Initialize, then re-enables only Timer1. The scan itself starts on Timer1's first
    ''' tick, about 500 ms after loading, rather than inside Load.
    ''' </summary>
    Private Sub SpiderForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Turn off our timers, we'll turn them on at the end of this function
        Timer1.Enabled = False
        Timer2.Enabled = False

        If m_AutoScan > 0 Then
            Me.Hide()
            Me.WindowState = FormWindowState.Minimized
            Me.ShowInTaskbar = False
        End If

        ' Paint the form and the start the spider engine
        Try
            ' The empty Catch swallows any exception from focusing or positioning, so loading
            ' always goes on to Initialize and the timer start.
            StopButton.Focus()
            Me.ShowInTaskbar = False
            Me.StartPosition = FormStartPosition.CenterScreen

        Catch ex2 As Exception
        End Try

        ' Runs before Timer1 is re-enabled, so the first tick works on whatever state Initialize
        ' leaves behind.
        Initialize()

        Timer1.Interval = 500
        ' Only Timer1 restarts, every 500 ms; Timer2 stays off.
        Timer1.Enabled = True

        ' This repeats the hiding from the top so that, after Initialize and the focus call, a
        ' scheduled run still ends hidden and minimized.
        If m_AutoScan > 0 Then
            Me.Hide()
            Me.WindowState = FormWindowState.Minimized
            Me.ShowInTaskbar = False
        End If

    End Sub

    ''' <summary>
    ''' Restarts the scan on an already loaded form, like Load but without hiding the window.
    ''' </summary>
    Public Sub Start()
        ' Turn off our timers, we'll turn them on at the end of this function
        Timer1.Enabled = False
        ' Timer2 is turned off too, because a scheduled run enables it (7500 ms) after writing its
        ' report. A restart within that window would otherwise close the form in the middle of the
        ' new scan.
        Timer2.Enabled = False
        Initialize()

        Timer1.Interval = 500
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs the scan once: spiders the site from m_ScanURL, has the workers scan every entry, then
    ''' writes the report. A stop (m_bKeepSpidering False) ends both phases at the next step.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabled first so the tick fires only once. The whole scan runs inside this handler, and
        ' DoEvents in ShowProgress could otherwise let Timer1 tick again and start a second scan.
        Timer1.Enabled = False
        m_StartScan = Now
        RootLabel.Text = "Root Address : " & m_ScanURL

        AddNewItem()
        URL(m_idx) = m_ScanURL

        'spider the internal pages, in the order they were found
        Dim i As Integer = 0
        ' URL.Count is read again on every pass, so entries added while spidering are visited
        ' later in this same loop, in the order they were found.
        While i < URL.Count And m_bKeepSpidering
            ' Entries of UrlType 2 are never spidered; TakeResults counts them as external.
            ' Entries whose address ends in an excluded extension are skipped as well.
            If Spidered(i) = False And UrlType(i) <> 2 And Not IsExcluded(URL(i)) Then
                FormUpdater("Spidering " & URL(i))
                m_WebString = ""
                Spider(URL(i))
                Spidered(i) = True
                ' And does not short-circuit, so HTMLHandler is called for every spidered page
                ' even when the option is off. Only the copying of findings and the problem count
                ' depend on the option.
                If m_optionScanHTMLDoctor And HTMLHandler(URL(i)) Then
                    HTMLError(i) = HTMLRx1.Errors
                    HTMLWarning(i) = HTMLRx1.Warnings
                    HTMLRecommendation(i) = HTMLRx1.Recommendations
                    m_HTMLProblemNum = m_HTMLProblemNum + 1
                End If
                ShowProgress()
            End If
            i = i + 1
        End While

        'scan every entry, at most optionThreadNum at a time
        Dim Workers() As Scanner_v1 = {Task1, Task2, Task3, Task4, Task5, Task6, Task7, Task8, Task9, Task10, _
            Task11, Task12, Task13, Task14, Task15, Task16, Task17, Task18, Task19, Task20, _
            Task21, Task22, Task23, Task24, Task25, Task26, Task27, Task28, Task29, Task30, _
            Task31, Task32, Task33, Task34, Task35, Task36, Task37, Task38, Task39, Task40, _
            Task41, Task42, Task43, Task44, Task45, Task46, Task47, Task48, Task49, Task50}
        ' WorkerItem(w) holds the entry index that worker w is scanning, or -1 when it holds
        ' nothing to collect.
        Dim WorkerItem(49) As Integer
        ' Clamps the thread count to 1..50. For example, 0 becomes 1, 80 becomes 50, and 8 stays
        ' 8.
        Dim iThreads As Integer = Math.Min(Math.Max(m_threadnum, 1), 50)
        Dim iNext As Integer = 0
        Dim bBusy As Boolean = True
        Dim w As Integer
        For w = 0 To 49
            WorkerItem(w) = -1
        Next
        ' Every entry is scanned here, including internal pages already spidered. The loop ends
        ' when a whole pass finds every worker idle and no entry is left to hand out. A stop ends
        ' it at once, and results from workers still running are never collected.
        While m_bKeepSpidering And (bBusy Or iNext < URL.Count)
            bBusy = False
            For w = 0 To iThreads - 1
                If Workers(w).IsBusy Then
                    bBusy = True
                Else
                    ' A worker that is idle but still holds an index has finished that entry, so
                    ' its findings are copied before it is reused.
                    If WorkerItem(w) >= 0 Then TakeResults(Workers(w), WorkerItem(w))
                    WorkerItem(w) = -1
                    If iNext < URL.Count Then
                        FormUpdater("Scanning " & URL(iNext))
                        IsThreading(iNext) = True
                        WorkerItem(w) = iNext
                        Workers(w).ScanURL = URL(iNext)
                        ' Set before the thread starts, so the next pass cannot see this worker as
                        ' idle and collect empty results for the entry.
                        Workers(w).IsBusy = True
                        ' Each entry gets a new thread. Background threads do not keep the process
                        ' alive once the form closes.
                        Dim worker As New Thread(AddressOf Workers(w).ScanPage)
                        worker.IsBackground = True
                        worker.Start()
                        iNext = iNext + 1
                        bBusy = True
                    End If
                End If
            Next
            ' The DoEvents in ShowProgress lets the window handle clicks between passes. The 20 ms
            ' sleep keeps the loop from spinning.
            ShowProgress()
            Thread.Sleep(20)
        End While

        m_DoneScan = Now
        FormUpdater("Writing the report")
        ' The report is written even after a stop, covering the entries gathered so far.
        ReportWriter2(m_ScanURL)
        FormUpdater("Scan complete. Report : " & m_ReportPath & m_FileName)
        ShowProgress()
        ButtonClose.Enabled = True
        'a scheduled scan closes itself
        If m_AutoScan > 0 Then Timer2.Enabled = True
    End Sub

    ' copy one worker's findings into entry i
    Private Sub TakeResults(ByVal Worker As Scanner_v1, ByVal i As Integer)
        OACDictionaryMatch(i) = Worker.OACMatch
        HLDictionaryMatch(i) = Worker.HLMatch
        GamblDictionaryMatch(i) = Worker.CasinoMatch
        UserDictionaryMatch(i) = Worker.UserMatch
        LinkStatus(i) = Worker.BrokenStatus    'the worker notes a broken link only when m_optionScanBrokenLinks is on
        If m_optionScanCryptoRedirect And Worker.RedirectStatus <> "" Then LinkStatus(i) = Worker.RedirectStatus
        ' Counted once per entry. An entry with a broken status and a redirect status adds 1, not
        ' 2.
        If LinkStatus(i) <> "" Then m_BrokenNum = m_BrokenNum + 1
        ' The four strings joined are non-empty if any dictionary matched. So an entry with
        ' matches in two dictionaries adds 1 to m_MatchNum.
        If (Worker.OACMatch & Worker.HLMatch & Worker.CasinoMatch & Worker.UserMatch) <> "" Then m_MatchNum = m_MatchNum + 1
        IsThreading(i) = False
        Scanned(i) = True
        If UrlType(i) = 2 Then
            m_ExternalScanNum = m_ExternalScanNum + 1
        Else
            m_InternalScanNum = m_InternalScanNum + 1
        End If
    End Sub

    ' True when the address ends in an extension of ExcludedList
    Private Function IsExcluded(ByVal sUrl As String) As Boolean
        For Each sExt As String In ExcludedList
            ' Empty entries are skipped because every string ends with "". Without this check, one
            ' empty entry would exclude every address. The comparison ignores case, so ".pdf"
            ' matches "a/B.PDF".
            If sExt <> "" AndAlso sUrl.EndsWith(sExt, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function

    ' show the counters and progress bars, and let the window answer
    Private Sub ShowProgress()
        Dim i, iSpiderLeft, iExternalLeft As Integer
        Dim iDone As Integer = m_InternalScanNum + m_ExternalScanNum
        For i = 0 To URL.Count - 1
            ' Excluded entries are left out of the count, since the spider loop never marks them
            ' spidered.
            If Spidered(i) = False And Not IsExcluded(URL(i)) Then iSpiderLeft = iSpiderLeft + 1
            If UrlType(i) = 2 And Scanned(i) = False Then iExternalLeft = iExternalLeft + 1
        Next
        InternalLinksLabel.Text = CStr(m_iInternalCount)
        ExternalLinksLabel.Text = CStr(m_iExternalCount)
        TotalLinksLabel.Text = CStr(URL.Count)
        InternalScanNumLabel.Text = CStr(m_InternalScanNum)
        ExternalScanNumLabel.Text = CStr(m_ExternalScanNum)
        TotalScannedLabel.Text = CStr(iDone)
        SpideredLabel.Text = CStr(iSpiderLeft)
        ExternalLeftLabel.Text = CStr(iExternalLeft)
        DictionaryLabel.Text = CStr(m_MatchNum)
        BrokenLabel.Text = CStr(m_BrokenNum)
        HTMLLabel.Text = CStr(m_HTMLProblemNum)
        AllLeftLabel.Text = CStr(URL.Count - iDone)
        ScanBar.Maximum = Math.Max(URL.Count, 1)
        ScanBar.Value = iDone
        ' The bar is half spidering and half scanning. For example, with 10 entries, 4 left to
        ' spider and 3 scanned, the value is 10 - 4 + 3 = 9 of 20. Math.Max keeps Maximum at least
        ' 1 when the list is empty.
        ProgressBar1.Maximum = Math.Max(URL.Count * 2, 1)
        ProgressBar1.Value = URL.Count - iSpiderLeft + iDone
        Application.DoEvents()
    End Sub

    ' a scheduled scan has written its report: close the window
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Disabled first so CloseForm is called only once.
        Timer2.Enabled = False
        CloseForm()
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        CloseForm()
    End Sub

    Public Sub [Clear]()
    End Sub

    ''' <summary>
    ''' Appends one default entry to each parallel list so they stay the same length and one index
    ''' reaches the same link in all of them. m_idx ends up as the index of the new URL entry.
    ''' </summary>
    Private Sub AddNewItem()

        ' add a new element to the array
        m_idx = ParentURL.Add("")
        ' Each Add returns the index of the new element, and m_idx is overwritten every time.
        ' Because URL is added last, m_idx is URL's index.
        m_idx = UrlType.Add(0)
        m_idx = Spidered.Add(False)
        m_idx = Scanned.Add(False)
        m_idx = OACDictionaryMatch.Add("")
        m_idx = HLDictionaryMatch.Add("")
        m_idx = GamblDictionaryMatch.Add("")
        m_idx = UserDictionaryMatch.Add("")
        m_idx = LinkStatus.Add("")
        m_idx = HTMLError.Add("")
        m_idx = HTMLWarning.Add("")
        m_idx = HTMLRecommendation.Add("")
        m_idx = IsThreading.Add(False)
        m_idx = URL.Add("")

    End Sub

End Class
