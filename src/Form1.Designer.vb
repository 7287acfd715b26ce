Option Strict Off
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MenuUpdate As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents mnuHowToPurchase2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHowToPurchase1 As System.Windows.Forms.MenuItem
    Friend WithEvents TBarStop As System.Windows.Forms.ToolBarButton
    Friend WithEvents TBarRefresh As System.Windows.Forms.ToolBarButton
    Friend WithEvents ScheduleTimer As System.Windows.Forms.Timer
    Friend WithEvents NavBox As System.Windows.Forms.ComboBox
    Friend WithEvents TBarHome As System.Windows.Forms.ToolBarButton
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents mnuHowToPurchase3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuXAlert As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents TBarXAlert As System.Windows.Forms.ToolBarButton
    Friend WithEvents TBarSep3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrintReport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOptions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuScanNow As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpenReport As System.Windows.Forms.MenuItem
    Friend WithEvents AxWebBrowser1 As AxSHDocVw.AxWebBrowser
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents TBarHelp As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TBarOptions As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuEditUserDict As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents TBarSep2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents TBarScan As System.Windows.Forms.ToolBarButton
    Friend WithEvents TBarOpen As System.Windows.Forms.ToolBarButton
    Friend WithEvents TBarNext As System.Windows.Forms.ToolBarButton
    Friend WithEvents TBarPrev As System.Windows.Forms.ToolBarButton
    Friend WithEvents TBarSep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Label1 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuOpenReport = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem19 = New System.Windows.Forms.MenuItem
        Me.mnuPrintReport = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.mnuHowToPurchase1 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.mnuScanNow = New System.Windows.Forms.MenuItem
        Me.mnuOptions = New System.Windows.Forms.MenuItem
        Me.MenuItem21 = New System.Windows.Forms.MenuItem
        Me.MenuEditUserDict = New System.Windows.Forms.MenuItem
        Me.MenuUpdate = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuHowToPurchase2 = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.MenuXAlert = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.MenuItem20 = New System.Windows.Forms.MenuItem
        Me.mnuHowToPurchase3 = New System.Windows.Forms.MenuItem
        Me.AxWebBrowser1 = New AxSHDocVw.AxWebBrowser
        Me.Label1 = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.TBarScan = New System.Windows.Forms.ToolBarButton
        Me.TBarOpen = New System.Windows.Forms.ToolBarButton
        Me.TBarSep1 = New System.Windows.Forms.ToolBarButton
        Me.TBarPrev = New System.Windows.Forms.ToolBarButton
        Me.TBarNext = New System.Windows.Forms.ToolBarButton
        Me.TBarRefresh = New System.Windows.Forms.ToolBarButton
        Me.TBarStop = New System.Windows.Forms.ToolBarButton
        Me.TBarHome = New System.Windows.Forms.ToolBarButton
        Me.TBarSep2 = New System.Windows.Forms.ToolBarButton
        Me.TBarOptions = New System.Windows.Forms.ToolBarButton
        Me.TBarHelp = New System.Windows.Forms.ToolBarButton
        Me.TBarSep3 = New System.Windows.Forms.ToolBarButton
        Me.TBarXAlert = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.NavBox = New System.Windows.Forms.ComboBox
        Me.ScheduleTimer = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        CType(Me.AxWebBrowser1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem7, Me.MenuItem14})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOpenReport, Me.MenuItem3, Me.MenuItem19, Me.mnuPrintReport, Me.MenuItem5, Me.mnuExit, Me.MenuItem17, Me.mnuHowToPurchase1})
        Me.MenuItem1.ShowShortcut = False
        Me.MenuItem1.Text = "&File"
        '
        'mnuOpenReport
        '
        Me.mnuOpenReport.Index = 0
        Me.mnuOpenReport.Text = "&Open Report"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 2
        Me.MenuItem19.Text = "Page Setup"
        '
        'mnuPrintReport
        '
        Me.mnuPrintReport.Index = 3
        Me.mnuPrintReport.Text = "&Print Report"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 4
        Me.MenuItem5.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 5
        Me.mnuExit.Text = "E&xit"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 6
        Me.MenuItem17.Text = "-"
        '
        'mnuHowToPurchase1
        '
        Me.mnuHowToPurchase1.Index = 7
        Me.mnuHowToPurchase1.Text = "How to &Buy"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 1
        Me.MenuItem7.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuScanNow, Me.mnuOptions, Me.MenuItem21, Me.MenuEditUserDict, Me.MenuUpdate, Me.MenuItem2, Me.mnuHowToPurchase2})
        Me.MenuItem7.Text = "&Actions"
        '
        'mnuScanNow
        '
        Me.mnuScanNow.Index = 0
        Me.mnuScanNow.Text = "&Scan Now"
        '
        'mnuOptions
        '
        Me.mnuOptions.Index = 1
        Me.mnuOptions.Text = "&Options"
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = 2
        Me.MenuItem21.Text = "-"
        '
        'MenuEditUserDict
        '
        Me.MenuEditUserDict.Index = 3
        Me.MenuEditUserDict.Text = "&Edit User Dictionary"
        '
        'MenuUpdate
        '
        Me.MenuUpdate.Index = 4
        Me.MenuUpdate.Text = "&Update Dictionaries"
        Me.MenuUpdate.Visible = False
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 5
        Me.MenuItem2.Text = "-"
        '
        'mnuHowToPurchase2
        '
        Me.mnuHowToPurchase2.Index = 6
        Me.mnuHowToPurchase2.Text = "How to &Buy"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 2
        Me.MenuItem14.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelp, Me.MenuItem16, Me.MenuItem4, Me.MenuXAlert, Me.MenuItem18, Me.mnuAbout, Me.MenuItem20, Me.mnuHowToPurchase3})
        Me.MenuItem14.Text = "&Help"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 0
        Me.mnuHelp.Text = "&Help"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 1
        Me.MenuItem16.Text = "-"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 2
        Me.MenuItem4.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem8, Me.MenuItem9, Me.MenuItem10})
        Me.MenuItem4.Text = "Application &Feedback"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 0
        Me.MenuItem8.Text = "Enhancement Request"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 1
        Me.MenuItem9.Text = "Problem Report"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 2
        Me.MenuItem10.Text = "Tech Question"
        '
        'MenuXAlert
        '
        Me.MenuXAlert.Index = 3
        Me.MenuXAlert.Text = "&JalteVo Website"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 4
        Me.MenuItem18.Text = "-"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 5
        Me.mnuAbout.Text = "&About JalteVo"
        '
        'MenuItem20
        '
        Me.MenuItem20.Index = 6
        Me.MenuItem20.Text = "-"
        '
        'mnuHowToPurchase3
        '
        Me.mnuHowToPurchase3.Index = 7
        Me.mnuHowToPurchase3.Text = "How to &Buy"
        '
        'AxWebBrowser1
        '
        Me.AxWebBrowser1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AxWebBrowser1.Enabled = True
        Me.AxWebBrowser1.Location = New System.Drawing.Point(4, 96)
        Me.AxWebBrowser1.OcxState = CType(resources.GetObject("AxWebBrowser1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWebBrowser1.Size = New System.Drawing.Size(940, 320)
        Me.AxWebBrowser1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(4, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Address :"
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.TBarScan, Me.TBarOpen, Me.TBarSep1, Me.TBarPrev, Me.TBarNext, Me.TBarRefresh, Me.TBarStop, Me.TBarHome, Me.TBarSep2, Me.TBarOptions, Me.TBarHelp, Me.TBarSep3, Me.TBarXAlert})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(54, 54)
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(944, 63)
        Me.ToolBar1.TabIndex = 11
        '
        'TBarScan
        '
        Me.TBarScan.ImageIndex = 0
        Me.TBarScan.Text = "scan"
        Me.TBarScan.ToolTipText = "Scan Now"
        '
        'TBarOpen
        '
        Me.TBarOpen.ImageIndex = 15
        Me.TBarOpen.Text = "open"
        Me.TBarOpen.ToolTipText = "Open Report"
        '
        'TBarSep1
        '
        Me.TBarSep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'TBarPrev
        '
        Me.TBarPrev.ImageIndex = 2
        Me.TBarPrev.Text = "previous"
        Me.TBarPrev.ToolTipText = "Previous Web Page"
        '
        'TBarNext
        '
        Me.TBarNext.ImageIndex = 3
        Me.TBarNext.Text = "next"
        Me.TBarNext.ToolTipText = "Next Web Page"
        '
        'TBarRefresh
        '
        Me.TBarRefresh.ImageIndex = 8
        Me.TBarRefresh.Text = "refresh"
        Me.TBarRefresh.ToolTipText = "Refresh Web Page"
        '
        'TBarStop
        '
        Me.TBarStop.ImageIndex = 13
        Me.TBarStop.Text = "stop"
        Me.TBarStop.ToolTipText = "Stop Navigating"
        '
        'TBarHome
        '
        Me.TBarHome.ImageIndex = 12
        Me.TBarHome.Text = "home"
        Me.TBarHome.ToolTipText = "Navigate to the default home page"
        '
        'TBarSep2
        '
        Me.TBarSep2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'TBarOptions
        '
        Me.TBarOptions.ImageIndex = 14
        Me.TBarOptions.Text = "options"
        Me.TBarOptions.ToolTipText = "Set Options"
        '
        'TBarHelp
        '
        Me.TBarHelp.ImageIndex = 5
        Me.TBarHelp.Text = "help"
        Me.TBarHelp.ToolTipText = "Help File"
        '
        'TBarSep3
        '
        Me.TBarSep3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'TBarXAlert
        '
        Me.TBarXAlert.ImageIndex = 10
        Me.TBarXAlert.Text = "x-shield"
        Me.TBarXAlert.ToolTipText = "Go to JalteVo Home Page"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(40, 40)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.White
        '
        'StatusBar1
        '
        Me.StatusBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StatusBar1.Dock = System.Windows.Forms.DockStyle.None
        Me.StatusBar1.Location = New System.Drawing.Point(0, 420)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(944, 20)
        Me.StatusBar1.TabIndex = 12
        '
        'Timer1
        '
        Me.Timer1.Interval = 5000
        '
        'NavBox
        '
        Me.NavBox.Location = New System.Drawing.Point(64, 68)
        Me.NavBox.Name = "NavBox"
        Me.NavBox.Size = New System.Drawing.Size(688, 21)
        Me.NavBox.TabIndex = 14
        '
        'ScheduleTimer
        '
        Me.ScheduleTimer.Interval = 900000
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenu = Me.ContextMenu1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "JalteVo"
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem12, Me.MenuItem15, Me.MenuItem13, Me.MenuItem6})
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 0
        Me.MenuItem12.Text = "Exit X-Shield"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 1
        Me.MenuItem15.Text = "-"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 2
        Me.MenuItem13.Text = "About"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 3
        Me.MenuItem6.Text = "Restore"
        '
        'PrintDialog1
        '
        Me.PrintDialog1.Document = Me.PrintDocument1
        '
        'PageSetupDialog1
        '
        Me.PageSetupDialog1.Document = Me.PrintDocument1
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(944, 441)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.NavBox, Me.StatusBar1, Me.ToolBar1, Me.Label1, Me.AxWebBrowser1})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "Form1"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " JalteVo Lite Version 1.6.1"
        CType(Me.AxWebBrowser1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
