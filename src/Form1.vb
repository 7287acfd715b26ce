' Main window of a desktop site scanner. It loads settings from the current user's registry, hosts
' an embedded web browser for help pages and reports, and starts a modal scan form.
' GetRegistryData2 fills the private option fields at load, GoToOptions edits them through a modal
' options form, and PersistTheData2 writes them back after options, at close and before the exit
' paths end the process. ScanNow copies the fields onto a new SpiderForm, shows it modally, then
' points the browser at the report it names. A five-minute ScheduleTimer calls ScanNow unattended,
' guarded by m_IsCurrentlyScanning, and most navigation routines start the one-shot Timer1 so
' their status text is cleared later.
Option Strict Off
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Local Variables"

    ''' <summary>
    ''' Scan switches are held as Booleans in memory but stored in the registry as the strings "T"
    ''' and "F". GetRegistryData2 maps only an exact "T" to True, and PersistTheData2 writes them
    ''' back the same way.
    ''' </summary>
    Private optionScanOAC As Boolean
    Private optionScanHL As Boolean
    Private optionNoReport As Boolean

    Private optionScanCasino As Boolean
    Private optionScanUser As Boolean
    Private optionScanBrokenLinks As Boolean
    Private optionCryptoRedirect As Boolean
    Private optionScanHiddenLinks As Boolean
    Private optionScanHTMLDoctor As Boolean

    ''' <summary>
    ''' Numeric limits that ScanNow passes straight to SpiderForm. When they come from the registry,
    ''' GetRegistryData2 caps optionSpiderLimit at 200 and optionScanLimit at 25, while
    ''' optionTimeOut and optionThreadNum are taken as stored.
    ''' </summary>
    Private optionTimeOut As Integer
    Private optionSpiderLimit As Integer
    Private optionScanLimit As Integer
    Private optionThreadNum As Integer

    Private optionReportPath As String
    Private optionReportName As String

    Private optionUserDictPath As String
    Private optionHelpPath As String
    Private optionHomeURLPath As String

    ''' <summary>
    ''' Scheduling mode: 0 turns ScheduleTimer off, 1 scans every m_ScanHour hours, and 2 scans once
    ''' a day at or after hour m_HourinDay. The same values pick the window title in GoToOptions.
    ''' </summary>
    Private optionScheduler As Integer

    ''' <summary>
    ''' Emailer mode number, passed unchanged to SpiderForm and to the options form.
    ''' </summary>
    Private optionEmailer As Integer

    Private optionEmail1 As String
    Private optionEmail2 As String
    Private optionEmail3 As String
    Private optionEmail4 As String
    Private optionEmail5 As String

    ''' <summary>
    ''' Per-category e-mail switches are kept as "T"/"F" strings, unlike the Boolean scan switches.
    ''' ScanNow turns each into 1 or 0 for SpiderForm, and GoToOptions turns each into a Boolean for
    ''' the options form.
    ''' </summary>
    Private optionEmailOAC As String
    Private optionEmailHL As String

    Private optionEmailCasino As String
    Private optionEmailUser As String
    Private optionEmailBroke As String
    Private optionEmailHTML As String

    ''' <summary>
    ''' Root URL that is read from and written to the registry; its default has backslashes after
    ''' the scheme.
    ''' </summary>
    Private m_RootURL As String

    ''' <summary>
    ''' Time of the last scan, used by the hourly mode. Form1_Load resets it to a fixed early date,
    ''' so the first ScheduleTimer tick in mode 1 finds the interval already exceeded.
    ''' </summary>
    Private m_LastScan As Date
    ''' <summary>
    ''' Hours between scans in scheduler mode 1; a stored 0 is replaced by 12.
    ''' </summary>
    Private m_ScanHour As Integer

    ''' <summary>
    ''' Hour of day, compared with Hour() (0 to 23), from which the daily mode-2 scan may start.
    ''' </summary>
    Private m_HourinDay As Integer

    ''' <summary>
    ''' Saved window geometry. A stored 0 for width or height means no saved size and is replaced at
    ''' load by 95% of the screen. A stored 0 for top is replaced by a position just below NavBox.
    ''' </summary>
    Private m_WindowWidth As Integer
    Private m_WindowHeight As Integer
    Private m_WindowTop As Integer
    Private m_WindowLeft As Integer

    'JalteVo
    Private m_JalteVo As String

    ''' <summary>
    ''' Set to 1 in Form1_Load. Mode 1 makes ScanNow ask for or reuse the DemoModeURL value, makes
    ''' the load and save routines handle the two serial values, and sets SpiderForm.DemoMode to 1.
    ''' </summary>
    Private m_Mode As Integer
    Private m_Customer_URL As String
    Private RootDomain As String

    Private storedPageSettings As System.Drawing.Printing.PageSettings = Nothing
    Private storedPrintSettings As New System.Drawing.Printing.PrinterSettings

    ''' <summary>
    ''' True while a scan dialog is open, whether the scan was started by hand or by ScheduleTimer.
    ''' ScheduleTimer_Tick checks it so a tick that arrives during the modal scan does not start a
    ''' second one.
    ''' </summary>
    Private m_IsCurrentlyScanning As Boolean
    'Last Time Scan was done
    Private t_LastScan As Date
    ''' <summary>
    ''' Time of the last daily (mode 2) scan. It is also reset at load to a fixed early date, so the
    ''' first eligible tick scans.
    ''' </summary>
    Private m_LastDailyScan As Date

    'SMTPServer
    Private m_SMTPServer As String

    ''' <summary>
    ''' Serial values read in mode 1 from two different registry keys and written back by
    ''' PersistTheData2.
    ''' </summary>
    Private m_ScanSerial1 As String
    Private m_ScanSerial2 As String

    ''' <summary>
    ''' Encoding.ASCII gives one byte per character, so the lengths of these two strings are the key
    ''' and IV lengths that EncryptWith3DES and DecryptWith3DES hand to the TripleDES provider.
    ''' </summary>
    Private key() As Byte = Encoding.ASCII.GetBytes("KEY_PLACEHOLDER_24_BYTES")
    Private iv() As Byte = Encoding.ASCII.GetBytes("IV_PLACE")

#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Form Routines"

    ''' <summary>
    ''' Runs start-up in a fixed order: quit if another copy is running, show the splash, load
    ''' settings, arm or disarm ScheduleTimer, apply the saved geometry, then open the local help
    ''' page. GetRegistryData2 must run before the timer and geometry steps, because both read
    ''' fields it fills.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Introduced for version 1.0.0 - stops 2nd instance running.

        If PrevInstance() = True Then
            'Make systray icon disappear
            NotifyIcon1.Dispose()
            End
        End If

        'Set up the systray icon
        NotifyIcon1.Visible = True

        Dim t_Start As Date
        Dim time_diff As Long

        ' Fixed to mode 1 here, so the mode-1 branches in GetRegistryData2, ScanNow and
        ' PersistTheData2 are the ones taken.
        m_Mode = 1
        m_Customer_URL = "http://www.scanner-vendor.example"

        m_LastScan = Now

        mnuHowToPurchase1.Visible = True
        mnuHowToPurchase2.Visible = True
        mnuHowToPurchase3.Visible = True

        MenuItem2.Visible = True
        MenuItem17.Visible = True
        MenuItem20.Visible = True


        'Launch the splash screen
        Dim SplashScreen As New Splash
        SplashScreen.Show()

        Dim current_t_start As Date
        t_Start = Now

        m_JalteVo = "http://www.scanner-vendor.example/"

        ' Fills every option field from the registry. The geometry defaults it works out read
        ' AxWebBrowser1 and NavBox, which InitializeComponent has already created.
        GetRegistryData2()

        ' A date far in the past makes both the hourly and the daily checks in ScheduleTimer_Tick
        ' see enough elapsed time to scan on the first eligible tick.
        m_LastDailyScan = DateValue("January 1, 2000")
        m_LastScan = DateValue("January 1, 2000")
        NotifyIcon1.Text = "JalteVo"

        ' 300000 ms means a tick every five minutes. In the off case the timer is disabled and its
        ' interval is also set near the Integer limit, 2000000000 ms, about 23 days.
        If optionScheduler >= 1 Then
            ScheduleTimer.Interval = 300000
            ScheduleTimer.Enabled = True
        Else
            ScheduleTimer.Interval = 2000000000
            ScheduleTimer.Enabled = False
        End If

        ' Keeps the window off the taskbar; the tray icon's menu and double-click are the way back
        ' to it.
        ShowInTaskbar = False

        Me.Width = m_WindowWidth
        Me.Height = m_WindowHeight
        Me.Left = m_WindowLeft
        Me.Top = m_WindowTop
        StartPosition = FormStartPosition.CenterScreen

        AxWebBrowser1.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom
        StatusBar1.Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom

        ' The help path ends in a separator, so appending the file name gives a path like
        ' "C:\App\Help\help.html".
        Dim navigating_help As String
        navigating_help = optionHelpPath & "help.html"
        NavBox.Text = navigating_help

        StatusBar1.Text = "Please Wait. Navigating to the Help File."

        ' Navigate2 failures are caught, so a bad help path leaves a status message instead of
        ' stopping the load; Timer1 later clears that message.
        Try
            AxWebBrowser1.Navigate2(navigating_help)
        Catch
            AxWebBrowser1.Stop()
            StatusBar1.Text = "Navigation Failed"
            Timer1.Enabled = True
        End Try

        ' Busy-waits so the splash stays up until the clock has crossed at least one whole-second
        ' boundary since t_Start. DateDiff counts boundaries, not elapsed time. Starting at
        ' 10:00:00.900 the loop ends at 10:00:01.000, after only 0.1 s, while starting at
        ' 10:00:00.001 it waits nearly a full second.
        current_t_start = Now
        time_diff = DateDiff(DateInterval.Second, t_Start, current_t_start)

        While time_diff < 1
            current_t_start = Now
            time_diff = DateDiff(DateInterval.Second, t_Start, current_t_start)
        End While

        SplashScreen.Close()
        SplashScreen.Dispose()

        AxWebBrowser1.Refresh()

    End Sub

    'Added for version 1.0.0
    'Prevents 2 instances of the application starting simultaneously

    Public Function PrevInstance() As Boolean
        ' Counts running processes that have this process's name. The current process is always
        ' one of them, so a count above one means another copy is running. A different program
        ' with the same executable name also counts.
        Dim p() As Process

        p = Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)

        If p.Length > 1 Then
            PrevInstance = True
        Else
            PrevInstance = False
        End If

    End Function

    Private Sub mnuScanNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScanNow.Click

        ' A manual scan; ScanNow(True) always prompts for the URL in mode 1.
        ScanNow(True)

        AxWebBrowser1.Focus()

    End Sub

    ''' <summary>
    ''' Reads every setting from the Startup key under the current user. Each value falls back to a
    ''' built-in default when the key or the value is missing. It also reads the mode-1 serial
    ''' values from a second key, creates the report, dictionary and help folders if needed, and
    ''' works out default window geometry from the screen.
    ''' </summary>
    Private Sub GetRegistryData2()

        Dim S_ReportPath As String, Msg As String
        Dim spaces As Integer, length As Integer
        Dim S_httpPath As String

        Dim CU_StartHK As String = "Software\\JalteVo\\Startup"
        Dim CU_StartupKey As Microsoft.Win32.RegistryKey
        ' OpenSubKey returns Nothing when the key is absent, which is why every read below checks
        ' CU_StartupKey first.
        CU_StartupKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CU_StartHK, False)

        Dim CU_MainHK As String = "Software\\LorleVan\\Main"
        Dim CU_MainKey As Microsoft.Win32.RegistryKey
        ' A failure to open the main key is swallowed; CU_MainKey stays Nothing and the serial
        ' default applies.
        Try
            CU_MainKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CU_MainHK, False)
        Catch Ex As Exception
            Msg = Ex.Message
        End Try

        Dim path As String
        path = Application.ExecutablePath

        Dim report_path As String = Application.StartupPath
        Dim S_CurTemp As String

        ' Strips the file name from the executable path. For "C:\App\x.exe" the last separator is
        ' at index 6, so 12 - 6 = 6 characters are removed, leaving "C:\App".
        spaces = path.LastIndexOf(System.IO.Path.DirectorySeparatorChar)
        length = Len(path)

        length = length - spaces
        path = path.Remove(spaces, length)

        'Customer Data for JalteVo Lite
        If m_Mode = 1 Then

            If Not CU_StartupKey Is Nothing Then
                ' Serial1 comes from the Startup key, with a fixed default when the value is
                ' absent.
                m_ScanSerial1 = CU_StartupKey.GetValue("Serial1", "Z43T87")
            Else
                m_ScanSerial1 = "Z43T87"
            End If

            'VERIFY IT EXISTS OTHERWISE CREATES IT
            If m_ScanSerial1 = "REQO09" And CU_MainKey Is Nothing Then
                ' When Serial1 holds this particular value and the main key is absent, the key is
                ' created and given that value, so the read just below finds it instead of falling
                ' back to the default.
                CU_MainKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(CU_MainHK)
                CU_MainKey.SetValue("Startup", "REQO09")
            End If

            If Not CU_MainKey Is Nothing Then
                m_ScanSerial2 = CU_MainKey.GetValue("Startup", "Z43T87")
            Else
                m_ScanSerial2 = "Z43T87"
            End If

        End If


        'Get the report path
        S_CurTemp = path & "\Reports\"

        ' The report folder defaults to a Reports subfolder beside the executable. A stored value
        ' that is blank after trimming also falls back to it.
        If Not CU_StartupKey Is Nothing Then
            optionReportPath = CU_StartupKey.GetValue("ReportPath", S_CurTemp)
        Else
            optionReportPath = S_CurTemp
        End If


        If Trim(optionReportPath) = "" Then
            optionReportPath = S_CurTemp
        End If

        ' Dir on a folder path ending in a separator returns the first file inside, or "" if the
        ' folder is empty or missing. MkDir is therefore also tried on an existing empty folder;
        ' that failure, like any other, is swallowed.
        S_httpPath = Dir(optionReportPath)
        If S_httpPath = "" Then
            Try
                MkDir(optionReportPath)
            Catch
            End Try

        End If

        'Get the dictionary path

        S_CurTemp = path & "\Dictionaries\"

        If Not CU_StartupKey Is Nothing Then
            optionUserDictPath = CU_StartupKey.GetValue("UserDictionaryPath", S_CurTemp)
        Else
            optionUserDictPath = S_CurTemp
        End If

        If Trim(optionUserDictPath) = "" Then
            optionUserDictPath = S_CurTemp
        End If

        ' Same folder check-and-create for the user dictionary folder, which MenuEditUserDict and
        ' SpiderForm use.
        S_httpPath = Dir(optionUserDictPath)
        If S_httpPath = "" Then
            Try
                MkDir(optionUserDictPath)
            Catch
            End Try
        End If

        'Get the help path

        S_CurTemp = path & "\Help\"

        If Not CU_StartupKey Is Nothing Then
            optionHelpPath = CU_StartupKey.GetValue("HelpPath", S_CurTemp)
        Else
            optionHelpPath = S_CurTemp
        End If

        If Trim(optionHelpPath) = "" Then
            optionHelpPath = S_CurTemp
        End If

        ' Same for the help folder, whose help.html is opened at load and from the help menu and
        ' button.
        S_httpPath = Dir(optionHelpPath)
        If S_httpPath = "" Then
            Try
                MkDir(optionHelpPath)
            Catch
            End Try
        End If

        'Get the HomeURLPath

        If Not CU_StartupKey Is Nothing Then
            ' Home page for the Home toolbar button. It defaults to m_Customer_URL, which
            ' Form1_Load sets before this method runs.
            optionHomeURLPath = CU_StartupKey.GetValue("HomeURL", m_Customer_URL)
        Else
            optionHomeURLPath = m_Customer_URL
        End If

        If Trim(optionHomeURLPath) = "" Then
            optionHomeURLPath = m_Customer_URL
        End If

        'Get the RootURL

        If Not CU_StartupKey Is Nothing Then
            ' The default root URL is used both when the key is missing and, just below, when the
            ' stored value is blank.
            m_RootURL = CU_StartupKey.GetValue("RootURL", "http:\\www.scanner-vendor.example\")
        Else
            m_RootURL = "http:\\www.scanner-vendor.example\"
        End If

        If Trim(m_RootURL) = "" Then
            m_RootURL = "http:\\www.scanner-vendor.example\"
        End If


        ' Each scan switch follows the same three steps: read the string with a default, replace a
        ' blank with the default, then set the Boolean only for an exact "T". Any other stored
        ' text, such as "t" or "Yes", gives False.
        Dim S_ScanOAC As String
        If Not CU_StartupKey Is Nothing Then
            S_ScanOAC = CU_StartupKey.GetValue("ScanOAC", "T")
        Else
            S_ScanOAC = "T"
        End If

        If Trim(S_ScanOAC = "") Then
            S_ScanOAC = "T"
        End If

        If S_ScanOAC = "T" Then
            optionScanOAC = True
        Else
            optionScanOAC = False
        End If

        Dim S_ScanHL As String
        If Not CU_StartupKey Is Nothing Then
            S_ScanHL = CU_StartupKey.GetValue("ScanHL", "T")
        Else
            S_ScanHL = "T"
        End If

        If Trim(S_ScanHL = "") Then
            S_ScanHL = "T"
        End If

        If S_ScanHL = "T" Then
            optionScanHL = True
        Else
            optionScanHL = False
        End If

        Dim S_NoReport As String
        If Not CU_StartupKey Is Nothing Then
            S_NoReport = CU_StartupKey.GetValue("NoReport", "T")
        Else
            S_NoReport = "T"

        End If

        If Trim(S_NoReport = "") Then
            S_NoReport = "T"
        End If

        If S_NoReport = "T" Then
            optionNoReport = True
        Else
            optionNoReport = False
        End If

        Dim S_ScanCasino As String
        If Not CU_StartupKey Is Nothing Then
            S_ScanCasino = CU_StartupKey.GetValue("ScanCasino", "T")
        Else
            S_ScanCasino = "T"
        End If

        If Trim(S_ScanCasino = "") Then
            S_ScanCasino = "T"
        End If

        If S_ScanCasino = "T" Then
            optionScanCasino = True
        Else
            optionScanCasino = False
        End If

        Dim S_ScanUser As String

        If Not CU_StartupKey Is Nothing Then
            S_ScanUser = CU_StartupKey.GetValue("ScanUserDictionary", "T")
        Else
            S_ScanUser = "T"
        End If

        If Trim(S_ScanUser = "") Then
            S_ScanUser = "T"
        End If

        If S_ScanUser = "T" Then
            optionScanUser = True
        Else
            optionScanUser = False
        End If

        Dim S_ScanBrokenLinks As String
        If Not CU_StartupKey Is Nothing Then
            S_ScanBrokenLinks = CU_StartupKey.GetValue("ScanBrokenLinks", "T")
        Else
            S_ScanBrokenLinks = "T"
        End If

        If Trim(S_ScanBrokenLinks = "") Then
            S_ScanBrokenLinks = "T"
        End If

        If S_ScanBrokenLinks = "T" Then
            optionScanBrokenLinks = True
        Else
            optionScanBrokenLinks = False
        End If

        Dim S_ScanCryptoRedirect As String
        If Not CU_StartupKey Is Nothing Then
            S_ScanCryptoRedirect = CU_StartupKey.GetValue("ScanCryptoRedirect", "T")
        Else
            S_ScanCryptoRedirect = "T"

        End If

        If Trim(S_ScanCryptoRedirect = "") Then
            S_ScanCryptoRedirect = "T"
        End If

        If S_ScanCryptoRedirect = "T" Then
            optionCryptoRedirect = True
        Else
            optionCryptoRedirect = False
        End If

        Dim S_ScanHiddenLinks As String
        If Not CU_StartupKey Is Nothing Then
            S_ScanHiddenLinks = CU_StartupKey.GetValue("ScanHiddenLinks", "T")
        Else
            S_ScanHiddenLinks = "T"

        End If
        If Trim(S_ScanHiddenLinks = "") Then
            S_ScanHiddenLinks = "T"
        End If

        If S_ScanHiddenLinks = "T" Then
            optionScanHiddenLinks = True
        Else
            optionScanHiddenLinks = False
        End If

        Dim S_ScanHTMLDoctor As String
        If Not CU_StartupKey Is Nothing Then
            ' The HTML doctor switch defaults to "F", so it is off when nothing is stored, unlike
            ' the other scan switches.
            S_ScanHTMLDoctor = CU_StartupKey.GetValue("ScanHTMLDoctor", "F")
        Else
            S_ScanHTMLDoctor = "F"

        End If


        If Trim(S_ScanHTMLDoctor = "") Then
            S_ScanHTMLDoctor = "F"
        End If

        If S_ScanHTMLDoctor = "T" Then
            optionScanHTMLDoctor = True
        Else
            optionScanHTMLDoctor = False
        End If


        If Not CU_StartupKey Is Nothing Then
            ' Option Strict Off lets the registry string convert to Integer implicitly.
            ' Non-numeric text makes this assignment throw, and nothing in this method catches it.
            optionTimeOut = CU_StartupKey.GetValue("TimeOut", "30")
        Else
            optionTimeOut = 30
        End If


        If Not CU_StartupKey Is Nothing Then
            optionSpiderLimit = CU_StartupKey.GetValue("SpiderLimit", "200")
            ' Stored spider limits above 200 are cut to 200. The cap is only needed on this
            ' branch, since the fallback is already 200.
            If optionSpiderLimit > 200 Then
                optionSpiderLimit = 200
            End If
        Else
            optionSpiderLimit = 200
        End If


        If Not CU_StartupKey Is Nothing Then
            optionScanLimit = CU_StartupKey.GetValue("ScanLimit", "25")
            ' The scan limit is capped the same way at 25, so a stored 5000 becomes 25.
            If optionScanLimit > 25 Then
                optionScanLimit = 25
            End If
        Else
            optionScanLimit = 25
        End If

        If Not CU_StartupKey Is Nothing Then
            optionThreadNum = CU_StartupKey.GetValue("ThreadNum", "50")
        Else
            optionThreadNum = 50
        End If

        If Not CU_StartupKey Is Nothing Then
            ' The scheduler mode is read here and then acted on in Form1_Load right after this
            ' method returns.
            optionScheduler = CU_StartupKey.GetValue("Scheduler", "0")
        Else
            optionScheduler = 0
        End If

        If Not CU_StartupKey Is Nothing Then
            m_ScanHour = CU_StartupKey.GetValue("ScanHour", "12")
        Else
            m_ScanHour = 12
        End If

        ' A stored 0 would make the mode-1 threshold 60 * 0 = 0 minutes, so 0 is replaced by 12
        ' hours.
        If m_ScanHour = 0 Then
            m_ScanHour = 12
        End If


        If Not CU_StartupKey Is Nothing Then
            m_HourinDay = CU_StartupKey.GetValue("HourinDay", "0")
        Else
            m_HourinDay = 0
        End If

        If Not CU_StartupKey Is Nothing Then
            optionEmailer = CU_StartupKey.GetValue("Emailer", "0")
        Else
            optionEmailer = 0
        End If


        If Not CU_StartupKey Is Nothing Then
            ' Addresses default to "" here; ScanNow passes only non-empty ones to SpiderForm.
            optionEmail1 = CU_StartupKey.GetValue("Email1", "")
        Else
            optionEmail1 = ""
        End If

        If Not CU_StartupKey Is Nothing Then
            optionEmail2 = CU_StartupKey.GetValue("Email2", "")
        Else
            optionEmail2 = ""
        End If


        If Not CU_StartupKey Is Nothing Then
            optionEmail3 = CU_StartupKey.GetValue("Email3", "")
        Else
            optionEmail3 = ""
        End If

        If Not CU_StartupKey Is Nothing Then
            optionEmail4 = CU_StartupKey.GetValue("Email4", "")

        Else
            optionEmail4 = ""

        End If

        If Not CU_StartupKey Is Nothing Then
            optionEmail5 = CU_StartupKey.GetValue("Email5", "")
        Else
            optionEmail5 = ""
        End If

        If Not CU_StartupKey Is Nothing Then
            m_SMTPServer = CU_StartupKey.GetValue("SMTPServer", "")
        Else
            m_SMTPServer = ""
        End If

        If Not CU_StartupKey Is Nothing Then
            ' The e-mail switches stay as strings. OAC, HL and Casino default to "T", and the
            ' user, broken-link and HTML-error switches default to "F".
            optionEmailOAC = CU_StartupKey.GetValue("EmailOAC", "T")
        Else
            optionEmailOAC = "T"
        End If

        If Not CU_StartupKey Is Nothing Then
            optionEmailHL = CU_StartupKey.GetValue("EmailHL", "T")
        Else
            optionEmailHL = "T"

        End If

        If Not CU_StartupKey Is Nothing Then
            optionEmailCasino = CU_StartupKey.GetValue("EmailCasino", "T")
        Else
            optionEmailCasino = "T"

        End If

        If Not CU_StartupKey Is Nothing Then
            optionEmailUser = CU_StartupKey.GetValue("EmailUser", "F")
        Else
            optionEmailUser = "F"
        End If

        If Not CU_StartupKey Is Nothing Then
            optionEmailBroke = CU_StartupKey.GetValue("EmailonBrokenLink", "F")
        Else
            optionEmailBroke = "F"

        End If

        If Not CU_StartupKey Is Nothing Then
            optionEmailHTML = CU_StartupKey.GetValue("EmailonHTMLError", "F")
        Else
            optionEmailHTML = "F"

        End If


        ''Get the Window's X,Y,Width and Height
        Dim screenBounds As System.Drawing.Rectangle
        ' Bounds of the screen that holds the browser control, used for the default window size.
        screenBounds = Screen.GetBounds(AxWebBrowser1)

        If Not CU_StartupKey Is Nothing Then
            m_WindowWidth = CU_StartupKey.GetValue("WindowWidth", "0")
        Else
            m_WindowWidth = 0
        End If

        If m_WindowWidth = 0 Then
            ' A stored 0 means no saved width. On a 1280-pixel-wide screen it becomes 0.95 * 1280
            ' = 1216, and the Double result is converted back to Integer on assignment.
            m_WindowWidth = 0.95 * screenBounds.Width
        End If

        If Not CU_StartupKey Is Nothing Then
            m_WindowHeight = CU_StartupKey.GetValue("WindowHeight", "0")
        Else
            m_WindowHeight = 0
        End If

        If m_WindowHeight = 0 Then
            m_WindowHeight = 0.95 * screenBounds.Height
        End If

        If Not CU_StartupKey Is Nothing Then
            m_WindowTop = CU_StartupKey.GetValue("WindowTop", "0")
        Else
            m_WindowTop = 0

        End If

        If m_WindowTop = 0 Then
            ' The default top sits just below NavBox, with a 2-pixel gap.
            m_WindowTop = NavBox.Top + NavBox.Height + 2
        End If

        If Not CU_StartupKey Is Nothing Then
            m_WindowLeft = CU_StartupKey.GetValue("WindowLeft", "0")
        Else
            m_WindowLeft = 0
        End If


        ' Closes both keys. When CU_MainKey is Nothing its Close raises an exception, which is
        ' caught here after the Startup key has already been closed.
        Try
            If Not CU_StartupKey Is Nothing Then CU_StartupKey.Close()
            CU_MainKey.Close()
        Catch Ex As Exception
            Msg = Ex.Message
        End Try

    End Sub

    ''' <summary>
    ''' Reads the same settings through VB's GetSetting, which keeps values under the VB and VBA
    ''' Program Settings area of the current user's registry rather than the key GetRegistryData2
    ''' opens. Its defaults differ: scan limit 5000, thread count 20, all six e-mail switches "T",
    ''' and no caps on either limit.
    ''' </summary>
    Private Sub GetRegistryData()

        Dim S_ReportPath As String
        Dim spaces, length As Integer
        Dim S_httpPath As String

        Dim path As String
        path = Application.ExecutablePath

        Dim report_path As String = Application.StartupPath

        ' Same removal of the file name as in GetRegistryData2, but splitting on a literal
        ' backslash.
        spaces = path.LastIndexOf("\")
        length = Len(path)

        length = length - spaces
        path = path.Remove(spaces, length)

        'Get the report path
        report_path = path & "\Reports\"
        optionReportPath = GetSetting("JalteVo", "Startup", "ReportPath", report_path)
        If Trim(optionReportPath) = "" Then
            optionReportPath = report_path
        End If

        S_httpPath = Dir(optionReportPath)
        If S_httpPath = "" Then
            Try
                MkDir(optionReportPath)
            Catch
            End Try

        End If

        'Get the dictionary path
        report_path = path & "\Dictionaries\"
        optionUserDictPath = GetSetting("JalteVo", "Startup", "UserDictionaryPath", report_path)
        If Trim(optionUserDictPath) = "" Then
            optionUserDictPath = report_path
        End If

        S_httpPath = Dir(optionUserDictPath)
        If S_httpPath = "" Then
            Try
                MkDir(optionUserDictPath)
            Catch
            End Try

        End If

        'Get the help path
        report_path = path & "\Help\"
        optionHelpPath = GetSetting("JalteVo", "Startup", "HelpPath", report_path)
        If Trim(optionHelpPath) = "" Then
            optionHelpPath = report_path
        End If

        S_httpPath = Dir(optionHelpPath)
        If S_httpPath = "" Then
            Try
                MkDir(optionHelpPath)
            Catch
            End Try

        End If

        'Get the HomeURLPath
        optionHomeURLPath = GetSetting("JalteVo", "Startup", "HomeURL", m_Customer_URL)
        If Trim(optionHomeURLPath) = "" Then
            optionHomeURLPath = m_Customer_URL
        End If

        'Get the RootURL
        m_RootURL = GetSetting("JalteVo", "Startup", "RootURL", "http:\\www.scanner-vendor.example\")


        Dim S_ScanOAC As String
        S_ScanOAC = GetSetting("JalteVo", "Startup", "ScanOAC", "T")
        If S_ScanOAC = "T" Then
            optionScanOAC = True
        Else
            optionScanOAC = False
        End If


        Dim S_ScanHL As String
        S_ScanHL = GetSetting("JalteVo", "Startup", "ScanHL", "T")
        If S_ScanHL = "T" Then
            optionScanHL = True
        Else
            optionScanHL = False
        End If

        Dim S_NoReport As String
        S_NoReport = GetSetting("JalteVo", "Startup", "NoReport", "T")
        If S_NoReport = "T" Then
            optionNoReport = True
        Else
            optionNoReport = False
        End If


        Dim S_ScanCasino As String
        S_ScanCasino = GetSetting("JalteVo", "Startup", "ScanCasino", "T")
        If S_ScanCasino = "T" Then
            optionScanCasino = True
        Else
            optionScanCasino = False
        End If

        Dim S_ScanUser As String
        S_ScanUser = GetSetting("JalteVo", "Startup", "ScanUserDictionary", "T")
        If S_ScanUser = "T" Then
            optionScanUser = True
        Else
            optionScanUser = False
        End If

        Dim S_ScanBrokenLinks As String
        S_ScanBrokenLinks = GetSetting("JalteVo", "Startup", "ScanBrokenLinks", "T")
        If S_ScanBrokenLinks = "T" Then
            optionScanBrokenLinks = True
        Else
            optionScanBrokenLinks = False
        End If

        Dim S_ScanCryptoRedirect As String
        S_ScanCryptoRedirect = GetSetting("JalteVo", "Startup", "ScanCryptoRedirect", "T")
        If S_ScanCryptoRedirect = "T" Then
            optionCryptoRedirect = True
        Else
            optionCryptoRedirect = False
        End If


        Dim S_ScanHiddenLinks As String
        S_ScanHiddenLinks = GetSetting("JalteVo", "Startup", "ScanHiddenLinks", "T")
        If S_ScanHiddenLinks = "T" Then
            optionScanHiddenLinks = True
        Else
            optionScanHiddenLinks = False
        End If

        Dim S_ScanHTMLDoctor As String
        S_ScanHTMLDoctor = GetSetting("JalteVo", "Startup", "ScanHTMLDoctor", "F")
        If S_ScanHTMLDoctor = "T" Then
            optionScanHTMLDoctor = True
        Else
            optionScanHTMLDoctor = False
        End If


        optionTimeOut = GetSetting("JalteVo", "Startup", "TimeOut", "30")

        optionSpiderLimit = GetSetting("JalteVo", "Startup", "SpiderLimit", "200")


        ' No upper limit is applied to this value here.
        optionScanLimit = GetSetting("JalteVo", "Startup", "ScanLimit", "5000")

        optionThreadNum = GetSetting("JalteVo", "Startup", "ThreadNum", "20")
        optionScheduler = GetSetting("JalteVo", "Startup", "Scheduler", "0")

        m_ScanHour = GetSetting("JalteVo", "Startup", "ScanHour", "12")
        If m_ScanHour = 0 Then
            m_ScanHour = 12
        End If

        m_HourinDay = GetSetting("JalteVo", "Startup", "HourinDay", "0")

        optionEmailer = GetSetting("JalteVo", "Startup", "Emailer", "0")

        optionEmail1 = GetSetting("JalteVo", "Startup", "Email1", "")
        optionEmail2 = GetSetting("JalteVo", "Startup", "Email2", "")
        optionEmail3 = GetSetting("JalteVo", "Startup", "Email3", "")
        optionEmail4 = GetSetting("JalteVo", "Startup", "Email4", "")
        optionEmail5 = GetSetting("JalteVo", "Startup", "Email5", "")
        m_SMTPServer = GetSetting("JalteVo", "Startup", "SMTPServer", "")
        optionEmailOAC = GetSetting("JalteVo", "Startup", "EmailOAC", "T")
        optionEmailHL = GetSetting("JalteVo", "Startup", "EmailHL", "T")
        optionEmailCasino = GetSetting("JalteVo", "Startup", "EmailCasino", "T")
        optionEmailUser = GetSetting("JalteVo", "Startup", "EmailUser", "T")
        optionEmailBroke = GetSetting("JalteVo", "Startup", "EmailonBrokenLink", "T")
        optionEmailHTML = GetSetting("JalteVo", "Startup", "EmailonHTMLError", "T")

        'Customer Data for JalteVo Lite
        If m_Mode = 1 Then
            ' In this routine the two serial values are read under two different GetSetting
            ' application names.
            m_ScanSerial1 = GetSetting("JalteVo", "Startup", "Serial1", "REQO09")
            m_ScanSerial2 = GetSetting("LorleVan", "Main", "Startup", "REQO09")
        End If


        ''Get the Window's X,Y,Width and Height
        Dim screenBounds As System.Drawing.Rectangle
        screenBounds = Screen.GetBounds(AxWebBrowser1)

        m_WindowWidth = GetSetting("JalteVo", "Startup", "WindowWidth", "0")
        If m_WindowWidth = 0 Then
            m_WindowWidth = 0.95 * screenBounds.Width
        End If

        m_WindowHeight = GetSetting("JalteVo", "Startup", "WindowHeight", "0")

        If m_WindowHeight = 0 Then
            m_WindowHeight = 0.95 * screenBounds.Height
        End If

        m_WindowTop = GetSetting("JalteVo", "Startup", "WindowTop", "0")

        If m_WindowTop = 0 Then
            m_WindowTop = NavBox.Top + NavBox.Height + 2
        End If

        m_WindowLeft = GetSetting("JalteVo", "Startup", "WindowLeft", "0")

    End Sub


    ''' <summary>
    ''' Writes every setting to the Startup key, creating the key if it is missing, so the next
    ''' GetRegistryData2 finds them. Booleans are written as "T"/"F" and numbers as strings, which
    ''' is how GetRegistryData2 reads them back.
    ''' </summary>
    Private Sub PersistTheData2()

        Dim path As String
        Dim Msg As String

        Dim CU_StartHK As String = "Software\\JalteVo\\Startup"
        Dim CU_StartupKey As Microsoft.Win32.RegistryKey
        ' The key is opened writable (second argument True), which SetValue needs.
        CU_StartupKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CU_StartHK, True)

        Dim CU_MainHK As String = "Software\\LorleVan\\Main"
        Dim CU_MainKey As Microsoft.Win32.RegistryKey
        CU_MainKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CU_MainHK, True)

        Dim RegValue As String

        If CU_StartupKey Is Nothing Then
            CU_StartupKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(CU_StartHK)
        End If

        If optionScanOAC Then
            RegValue = "T"
        Else
            RegValue = "F"
        End If
        CU_StartupKey.SetValue("ScanOAC", RegValue)

        If optionScanHL Then
            RegValue = "T"
        Else
            RegValue = "F"
        End If
        CU_StartupKey.SetValue("ScanHL", RegValue)

        If optionNoReport Then
            RegValue = "T"
        Else
            RegValue = "F"
        End If
        CU_StartupKey.SetValue("NoReport", RegValue)

        If optionScanCasino Then
            RegValue = "T"
        Else
            RegValue = "F"
        End If
        CU_StartupKey.SetValue("ScanCasino", RegValue)

        If optionScanUser Then
            RegValue = "T"
        Else
            RegValue = "F"
        End If
        CU_StartupKey.SetValue("ScanUserDictionary", RegValue)

        If optionScanBrokenLinks Then
            RegValue = "T"
        Else
            RegValue = "F"
        End If
        CU_StartupKey.SetValue("ScanBrokenLinks", RegValue)

        If optionCryptoRedirect Then
            RegValue = "T"
        Else
            RegValue = "F"
        End If
        CU_StartupKey.SetValue("ScanCryptoRedirect", RegValue)

        If optionScanHiddenLinks Then
            RegValue = "T"
        Else
            RegValue = "F"
        End If
        CU_StartupKey.SetValue("ScanHiddenLinks", RegValue)

        If optionScanHTMLDoctor Then
            RegValue = "T"
        Else
            RegValue = "F"
        End If
        CU_StartupKey.SetValue("ScanHTMLDoctor", RegValue)

        ' Numbers are stored as strings with CStr; GetRegistryData2 turns them back into Integers
        ' implicitly.
        CU_StartupKey.SetValue("TimeOut", CStr(optionTimeOut))

        CU_StartupKey.SetValue("SpiderLimit", CStr(optionSpiderLimit))

        CU_StartupKey.SetValue("ScanLimit", CStr(optionScanLimit))

        CU_StartupKey.SetValue("ThreadNum", CStr(optionThreadNum))

        CU_StartupKey.SetValue("ReportPath", optionReportPath)

        CU_StartupKey.SetValue("UserDictionaryPath", optionUserDictPath)

        CU_StartupKey.SetValue("HelpPath", optionHelpPath)

        CU_StartupKey.SetValue("HomeURL", optionHomeURLPath)

        CU_StartupKey.SetValue("UserDictionaryPath", optionUserDictPath)

        CU_StartupKey.SetValue("Scheduler", CStr(optionScheduler))

        CU_StartupKey.SetValue("ScanHour", CStr(m_ScanHour))

        CU_StartupKey.SetValue("HourinDay", CStr(m_HourinDay))

        CU_StartupKey.SetValue("Emailer", CStr(optionEmailer))

        CU_StartupKey.SetValue("Email1", optionEmail1)
        CU_StartupKey.SetValue("Email2", optionEmail2)
        CU_StartupKey.SetValue("Email3", optionEmail3)
        CU_StartupKey.SetValue("Email4", optionEmail4)
        CU_StartupKey.SetValue("Email5", optionEmail5)
        CU_StartupKey.SetValue("SMTPServer", m_SMTPServer)
        CU_StartupKey.SetValue("EmailOAC", optionEmailOAC)
        CU_StartupKey.SetValue("EmailHL", optionEmailHL)

        CU_StartupKey.SetValue("EmailCasino", optionEmailCasino)
        CU_StartupKey.SetValue("EmailUser", optionEmailUser)
        CU_StartupKey.SetValue("EmailonBrokenLink", optionEmailBroke)
        CU_StartupKey.SetValue("EmailonHTMLError", optionEmailHTML)
        CU_StartupKey.SetValue("RootURL", m_RootURL)

        'Customer Data for JalteVo Lite
        If m_Mode = 1 Then
            ' The second serial is only stored when the main key already exists; this routine
            ' never creates it.
            CU_StartupKey.SetValue("Serial1", m_ScanSerial1)

            Try
                If Not CU_MainKey Is Nothing Then
                    CU_MainKey.SetValue("Startup", m_ScanSerial2)
                End If
            Catch Ex As Exception
                Msg = Ex.Message
            End Try

        End If

        ' Geometry is saved only from a normal or maximized window. Minimizing hides the window to
        ' the tray, and this test keeps the minimized size and position from overwriting the saved
        ' ones.
        If Me.WindowState <> FormWindowState.Minimized Then

            m_WindowWidth = Me.Width
            CU_StartupKey.SetValue("WindowWidth", CStr(m_WindowWidth))

            m_WindowHeight = Me.Height
            CU_StartupKey.SetValue("WindowHeight", CStr(m_WindowHeight))

            m_WindowTop = Me.Top
            CU_StartupKey.SetValue("WindowTop", CStr(m_WindowTop))

            m_WindowLeft = Me.Left
            CU_StartupKey.SetValue("WindowLeft", CStr(m_WindowLeft))

        End If

        Try
            CU_StartupKey.Close()
            If Not CU_MainKey Is Nothing Then
                CU_MainKey.Close()
            End If

        Catch Ex As Exception
            Msg = Ex.Message
        End Try

    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        ' Settings are saved before End, because End stops the process at once without raising
        ' Form1_Closed.
        PersistTheData2()

        'Make systray icon disappear
        NotifyIcon1.Dispose()
        End
    End Sub

#End Region

#Region "Toolbar Routines"

    Private Sub ButtonScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        '"Scan Now"
        ScanNow(True)
    End Sub

    Private Sub ButtonQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        End
    End Sub

    Private Sub ButtonOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Opens the options dialog; GoToOptions also saves the result.
        GoToOptions()
    End Sub

    Private Sub ButtonOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

#End Region

#Region "Menu Functions"

    ''' <summary>
    ''' Opens UserDict.txt from the dictionary folder in an external editor. It tries, in order,
    ''' write.exe in the system folder, then notepad.exe and write.exe in that folder's parent, and
    ''' shows a message if none of them exists.
    ''' </summary>
    Private Sub MenuEditUserDict_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEditUserDict.Click

        Dim current_user_dict As String
        Dim filepath As String
        Dim notepad_path As String
        Dim spaces As Integer
        Dim write_path As String
        Dim short_path As String
        Dim short_notepad_path As String
        Dim short_write_path As String

        short_path = Environment.SystemDirectory
        filepath = short_path & "\write.exe"

        ' Cuts the system folder back to its first two levels. For "C:\Windows\System32" the first
        ' backslash is at position 3, the next one found from position 4 is at 11, and Left keeps
        ' 11 characters, giving "C:\Windows\".
        spaces = InStr(1, short_path, "\", CompareMethod.Text)
        spaces = spaces + 1
        spaces = InStr(spaces, short_path, "\", CompareMethod.Text)

        short_path = Microsoft.VisualBasic.Left(short_path, spaces)

        current_user_dict = optionUserDictPath & "UserDict.txt"
        short_notepad_path = short_path & "notepad.exe"
        short_write_path = short_path & "write.exe"

        If System.IO.File.Exists(filepath) Then
            ' Chr(34) wraps the dictionary path in double quotes, so a folder containing spaces
            ' reaches the editor as a single argument.
            filepath = filepath + " " + Chr(34) + current_user_dict + Chr(34)
            ' Shell returns at once (Wait is False), so the scanner keeps running while the file
            ' is edited.
            Shell(filepath, AppWinStyle.MaximizedFocus, False)

        ElseIf System.IO.File.Exists(short_notepad_path) Then
            notepad_path = short_path & "notepad.exe" & " " & Chr(34) & current_user_dict & Chr(34)
            Shell(notepad_path, AppWinStyle.MaximizedFocus, False)
        ElseIf System.IO.File.Exists(short_write_path) Then
            write_path = short_path & "write.exe" & " " & Chr(34) & current_user_dict & Chr(34)
            Shell(write_path, AppWinStyle.MaximizedFocus, False)
        Else
            MsgBox("Sorry but JalteVo could not locate any of the text editors NOTEPAD, WRITE or WORDPAD. Please edit the UserDict.txt user dictionary file using your favourite text editing application. Do not forget to save your editing results in text file format with the name UserDict.txt.", MsgBoxStyle.Exclamation, "JalteVo Edit Application Error")
        End If

    End Sub

#End Region

#Region "Scan Now Function"

    ''' <summary>
    ''' Picks the URL to scan, copies the current options into a new SpiderForm, runs it as a modal
    ''' dialog, then shows the report it produced in the browser. bManual is True for menu and
    ''' toolbar scans and False for scheduled ones. It decides whether the user is asked for the URL
    ''' and sets SpiderForm.optionAutoScan.
    ''' </summary>
    Private Sub ScanNow(ByVal bManual As Boolean)

        Dim tmpStr As String

        Dim ScanForm As New SpiderForm

        Dim CU_StartHK As String

        Dim ScanResult As String

        If m_Mode = 0 Then
            tmpStr = m_Customer_URL
        End If


        If m_Mode = 1 Then

            Dim strScanURL As String
            Dim regKey As Microsoft.Win32.RegistryKey

            ' A missing Startup key leaves regKey as Nothing, so GetValue throws and the Catch
            ' leaves the URL empty.
            Try
                CU_StartHK = "Software\\JalteVo\\Startup"
                regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CU_StartHK, False)
                strScanURL = regKey.GetValue("DemoModeURL", "")
                regKey.Close()
            Catch
                strScanURL = ""
            End Try

            If InStr(strScanURL, "http:\\", CompareMethod.Text) > 0 Then
                Dim str_Length As Integer
                str_Length = Len(strScanURL)
                strScanURL = Mid(strScanURL, 8, str_Length)
                strScanURL = "http://" & strScanURL
            End If

            ' Same for "https:\\", whose 8 characters are dropped by starting Mid at position 9.
            If InStr(strScanURL, "https:\\", CompareMethod.Text) > 0 Then
                Dim str_Length As Integer
                str_Length = Len(strScanURL)
                strScanURL = Mid(strScanURL, 9, str_Length)
                strScanURL = "https://" & strScanURL
            End If


            ' A scheduled scan reuses the stored URL without asking. A manual scan, or a scheduled
            ' one with nothing stored, shows an input box prefilled with the stored URL.
            If bManual = False And strScanURL <> "" Then
                tmpStr = strScanURL
            Else
                tmpStr = InputBox("Enter the URL of your Company's home page and press ENTER [Demo Mode Only]", _
                                  "Web Address Required", _
                                  strScanURL)
                tmpStr = Trim(tmpStr)

                ' Cancel and an empty entry both return "", which ends the scan before any form is
                ' shown.
                If tmpStr = "" Then
                    Exit Sub
                Else
                    If InStr(tmpStr, "http", CompareMethod.Text) = 0 Then
                        Dim urlStr As String
                        urlStr = "http://" & tmpStr
                        tmpStr = urlStr
                    End If

                    If InStr(tmpStr, "http:\\", CompareMethod.Text) > 0 Then
                        Dim str_Length As Integer
                        str_Length = Len(tmpStr)
                        tmpStr = Mid(tmpStr, 8, str_Length)
                        tmpStr = "http://" & tmpStr
                    End If

                    If InStr(tmpStr, "https:\\", CompareMethod.Text) > 0 Then
                        Dim str_Length As Integer
                        str_Length = Len(tmpStr)
                        tmpStr = Mid(tmpStr, 9, str_Length)
                        tmpStr = "https://" & tmpStr
                    End If

                End If
            End If

            strScanURL = tmpStr

            'record the current demo mode url
            If Len(tmpStr) = 0 Then
                Exit Sub
            Else
                ' The chosen URL is saved as the new DemoModeURL default. If the key cannot be
                ' opened for writing, the scan still goes ahead with the same URL.
                Try
                    CU_StartHK = "Software\\JalteVo\\Startup"
                    regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CU_StartHK, True)
                    regKey.SetValue("DemoModeURL", strScanURL)
                    regKey.Close()
                Catch
                    strScanURL = tmpStr
                End Try

            End If
        End If

        'Launch the FocusSpider Form
        ScanForm.optionScanOAC = optionScanOAC
        ' Options are handed over as property values on the new form, so changes made in the
        ' options dialog take effect from the next scan onward.
        ScanForm.optionScanHL = optionScanHL
        ScanForm.optionNoReport = optionNoReport

        ScanForm.optionScanCasino = optionScanCasino
        ScanForm.optionScanUser = optionScanUser
        ScanForm.optionScanBrokenLinks = optionScanBrokenLinks
        ScanForm.optionScanCryptoRedirect = optionCryptoRedirect
        ScanForm.optionScanHiddenLinks = optionScanHiddenLinks
        ScanForm.optionScanHTMLDoctor = optionScanHTMLDoctor
        ScanForm.optionScanHL = optionScanHL
        ScanForm.optionTimeOut = optionTimeOut
        ScanForm.UserDictPath = optionUserDictPath
        ScanForm.KeepSpidering = True

        ScanForm.DemoMode = 0
        If m_Mode = 1 Then
            ScanForm.DemoMode = 1
        End If

        ' Scheduled scans are marked with optionAutoScan = 1, manual ones with 0.
        If bManual = True Then
            ScanForm.optionAutoScan = 0
        Else
            ScanForm.optionAutoScan = 1
        End If

        ScanForm.optionThreadNum = optionThreadNum
        ScanForm.optionSpiderLimit = optionSpiderLimit
        ScanForm.optionScanLimit = optionScanLimit
        ScanForm.ReportPath = optionReportPath

        ScanForm.optionEmailer = optionEmailer

        ' Each "T"/"F" e-mail switch becomes 1 or 0; any value other than "T" leaves 0.
        ScanForm.optionMailOAC = 0
        If optionEmailOAC = "T" Then
            ScanForm.optionMailOAC = 1
        End If

        ScanForm.optionMailHL = 0
        If optionEmailHL = "T" Then
            ScanForm.optionMailHL = 1
        End If

        ScanForm.optionMailGamb = 0
        If optionEmailCasino = "T" Then
            ScanForm.optionMailGamb = 1
        End If

        ScanForm.optionMailUser = 0
        If optionEmailUser = "T" Then
            ScanForm.optionMailUser = 1
        End If

        ScanForm.optionMailBroken = 0
        If optionEmailBroke = "T" Then
            ScanForm.optionMailBroken = 1
        End If

        ScanForm.optionMailHTMLRx = 0
        If optionEmailHTML = "T" Then
            ScanForm.optionMailHTMLRx = 1
        End If

        ' Only non-empty addresses are assigned. A single space, which GoToOptions stores for a
        ' blank address, counts as non-empty and is passed on.
        If optionEmail1 <> "" Then
            ScanForm.optionEmailAdd1 = optionEmail1
        End If

        If optionEmail2 <> "" Then
            ScanForm.optionEmailAdd2 = optionEmail2
        End If

        If optionEmail3 <> "" Then
            ScanForm.optionEmailAdd3 = optionEmail3
        End If

        If optionEmail4 <> "" Then
            ScanForm.optionEmailAdd4 = optionEmail4
        End If

        If optionEmail5 <> "" Then
            ScanForm.optionEmailAdd5 = optionEmail5
        End If

        ScanForm.optionSMTPServer = m_SMTPServer
        ScanForm.ScanURL = tmpStr

        ' The tray tooltip and the flag are set before the modal dialog, and DoEvents lets the
        ' tooltip change show before ShowDialog blocks.
        NotifyIcon1.Text = "JalteVo is currently scanning"
        Application.DoEvents()
        m_IsCurrentlyScanning = True
        ' ShowDialog blocks until the scan form closes but still pumps messages. ScheduleTimer
        ' therefore keeps ticking and sees m_IsCurrentlyScanning as True.
        ScanForm.ShowDialog(Me)

        ScanForm.Clear()
        ScanForm.Dispose()

        m_IsCurrentlyScanning = False
        NotifyIcon1.Text = "JalteVo"
        ' The report folder and file name are read back from the scan form and joined, for example
        ' "C:\App\Reports\" + "report1.html", to give the page the browser opens next.
        optionReportPath = ScanForm.ReportPath
        optionReportName = ScanForm.ReportName
        ' The last-scan times are reset here, so the hourly schedule counts from the end of any
        ' scan, manual ones included.
        m_LastScan = Now

        t_LastScan = Now

        ScanResult = optionReportPath + optionReportName
        Try
            AxWebBrowser1.Navigate2(ScanResult)
        Catch
            AxWebBrowser1.Stop()

        End Try

        AxWebBrowser1.Focus()
        Application.DoEvents()
    End Sub

#End Region

#Region "Feature Support Routines"


    Private Function AdvanceSerial() As Boolean
        Dim ActualSerial As Boolean
        ' AdvanceSerial returns True on every call.
        ActualSerial = True
        Return ActualSerial
    End Function

#End Region

#Region "E-Mail Routines"

    Private Sub EmailResults()


    End Sub

#End Region

#Region "Open Report Function"

    ''' <summary>
    ''' Lets the user pick an HTML report, starting in the report folder, and shows it in the
    ''' browser.
    ''' </summary>
    Private Sub OpenReport()
        Dim strOpenFile As String

        Dim filepattern As String = optionReportPath
        With OpenFileDialog1
            ' The branch reads the dialog's CheckPathExists setting. Only when that setting is on
            ' does the file dialog open; otherwise the path error message is shown.
            If .CheckPathExists = True Then
                .DefaultExt = "*.html"
                .Filter = "HTML Files|*.html|HTM Files|*.htm|All Files|*.*"
                .InitialDirectory = filepattern
                .Multiselect = False
                ' Cancel or an empty file name leaves the method before Timer1 is started, so no
                ' status text is cleared.
                If .ShowDialog() <> DialogResult.OK Then Exit Sub
                strOpenFile = .FileName
                If Len(strOpenFile) = 0 Then Exit Sub
                StatusBar1.Text = "Please Wait. Navigating to Selected File."
                Try
                    AxWebBrowser1.Navigate2(strOpenFile)
                Catch
                    StatusBar1.Text = "Navigation Failed"
                End Try

            Else
                MsgBox("Report path not found or your LAN's server connection is down. Please recheck report path in the Options dialog for correctness or contact your company's LAN support for help.", MsgBoxStyle.Exclamation, "JalteVo File Access Error")
            End If
        End With
        Timer1.Enabled = True

    End Sub


#End Region

#Region "Help File Function"
    ''' <summary>
    ''' Opens help.html from the help folder, as mnuHelp_Click does.
    ''' </summary>
    Private Sub GoToHelp()
        Dim strHelpFileName As String
        strHelpFileName = optionHelpPath & "help.html"


        StatusBar1.Text = "Please Wait. Navigating to Help File."

        Try
            AxWebBrowser1.Navigate2(strHelpFileName)
        Catch
            AxWebBrowser1.Stop()
            StatusBar1.Text = "Navigation Failed."
        End Try

        Timer1.Enabled = True

    End Sub
#End Region

#Region "Options Form Function"

    ''' <summary>
    ''' Copies every setting into a new OptionsForm, shows it modally and copies every value back,
    ''' whatever button closed it. It then saves to the registry through PersistTheData2 and sets
    ''' ScheduleTimer and the window title for the chosen scheduler mode.
    ''' </summary>
    Private Sub GoToOptions()

        Dim tmpForm As New OptionsForm

        Const YES As Boolean = True

        tmpForm.optionScanOAC = optionScanOAC
        tmpForm.optionNoReport = optionNoReport
        tmpForm.optionScanHL = optionScanHL

        tmpForm.optionScanCasino = optionScanCasino
        tmpForm.optionScanUser = optionScanUser
        tmpForm.optionScanBrokenLinks = optionScanBrokenLinks
        tmpForm.optionCryptoRedirect = optionCryptoRedirect
        tmpForm.optionScanHiddenLinks = optionScanHiddenLinks
        tmpForm.optionScanHTMLDoctor = optionScanHTMLDoctor
        tmpForm.optionReportPath = optionReportPath
        tmpForm.optionHelpPath = optionHelpPath
        tmpForm.optionHomeURLPath = optionHomeURLPath

        tmpForm.optionUserDictPath = optionUserDictPath

        tmpForm.optionTimeOut = optionTimeOut
        tmpForm.optionSpiderLimit = optionSpiderLimit
        tmpForm.optionScanLimit = optionScanLimit
        tmpForm.optionThreads = optionThreadNum

        tmpForm.optionScheduleNum = optionScheduler
        tmpForm.optionScheduleHour = m_ScanHour
        tmpForm.optionHourInDay = m_HourinDay

        tmpForm.optionEmailOptionNum = optionEmailer
        tmpForm.optionEmail1 = optionEmail1
        tmpForm.optionEmail2 = optionEmail2
        tmpForm.optionEmail3 = optionEmail3
        tmpForm.optionEmail4 = optionEmail4
        tmpForm.optionEmail5 = optionEmail5
        tmpForm.optionSMTP = m_SMTPServer

        ' The string switches become Booleans for the form. A value that is neither "T" nor "F"
        ' leaves the form's own default in place.
        If optionEmailOAC = "T" Then
            tmpForm.optionEmailOAC = True
        End If
        If optionEmailOAC = "F" Then
            tmpForm.optionEmailOAC = False
        End If

        If optionEmailHL = "T" Then
            tmpForm.optionEmailHL = True
        End If
        If optionEmailHL = "F" Then
            tmpForm.optionEmailHL = False
        End If

        If optionEmailCasino = "T" Then
            tmpForm.optionEmailCasino = True
        End If
        If optionEmailCasino = "F" Then
            tmpForm.optionEmailCasino = False
        End If

        If optionEmailUser = "T" Then
            tmpForm.optionEmailUser = True
        End If
        If optionEmailUser = "F" Then
            tmpForm.optionEmailUser = False
        End If

        If optionEmailBroke = "T" Then
            tmpForm.optionEmailBroke = True
        End If
        If optionEmailBroke = "F" Then
            tmpForm.optionEmailBroke = False
        End If

        If optionEmailHTML = "T" Then
            tmpForm.optionHTMLError = True
        End If
        If optionEmailHTML = "F" Then
            tmpForm.optionHTMLError = False
        End If

        ' Values are read back after this line whatever the dialog result, so the form's
        ' properties are the only source of the new settings.
        tmpForm.ShowDialog()

        optionScanOAC = tmpForm.optionScanOAC
        optionNoReport = tmpForm.optionNoReport
        optionScanHL = tmpForm.optionScanHL

        optionScanCasino = tmpForm.optionScanCasino
        optionScanUser = tmpForm.optionScanUser
        optionScanBrokenLinks = tmpForm.optionScanBrokenLinks
        optionCryptoRedirect = tmpForm.optionCryptoRedirect
        optionScanHiddenLinks = tmpForm.optionScanHiddenLinks
        optionScanHTMLDoctor = tmpForm.optionScanHTMLDoctor
        optionReportPath = tmpForm.optionReportPath
        optionHelpPath = tmpForm.optionHelpPath
        optionHomeURLPath = tmpForm.optionHomeURLPath

        optionUserDictPath = tmpForm.optionUserDictPath

        optionTimeOut = tmpForm.optionTimeOut
        optionSpiderLimit = tmpForm.optionSpiderLimit
        optionScanLimit = tmpForm.optionScanLimit
        optionThreadNum = tmpForm.optionThreads

        optionScheduler = tmpForm.optionScheduleNum
        m_ScanHour = tmpForm.optionScheduleHour
        m_HourinDay = tmpForm.optionHourInDay


        optionEmailer = tmpForm.optionEmailOptionNum

        optionEmail1 = tmpForm.optionEmail1
        optionEmail2 = tmpForm.optionEmail2
        optionEmail3 = tmpForm.optionEmail3
        optionEmail4 = tmpForm.optionEmail4
        optionEmail5 = tmpForm.optionEmail5
        m_SMTPServer = tmpForm.optionSMTP

        'Blank email addresses are stored as a single space character.

        If optionEmail1 = "" Then
            optionEmail1 = " "
        End If

        If optionEmail2 = "" Then
            optionEmail2 = " "
        End If

        If optionEmail3 = "" Then
            optionEmail3 = " "
        End If

        If optionEmail4 = "" Then
            optionEmail4 = " "
        End If

        If optionEmail5 = "" Then
            optionEmail5 = " "
        End If

        ' The switches go back to "T"/"F" strings. A Boolean property is always one or the other,
        ' so exactly one test in each pair fires.
        If tmpForm.optionEmailOAC = YES Then
            optionEmailOAC = "T"
        End If
        If tmpForm.optionEmailOAC = False Then
            optionEmailOAC = "F"
        End If

        If tmpForm.optionEmailHL = YES Then
            optionEmailHL = "T"
        End If
        If tmpForm.optionEmailHL = False Then
            optionEmailHL = "F"
        End If

        If tmpForm.optionEmailCasino = YES Then
            optionEmailCasino = "T"
        End If
        If tmpForm.optionEmailCasino = False Then
            optionEmailCasino = "F"
        End If

        If tmpForm.optionEmailUser = YES Then
            optionEmailUser = "T"
        End If
        If tmpForm.optionEmailUser = False Then
            optionEmailUser = "F"
        End If

        If tmpForm.optionEmailBroke = YES Then
            optionEmailBroke = "T"
        End If
        If tmpForm.optionEmailBroke = False Then
            optionEmailBroke = "F"
        End If

        If tmpForm.optionHTMLError = YES Then
            optionEmailHTML = "T"
        End If
        If tmpForm.optionHTMLError = False Then
            optionEmailHTML = "F"
        End If

        ' Saved before the timer is changed, so the scheduler choice is stored even if no scan
        ' ever runs.
        PersistTheData2()

        ' A mode other than 0, 1 or 2 matches none of these blocks and leaves the timer and title
        ' as they were.
        If (optionScheduler = 0) Then
            'Turn off AutoScanning mode:
            Text = " JalteVo Lite 1.6.1"
            ScheduleTimer.Interval = 2000000000
            ScheduleTimer.Enabled = False
        End If

        If (optionScheduler = 1) Then
            Text = " JalteVo Lite 1.6.1 - AutoScan Enabled"
            ScheduleTimer.Interval = 300000
            ScheduleTimer.Enabled = True
        End If

        If (optionScheduler = 2) Then
            Text = " JalteVo Version 1.6.1 - AutoScan Enabled"
            ScheduleTimer.Interval = 300000
            ScheduleTimer.Enabled = True
        End If

    End Sub

#End Region

#Region "Web Browsing Routines"


    ''' <summary>
    ''' Goes back in the browser history; a failure is caught and reported in the status bar.
    ''' </summary>
    Private Sub GoToPrev()
        StatusBar1.Text = "Please Wait. Navigating to Previous Page."
        Try
            AxWebBrowser1.GoBack()
        Catch
            AxWebBrowser1.Stop()
            StatusBar1.Text = "Navigation Failed"
        End Try
        Timer1.Enabled = True
    End Sub

    Private Sub GoToNext()
        StatusBar1.Text = "Please Wait. Navigating to Next Page."
        Try
            AxWebBrowser1.GoForward()
        Catch
            AxWebBrowser1.Stop()
            StatusBar1.Text = "Navigation Failed"
        End Try
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Reloads by navigating again to the current LocationURL rather than calling Refresh.
    ''' </summary>
    Private Sub RefreshBrowser()
        StatusBar1.Text = "Please Wait. Refreshing the Current Page."

        Try
            Dim currentTarget As String
            currentTarget = AxWebBrowser1.LocationURL
            AxWebBrowser1.Navigate2(currentTarget)
        Catch
            AxWebBrowser1.Stop()
            StatusBar1.Text = "Refresh Failed"
        End Try
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Navigates to the HomeURL option loaded from the registry or set in the options dialog.
    ''' </summary>
    Private Sub GoToHome()
        Dim homepage As String
        homepage = optionHomeURLPath
        StatusBar1.Text = "Please Wait. Navigating to Home Page."
        Try
            AxWebBrowser1.Navigate2(homepage)
        Catch
            AxWebBrowser1.Stop()
            StatusBar1.Text = "Navigation Failed"
        End Try
        Timer1.Enabled = True
    End Sub

    Private Sub StopNav()
        StatusBar1.Text = "Navigation stopped."
        AxWebBrowser1.Stop()
        ' Timer1 is started here too, so the "stopped" message is later cleared.
        Timer1.Enabled = True
    End Sub

    Private Sub GotoJalteVo()
        Dim JalteVo As String
        JalteVo = m_JalteVo
        StatusBar1.Text = "Please Wait. Navigating to JalteVo Home Page."
        Try
            AxWebBrowser1.Navigate2(JalteVo)
        Catch
            AxWebBrowser1.Stop()
            StatusBar1.Text = "Navigation Failed"
        End Try
        Timer1.Enabled = True
    End Sub
#End Region


#Region "Toolbar Click Function"

    ''' <summary>
    ''' Dispatches on the clicked button's position in ToolBar1.Buttons. Positions 2, 8 and 11, and
    ''' any beyond 12, match no case and do nothing, so reordering buttons in the designer changes
    ''' which action each button runs.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick

        Dim n As Integer = ToolBar1.Buttons.IndexOf(e.Button)
        Select Case n
            Case 0  'Scan Now

                ScanNow(True)


            Case 1 'Open report
                OpenReport()

            Case 3 'Go to an earlier web page
                GoToPrev()

            Case 4
                GoToNext()

            Case 5
                RefreshBrowser()

            Case 6
                StopNav()

            Case 7
                GoToHome()

            Case 9

                GoToOptions()

            Case 10
                GoToHelp()

            Case 12
                GotoJalteVo()
        End Select

    End Sub

#End Region


#Region "Menu Options Routine"

    ''' <summary>
    ''' Shows the loaded URL in NavBox and adds it to the drop-down history if no matching entry is
    ''' already there.
    ''' </summary>
    Private Sub AxWebBrowser1_DocumentComplete(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_DocumentCompleteEvent) Handles AxWebBrowser1.DocumentComplete
        Dim found As Integer

        Dim NewTarget As String

        NewTarget = AxWebBrowser1.LocationURL
        NavBox.Text = NewTarget

        found = NavBox.FindString(NewTarget)
        If found = -1 Then
            'Add New Target to the History list
            NavBox.Items.Add(NewTarget)
        End If

        StatusBar1.Text = "Navigation Complete"
        Timer1.Enabled = True
    End Sub

    Private Sub MenuXAlert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuXAlert.Click
        Dim JalteVo As String
        ' Same action as GotoJalteVo, reached from a menu item.
        JalteVo = m_JalteVo
        StatusBar1.Text = "Please Wait. Navigating to JalteVo Home Page."
        Try
            AxWebBrowser1.Navigate2(JalteVo)
        Catch
            AxWebBrowser1.Stop()
            StatusBar1.Text = "Navigation Failed"
        End Try
        Timer1.Enabled = True
    End Sub


    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        Dim strHelpFileName As String
        strHelpFileName = optionHelpPath & "help.html"
        StatusBar1.Text = "Please Wait. Navigating to Help File."

        Try
            AxWebBrowser1.Navigate2(strHelpFileName)

        Catch
            AxWebBrowser1.Stop()
            StatusBar1.Text = "Navigation Failed"

        End Try
        Timer1.Enabled = True

    End Sub


    Private Sub mnuOpenReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenReport.Click
        OpenReport()
    End Sub


#End Region

#Region "Time Functions"


    ''' <summary>
    ''' One-shot timer: the first tick disables it and clears the status bar. Each routine that sets
    ''' Timer1.Enabled therefore gets one delayed clear of its message.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        StatusBar1.Text = ""
    End Sub


#End Region


#Region "NavBox Routines"

    Private Sub NavBox_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        NavBox.SelectAll()
    End Sub

    Private Sub mnuOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptions.Click
        GoToOptions()
    End Sub

    Private Sub NavBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NavBox.KeyDown

        ' Only the Enter key navigates, and the typed text goes to Navigate2 unchanged.
        If Not (e.KeyValue = Keys.Enter) Then Exit Sub


        StatusBar1.Text = "Please Wait. Navigating to URL."
        Try
            AxWebBrowser1.Navigate2(NavBox.Text)
        Catch
            StatusBar1.Text = "Navigation Failed"
        End Try
        Timer1.Enabled = True

    End Sub

    Private Sub NavBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NavBox.SelectedIndexChanged
        Dim index As Integer
        Dim Target As String

        ' Picking a history entry from the drop-down navigates to it.
        index = NavBox.SelectedIndex
        Target = NavBox.Items(index).ToString
        StatusBar1.Text = "Please Wait. Navigating to URL."
        Try
            AxWebBrowser1.Navigate2(Target)

        Catch
            StatusBar1.Text = "Navigation Failed"

        End Try
        Timer1.Enabled = True
    End Sub

#End Region


#Region "Schedule Routine"

    ''' <summary>
    ''' Runs every five minutes while enabled and decides whether an unattended scan is due. Mode 0
    ''' stops the timer. Mode 1 scans when more than m_ScanHour hours have passed since m_LastScan.
    ''' Mode 2 scans when the current hour has reached m_HourinDay and at least 23 hours have passed
    ''' since the last daily scan. No scan starts while m_IsCurrentlyScanning is set.
    ''' </summary>
    Private Sub ScheduleTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScheduleTimer.Tick
        Dim time_diff As Long
        Dim TempDate As Date

        If optionScheduler = 0 Then
            Text = " JalteVo Lite 1.6.1"

            ScheduleTimer.Interval = 2000000000
            ScheduleTimer.Enabled = False
            Text = "JalteVo Lite 1.6.1"

        Else


            If (optionScheduler = 1) And (m_IsCurrentlyScanning = False) Then
                Text = " JalteVo Lite 1.6.1 - AutoScan Enabled"
                StatusBar1.Text = "AutoScan Enabled (one scan every  " & m_ScanHour & " hour(s) )"
                ScheduleTimer.Interval = 300000
                ' Starts Timer1 so the AutoScan status line is cleared later.
                Timer1.Enabled = True
                Dim nowDate As Date
                nowDate = Now
                ' Math.Abs treats a last-scan time in the future, for example after a clock
                ' change, like one the same distance in the past.
                time_diff = Math.Abs(DateDiff(DateInterval.Minute, m_LastScan, nowDate))

                ' With m_ScanHour = 12 the threshold is 720 minutes, so a scan starts once 721
                ' minutes have passed. Because the check runs every five minutes, the real gap can
                ' run up to five minutes over.
                If time_diff > (60 * m_ScanHour) Then



                    ' Setting the flag here repeats what ScanNow does itself, and m_LastScan is
                    ' set again after ScanNow returns.
                    m_IsCurrentlyScanning = True
                    ScanNow(False)
                    m_IsCurrentlyScanning = False
                    m_LastScan = Now


                End If
            End If


            If (optionScheduler = 2) And (m_IsCurrentlyScanning = False) Then
                TempDate = m_LastDailyScan

                Text = " JalteVo Lite 1.6.1 - AutoScan Enabled"
                StatusBar1.Text = "AutoScan Enabled (one scan per day " & m_HourinDay & " hour(s) after midnight)"
                ScheduleTimer.Interval = 300000
                Dim nowDate As Date
                Dim day_diff As Long
                Dim hour_diff As Long
                nowDate = Now
                Try
                    ' Hours since the last daily scan. The Catch puts in 24, which is large enough
                    ' to pass the 23-hour test.
                    day_diff = Math.Abs(DateDiff(DateInterval.Hour, TempDate, nowDate))
                Catch
                    day_diff = 24
                End Try

                hour_diff = Hour(nowDate)

                ' With m_HourinDay = 3 and the last daily scan at 03:02 yesterday, a tick at 03:04
                ' today sees hour 3 >= 3 and 24 hours >= 23, so it scans. A tick at 02:58 fails
                ' the hour test. The 23-hour margin lets a tick that falls a little earlier in the
                ' hour than yesterday's still scan.
                If hour_diff >= m_HourinDay And day_diff >= 23 Then

                    m_IsCurrentlyScanning = True
                    ScanNow(False)
                    m_IsCurrentlyScanning = False

                    m_LastDailyScan = Now

                End If
            End If

        End If
    End Sub

#End Region


#Region "Structures:"

    Public Structure CompanyURLs
        Dim URL As String
        Dim RootDomain As String
        Dim ScanFlag As Boolean
        Dim ScanResult As String
        Dim ScanDate As Date
        Dim SolicitFlag As Boolean
        Dim SolicitResult As String
    End Structure


#End Region

#Region " Functions:"

#Region "Form Close"
    Private Sub Form1_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Saves settings when the form closes normally. The exit paths that call End save before
        ' ending instead, since End does not raise this event.
        PersistTheData2()
    End Sub

#End Region

#Region "DialogBox Control Routines"
    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim tmpDialog As New Splash
        ' The About box reuses the splash form with its Button1 made visible.
        tmpDialog.Button1.Visible = True
        tmpDialog.ShowDialog()
    End Sub
#End Region

    ''' <summary>
    ''' Keeps the browser sized to the form, 14 pixels narrower than it and ending 4 pixels above
    ''' the status bar, and hides the window to the tray when it is minimized.
    ''' </summary>
    Protected Overrides Sub OnSizeChanged(ByVal e As System.EventArgs)
        AxWebBrowser1.Width = Me.Width - 14
        AxWebBrowser1.Height = StatusBar1.Top - AxWebBrowser1.Top - 4

        AxWebBrowser1.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom
        StatusBar1.Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom

        Try
            If Me.WindowState = FormWindowState.Minimized Then
                ShowInTaskbar = False
                ' The window is hidden rather than left minimized, so the only ways back are the
                ' tray menu item and a double-click on the icon, which show it and maximize it.
                Me.Hide()
            End If
        Catch Ex As Exception
        End Try

    End Sub


    Private Sub Form1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
    End Sub


    ''' <summary>
    ''' Prints the current browser page at once, without a print dialog. The page setup values are
    ''' copied into PrintDocument1, but the printing itself is done by the browser's ExecWB print
    ''' command.
    ''' </summary>
    Private Sub mnuPrintReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintReport.Click

        Try
            PrintDocument1.DocumentName = "JalteVo Print Job"
            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            PrintDocument1.PrinterSettings = PageSetupDialog1.PrinterSettings

            AxWebBrowser1.ExecWB(SHDocVw.OLECMDID.OLECMDID_PRINT, SHDocVw.OLECMDEXECOPT.OLECMDEXECOPT_DONTPROMPTUSER, Reflection.Missing.Value, Reflection.Missing.Value)
            PrintDocument1.Dispose()

        Catch ex As Exception
            MsgBox("A printing error occurred : " & ex.Message, MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, "JalteVo Printing Error")
        End Try


    End Sub

#End Region

#Region "Systray Menu Processing"

    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        ' Tray Exit: saves settings, removes the tray icon and ends, like mnuExit.
        PersistTheData2()

        'Make systray icon disappear
        NotifyIcon1.Dispose()
        End
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        ' Restoring always maximizes, ignoring the saved size. The window is shown first: Mono
        ' cannot restore a hidden, minimized window by changing its state.
        Me.Show()
        ' Always maximized on restore, ignoring the saved size.
        WindowState = FormWindowState.Maximized
        Activate()
    End Sub

    ''' <summary>
    ''' Shows the About box from the tray menu and reports any error in a message box.
    ''' </summary>
    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click
        Try
            Dim AboutBox As New Splash
            AboutBox.Button1.Visible = True
            AboutBox.ShowDialog()

        Catch Ex As Exception
            MessageBox.Show("An error occurred - " & Ex.Message, "About Box Display Error", MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Same as mnuPrintReport, but PROMPTUSER makes the browser show its print dialog first.
    ''' </summary>
    Private Sub MenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem19.Click
        Try

            PrintDocument1.DocumentName = "JalteVo Print Job"
            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            PrintDocument1.PrinterSettings = PageSetupDialog1.PrinterSettings
            AxWebBrowser1.ExecWB(SHDocVw.OLECMDID.OLECMDID_PRINT, SHDocVw.OLECMDEXECOPT.OLECMDEXECOPT_PROMPTUSER, Reflection.Missing.Value, Reflection.Missing.Value)
            PrintDocument1.Dispose()
        Catch ex As Exception
            MsgBox("A printing error occurred : " & ex.Message, MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, "JalteVo Printing Error")
        End Try

    End Sub

    Private Sub NotifyIcon1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.DoubleClick
        ' Double-clicking the tray icon brings the hidden window back, always maximized.
        Me.Show()
        WindowState = FormWindowState.Maximized
        Activate()

    End Sub

#End Region

#Region "Browser Events"

    Private Sub AxWebBrowser1_BeforeNavigate2(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_BeforeNavigate2Event) Handles AxWebBrowser1.BeforeNavigate2
        ' Shows each URL as navigation starts; DocumentComplete later replaces it with "Navigation
        ' Complete".
        StatusBar1.Text = "Navigating to " & e.uRL
    End Sub

#End Region

#Region "Internal email hyperlinks"

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        'Version 1.1.3 - Navigate to a built-in feedback page

        Dim strHelpFileName As String
        ' Opens a local page from the help folder. Unlike most navigation routines, it starts
        ' Timer1 only when navigation fails.
        strHelpFileName = optionHelpPath & "techquestion.html"
        StatusBar1.Text = "Please Wait. Navigating to JalteVo Technical Question Page."
        Try
            AxWebBrowser1.Navigate2(strHelpFileName)

        Catch
            AxWebBrowser1.Stop()
            StatusBar1.Text = "Navigation Failed"
            Timer1.Enabled = True
        End Try

    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        'Version 1.1.3 - Navigate to a built-in feedback page

        Dim strHelpFileName As String
        strHelpFileName = optionHelpPath & "problemreport.html"
        StatusBar1.Text = "Please Wait. Navigating to JalteVo Problem Report Page."
        Try
            AxWebBrowser1.Navigate2(strHelpFileName)

        Catch
            AxWebBrowser1.Stop()
            StatusBar1.Text = "Navigation Failed"
            Timer1.Enabled = True
        End Try

    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        'Version 1.1.3 - Navigate to a built-in feedback page

        Dim strHelpFileName As String
        strHelpFileName = optionHelpPath & "enhancement.html"
        StatusBar1.Text = "Please Wait. Navigating to JalteVo Enhancement Request Page."
        Try
            AxWebBrowser1.Navigate2(strHelpFileName)

        Catch
            AxWebBrowser1.Stop()
            StatusBar1.Text = "Navigation Failed"
            Timer1.Enabled = True
        End Try

    End Sub

    Private Sub mnuHowToPurchase2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHowToPurchase2.Click
        HowToBuyHandler()
    End Sub

    Private Sub mnuHowToPurchase1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHowToPurchase1.Click
        HowToBuyHandler()
    End Sub

    Private Sub mnuHowToPurchase3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHowToPurchase3.Click
        HowToBuyHandler()
    End Sub

    ''' <summary>
    ''' Shared by the three purchase menu items; it navigates to a fixed web page.
    ''' </summary>
    Private Sub HowToBuyHandler()
        'Version 1.1.3 - Navigate to a purchase agent page
        Dim strHelpFileName As String

        strHelpFileName = "http://www.scanner-vendor.example/howtobuy.html"

        StatusBar1.Text = "Please Wait. Navigating to JalteVo Purchase Request Page."
        Try
            AxWebBrowser1.Navigate2(strHelpFileName)
        Catch
            AxWebBrowser1.Stop()
            StatusBar1.Text = "Navigation Failed"
            Timer1.Enabled = True
        End Try

    End Sub
#End Region

#Region "Encryption Routine(s)"

    ''' <summary>
    ''' Builds three encrypted dictionary files from three plain text files at fixed paths, then
    ''' reads each one back and decrypts it. Each pass writes one output line: a fixed
    ''' pipe-delimited header followed by every input line joined together, with line breaks
    ''' removed, passed through EncryptWithVignere.
    ''' </summary>
    Private Function EncHandler()

        Dim current_dct As String
        Dim def_dct_writer As String
        Dim def_dct_writer1 As String
        Dim output_file1 As String
        Dim initial_dct As String
        Dim initial_dct1 As String
        Dim srfinia As StreamReader
        Dim srfinib As StreamReader
        Dim srinitial As StreamReader
        Dim fsfinia As FileStream
        Dim fsfinib As FileStream
        Dim fsinitial As FileStream
        Dim data_line As String
        Dim out_line As String
        Dim encrypted_line_b As String

        Dim file_num As Integer
        Dim file_num1 As Integer
        Dim file_num2 As Integer
        Dim file_num3 As Integer
        Dim output_file_num As Integer
        Dim output_file_num1 As Integer
        Dim Err_Message As String

        Dim inputOString As String

        inputOString = "VIGENERE_PASSWORD_PLACEHOLDER"

        current_dct = "C:\Documents and Settings\Default\My Documents\Visual Studio Projects\RepGuard_HomeVersion\My Resources\Dictionaries\TestVer\plain1.txt"
        def_dct_writer = "C:\Documents and Settings\Default\My Documents\Visual Studio Projects\RepGuard_HomeVersion\My Resources\Dictionaries\TestVer\plain2.txt"
        def_dct_writer1 = "C:\Documents and Settings\Default\My Documents\Visual Studio Projects\RepGuard_HomeVersion\My Resources\Dictionaries\TestVer\plain3.txt"

        initial_dct = "C:\Documents and Settings\Default\My Documents\Visual Studio Projects\RepGuard_HomeVersion\My Resources\Dictionaries\TestVer\xs1.dct"
        initial_dct1 = "C:\Documents and Settings\Default\My Documents\Visual Studio Projects\RepGuard_HomeVersion\My Resources\Dictionaries\TestVer\xs2.dct"
        output_file1 = "C:\Documents and Settings\Default\My Documents\Visual Studio Projects\RepGuard_HomeVersion\My Resources\Dictionaries\TestVer\xs3.dct"

        ' Each FreeFile call comes after the previous FileOpen, so the output and input files get
        ' different VB file numbers.
        file_num = FreeFile()

        FileOpen(file_num, initial_dct, OpenMode.Output)

        Try

            file_num1 = FreeFile()
            FileOpen(file_num1, current_dct, OpenMode.Input)

            out_line = "6|July 3, 2003|"

            ' The loop reads at least one line, so an empty input file makes LineInput throw. The
            ' Catch then closes both files and this pass writes nothing.
            Do
                data_line = LineInput(file_num1)
                out_line = out_line + data_line
                If EOF(file_num1) Then Exit Do
            Loop While EOF(file_num1) = False

            encrypted_line_b = EncryptWithVignere(out_line, inputOString)

            ' Print adds no line ending, so the file holds exactly the encrypted string, which
            ' ReadToEnd later returns whole.
            Print(file_num, encrypted_line_b)

            FileClose(file_num1)
            FileClose(file_num)

        Catch Ex As Exception
            Err_Message = Ex.Message
            FileClose(file_num1)

            FileClose(file_num)
        End Try

        file_num2 = FreeFile()

        FileOpen(file_num2, initial_dct1, OpenMode.Output)

        Try

            file_num3 = FreeFile()
            FileOpen(file_num3, def_dct_writer, OpenMode.Input)

            out_line = "6|July 3, 2003|"

            Do
                data_line = LineInput(file_num3)
                out_line = out_line + data_line
                If EOF(file_num3) Then Exit Do
            Loop While EOF(file_num3) = False

            encrypted_line_b = EncryptWithVignere(out_line, inputOString)

            Print(file_num2, encrypted_line_b)

            FileClose(file_num3)
            FileClose(file_num2)

        Catch Ex As Exception
            Err_Message = Ex.Message
            FileClose(file_num3)
            FileClose(file_num2)
        End Try

        output_file_num = FreeFile()

        FileOpen(output_file_num, output_file1, OpenMode.Output)

        Try

            output_file_num1 = FreeFile()
            FileOpen(output_file_num1, def_dct_writer1, OpenMode.Input)

            out_line = "6|July 3, 2003|"

            Do
                data_line = LineInput(output_file_num1)
                out_line = out_line + data_line
                If EOF(output_file_num1) Then Exit Do
            Loop While EOF(output_file_num1) = False

            encrypted_line_b = EncryptWithVignere(out_line, inputOString)

            Print(output_file_num, encrypted_line_b)

            FileClose(output_file_num1)
            FileClose(output_file_num)

        Catch Ex As Exception
            Err_Message = Ex.Message
            FileClose(output_file_num1)
            FileClose(output_file_num)

        End Try

        ' The files are read back with ReadToEnd and decrypted. The retry in each Catch calls the
        ' same decryption again on the same input.
        fsfinia = New FileStream(initial_dct, FileMode.Open, FileAccess.Read)
        srfinia = New StreamReader(fsfinia)

        data_line = srfinia.ReadToEnd

        out_line = ""

        Try
            out_line = DecryptWithVignere(data_line, inputOString)
        Catch Ex As Exception
            Err_Message = Ex.Message
            out_line = DecryptWithVignere(data_line, inputOString)
        End Try


        srfinia.Close()
        fsfinia.Close()

        fsfinib = New FileStream(initial_dct1, FileMode.Open, FileAccess.Read)
        srfinib = New StreamReader(fsfinib)

        data_line = srfinib.ReadToEnd

        out_line = ""
        Try
            out_line = DecryptWithVignere(data_line, inputOString)
        Catch Ex As Exception
            Err_Message = Ex.Message
            out_line = DecryptWithVignere(data_line, inputOString)
        End Try


        srfinib.Close()
        fsfinib.Close()

        fsinitial = New FileStream(output_file1, FileMode.Open, FileAccess.Read)
        srinitial = New StreamReader(fsinitial)

        data_line = srinitial.ReadToEnd

        out_line = ""
        Try
            out_line = DecryptWithVignere(data_line, inputOString)
        Catch Ex As Exception
            Err_Message = Ex.Message
            out_line = DecryptWithVignere(data_line, inputOString)
        End Try


        srinitial.Close()
        fsinitial.Close()
    End Function


    ''' <summary>
    ''' Encrypts a string's UTF-8 bytes with TripleDES using the class-level key and iv and returns
    ''' the cipher bytes.
    ''' </summary>
    Private Function EncryptWith3DES(ByVal plainText As String) As Byte()
        '------------------------------------
        ' Key must be 24 byte long
        ' Initialization Vector must be 8 byte long.


        Dim objUTF8Encoding As New UTF8Encoding()
        Dim inputInBytes() As Byte
        inputInBytes = objUTF8Encoding.GetBytes(plainText)

        Dim objTripleDESCryptoServiceProvider As New TripleDESCryptoServiceProvider()

        Dim myICryptoTransform As ICryptoTransform
        myICryptoTransform = objTripleDESCryptoServiceProvider.CreateEncryptor(key, iv)

        Dim memStream As New MemoryStream()
        Dim cryptoStream As New CryptoStream(memStream, _
                                              myICryptoTransform, _
                                               CryptoStreamMode.Write)
        cryptoStream.Write(inputInBytes, 0, inputInBytes.Length)
        ' FlushFinalBlock pads and writes the last block; without it the final partial block never
        ' reaches memStream. With the default PKCS7 padding, a 10-byte input gives 16 cipher
        ' bytes.
        cryptoStream.FlushFinalBlock()

        ' Rewinds so Read copies from the start; memStream.Length is then the full cipher length.
        memStream.Position = 0

        'declare a memory byte array of appropriate size and read the encrypted text.
        Dim encryptedBytes As Byte()
        ReDim encryptedBytes(memStream.Length - 1)

        memStream.Read(encryptedBytes, 0, CType(memStream.Length, Integer))

        cryptoStream.Close()

        EncryptWith3DES = encryptedBytes
        Return EncryptWith3DES
    End Function

    ''' <summary>
    ''' Reverses EncryptWith3DES: the cipher bytes pass through a decrypting CryptoStream into
    ''' memory, and the plain bytes are read as UTF-8. Bytes not produced with the same key and iv
    ''' usually fail the padding check at FlushFinalBlock and throw a CryptographicException.
    ''' </summary>
    Private Function DecryptWith3DES(ByVal inputInBytes() As Byte) As String

        Dim objUTF8Encoding As New UTF8Encoding()
        Dim objTripleDESCryptoServiceProvider As New TripleDESCryptoServiceProvider()

        Dim myICryptoTransform As ICryptoTransform
        myICryptoTransform = objTripleDESCryptoServiceProvider.CreateDecryptor(key, iv)

        Dim memStream As New MemoryStream()
        Dim cryptoStream As New CryptoStream(memStream, _
                                              myICryptoTransform, _
                                               CryptoStreamMode.Write)
        cryptoStream.Write(inputInBytes, 0, inputInBytes.Length)
        cryptoStream.FlushFinalBlock()

        memStream.Position = 0

        'declare a memory byte array of appropriate size and read the clear text.
        Dim plainTextBytes() As Byte
        ReDim plainTextBytes(memStream.Length - 1)

        memStream.Read(plainTextBytes, 0, CType(memStream.Length, Integer))

        cryptoStream.Close()

        Dim objUTF8Encoding1 As New UTF8Encoding()
        DecryptWith3DES = objUTF8Encoding1.GetString(plainTextBytes)
        Return DecryptWith3DES
    End Function


    ''' <summary>
    ''' Combines each character of InText with the password character at the same position, cycling
    ''' through the password, by XOR and then adds 1. For 'A' (65) with password character 'B' (66):
    ''' 65 Xor 66 = 3, plus 1 gives 4, so Chr(4) is appended. For an empty InText the loop never
    ''' runs and the result is Nothing.
    ''' </summary>
    Private Function EncryptWithVignere(ByVal InText As String, ByVal Password As String) As String

        Dim i As Long
        Dim c As Integer
        Dim x As Integer
        Dim j As Long
        Dim OutText As String
        Dim char1 As Char

        j = 0

        For i = 1 To Len(InText)
            c = Asc(Mid(InText, i, 1))
            x = Asc(Mid(Password, j + 1, 1))
            c = c Xor x
            c = c + 1
            char1 = Chr(c)
            OutText = OutText + char1
            ' j cycles 0, 1, ..., Len(Password) - 1 and back to 0, and Mid is 1-based, hence j +
            ' 1. An empty password makes Asc throw on the empty Mid result.
            j = (j + 1) Mod Len(Password)
        Next i

        EncryptWithVignere = OutText

    End Function

    ''' <summary>
    ''' Inverse of EncryptWithVignere: it subtracts 1 first and then XORs with the same password
    ''' character. So 4 with 'B' gives 3 Xor 66 = 65, which is 'A' again. The steps must stay in
    ''' this order, because the XOR and the offset of 1 do not commute.
    ''' </summary>
    Private Function DecryptWithVignere(ByVal InText As String, ByVal Password As String) As String

        Dim i As Long
        Dim c As Integer
        Dim x As Integer
        Dim j As Long
        Dim OutText As String
        Dim char1 As Char

        j = 0

        For i = 1 To Len(InText)
            c = Asc(Mid(InText, i, 1)) - 1
            x = Asc(Mid(Password, j + 1, 1))
            c = c Xor x
            c = c
            char1 = Chr(c)
            OutText = OutText + char1
            j = (j + 1) Mod Len(Password)
        Next i
        DecryptWithVignere = OutText
    End Function
#End Region

#Region "Strings Table Routine"

#End Region

    Private Sub MenuUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuUpdate.Click

        Dim update1 As Updater1

        update1 = New Updater1


    End Sub
End Class
