Partial Class OptionsForm

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Friend WithEvents CheckBoxNoReport As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents SMTPText As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton_0 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_1 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBoxHTMLDoctor As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxBrokenLinks As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxUser As System.Windows.Forms.CheckBox
    Friend WithEvents UpDownExternal As System.Windows.Forms.NumericUpDown
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBoxRedirectLinks As System.Windows.Forms.CheckBox
    Friend WithEvents UpDnSpider As System.Windows.Forms.NumericUpDown
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents UserDictionaryText As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents EmailBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents EmailBox2 As System.Windows.Forms.TextBox
    Friend WithEvents NumericUpDown_HourInDay As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents EmailBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents EmailBox4 As System.Windows.Forms.TextBox
    Friend WithEvents NumericUpDown_Hours As System.Windows.Forms.NumericUpDown
    Friend WithEvents RadioButton_2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents CheckBoxOAC As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxHL As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxCasino As System.Windows.Forms.CheckBox
    Friend WithEvents UpDnThreadNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents UpDnTimeOut As System.Windows.Forms.NumericUpDown
    Friend WithEvents HomeURLText As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents HelpPathText As System.Windows.Forms.TextBox
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ReportPathText As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonDefault As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(OptionsForm))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxHTMLDoctor = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxRedirectLinks = New System.Windows.Forms.CheckBox()
        Me.CheckBoxBrokenLinks = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxNoReport = New System.Windows.Forms.CheckBox()
        Me.CheckBoxOAC = New System.Windows.Forms.CheckBox()
        Me.CheckBoxHL = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCasino = New System.Windows.Forms.CheckBox()
        Me.CheckBoxUser = New System.Windows.Forms.CheckBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.UserDictionaryText = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.HomeURLText = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.HelpPathText = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ReportPathText = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.UpDownExternal = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.UpDnSpider = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.UpDnTimeOut = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UpDnThreadNum = New System.Windows.Forms.NumericUpDown()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.NumericUpDown_Hours = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown_HourInDay = New System.Windows.Forms.NumericUpDown()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.SMTPText = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.EmailBox4 = New System.Windows.Forms.TextBox()
        Me.EmailBox3 = New System.Windows.Forms.TextBox()
        Me.EmailBox2 = New System.Windows.Forms.TextBox()
        Me.EmailBox1 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.RadioButton_2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton_1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton_0 = New System.Windows.Forms.RadioButton()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonDefault = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.UpDownExternal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDnSpider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDnTimeOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDnThreadNum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.NumericUpDown_Hours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_HourInDay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabPage1, Me.TabPage3, Me.TabPage2, Me.TabPage4, Me.TabPage5})
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(24, 20)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(500, 360)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox3, Me.GroupBox2, Me.GroupBox1})
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(492, 334)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Scanning"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.AddRange(New System.Windows.Forms.Control() {Me.CheckBoxHTMLDoctor})
        Me.GroupBox3.Location = New System.Drawing.Point(16, 240)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(432, 56)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "HTML Verification Options"
        '
        'CheckBoxHTMLDoctor
        '
        Me.CheckBoxHTMLDoctor.Location = New System.Drawing.Point(24, 24)
        Me.CheckBoxHTMLDoctor.Name = "CheckBoxHTMLDoctor"
        Me.CheckBoxHTMLDoctor.Size = New System.Drawing.Size(272, 24)
        Me.CheckBoxHTMLDoctor.TabIndex = 7
        Me.CheckBoxHTMLDoctor.Text = "Run HTML Doctor"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.CheckBoxRedirectLinks, Me.CheckBoxBrokenLinks})
        Me.GroupBox2.Location = New System.Drawing.Point(16, 136)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(432, 80)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Links Scan Options"
        '
        'CheckBoxRedirectLinks
        '
        Me.CheckBoxRedirectLinks.Location = New System.Drawing.Point(24, 48)
        Me.CheckBoxRedirectLinks.Name = "CheckBoxRedirectLinks"
        Me.CheckBoxRedirectLinks.Size = New System.Drawing.Size(272, 24)
        Me.CheckBoxRedirectLinks.TabIndex = 6
        Me.CheckBoxRedirectLinks.Text = "Scan for Passively Redirected Links"
        '
        'CheckBoxBrokenLinks
        '
        Me.CheckBoxBrokenLinks.Location = New System.Drawing.Point(24, 24)
        Me.CheckBoxBrokenLinks.Name = "CheckBoxBrokenLinks"
        Me.CheckBoxBrokenLinks.Size = New System.Drawing.Size(272, 24)
        Me.CheckBoxBrokenLinks.TabIndex = 5
        Me.CheckBoxBrokenLinks.Text = "Scan for Broken Links"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.CheckBoxNoReport, Me.CheckBoxOAC, Me.CheckBoxHL, Me.CheckBoxCasino, Me.CheckBoxUser})
        Me.GroupBox1.Location = New System.Drawing.Point(16, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(432, 120)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Dictionary Scan Options"
        '
        'CheckBoxNoReport
        '
        Me.CheckBoxNoReport.Checked = True
        Me.CheckBoxNoReport.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxNoReport.Location = New System.Drawing.Point(240, 16)
        Me.CheckBoxNoReport.Name = "CheckBoxNoReport"
        Me.CheckBoxNoReport.Size = New System.Drawing.Size(180, 24)
        Me.CheckBoxNoReport.TabIndex = 5
        Me.CheckBoxNoReport.Text = "Do not publish keywords"
        '
        'CheckBoxOAC
        '
        Me.CheckBoxOAC.Location = New System.Drawing.Point(24, 16)
        Me.CheckBoxOAC.Name = "CheckBoxOAC"
        Me.CheckBoxOAC.Size = New System.Drawing.Size(192, 24)
        Me.CheckBoxOAC.TabIndex = 1
        Me.CheckBoxOAC.Text = "Scan for Offensive Adult Content"
        '
        'CheckBoxHL
        '
        Me.CheckBoxHL.Location = New System.Drawing.Point(24, 40)
        Me.CheckBoxHL.Name = "CheckBoxHL"
        Me.CheckBoxHL.Size = New System.Drawing.Size(272, 24)
        Me.CheckBoxHL.TabIndex = 2
        Me.CheckBoxHL.Text = "Scan for Hate Language"
        '
        'CheckBoxCasino
        '
        Me.CheckBoxCasino.Location = New System.Drawing.Point(24, 64)
        Me.CheckBoxCasino.Name = "CheckBoxCasino"
        Me.CheckBoxCasino.Size = New System.Drawing.Size(344, 24)
        Me.CheckBoxCasino.TabIndex = 3
        Me.CheckBoxCasino.Text = "Scan for Online Gambling and Shopping Pages"
        '
        'CheckBoxUser
        '
        Me.CheckBoxUser.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxUser.Location = New System.Drawing.Point(24, 88)
        Me.CheckBoxUser.Name = "CheckBoxUser"
        Me.CheckBoxUser.Size = New System.Drawing.Size(272, 24)
        Me.CheckBoxUser.TabIndex = 4
        Me.CheckBoxUser.Text = "Scan Against User-Defined Dictionary"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.AddRange(New System.Windows.Forms.Control() {Me.UserDictionaryText, Me.Label8, Me.HomeURLText, Me.Label7, Me.HelpPathText, Me.Label6, Me.Label5, Me.ReportPathText})
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(492, 334)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Paths"
        '
        'UserDictionaryText
        '
        Me.UserDictionaryText.Location = New System.Drawing.Point(28, 172)
        Me.UserDictionaryText.Name = "UserDictionaryText"
        Me.UserDictionaryText.Size = New System.Drawing.Size(400, 20)
        Me.UserDictionaryText.TabIndex = 4
        Me.UserDictionaryText.Text = ""
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(36, 152)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(172, 16)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "User Dictionary Path"
        '
        'HomeURLText
        '
        Me.HomeURLText.Location = New System.Drawing.Point(28, 124)
        Me.HomeURLText.Name = "HomeURLText"
        Me.HomeURLText.Size = New System.Drawing.Size(400, 20)
        Me.HomeURLText.TabIndex = 3
        Me.HomeURLText.Text = ""
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(36, 104)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(172, 16)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Home Page"
        '
        'HelpPathText
        '
        Me.HelpPathText.Location = New System.Drawing.Point(28, 76)
        Me.HelpPathText.Name = "HelpPathText"
        Me.HelpPathText.Size = New System.Drawing.Size(400, 20)
        Me.HelpPathText.TabIndex = 2
        Me.HelpPathText.Text = ""
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(36, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(172, 16)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Help File Path"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(36, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(172, 16)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Report Path"
        '
        'ReportPathText
        '
        Me.ReportPathText.Location = New System.Drawing.Point(28, 28)
        Me.ReportPathText.Name = "ReportPathText"
        Me.ReportPathText.Size = New System.Drawing.Size(400, 20)
        Me.ReportPathText.TabIndex = 1
        Me.ReportPathText.Text = ""
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label4, Me.UpDownExternal, Me.Label3, Me.UpDnSpider, Me.Label2, Me.UpDnTimeOut, Me.Label1, Me.UpDnThreadNum})
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(492, 334)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Limits"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(104, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(336, 23)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Upper Limit to Number of External Pages Scanned"
        '
        'UpDownExternal
        '
        Me.UpDownExternal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UpDownExternal.Location = New System.Drawing.Point(40, 128)
        Me.UpDownExternal.Maximum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.UpDownExternal.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.UpDownExternal.Name = "UpDownExternal"
        Me.UpDownExternal.Size = New System.Drawing.Size(56, 22)
        Me.UpDownExternal.TabIndex = 4
        Me.UpDownExternal.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(104, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(336, 23)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Upper Limit to Number of Internal Pages Spidered"
        '
        'UpDnSpider
        '
        Me.UpDnSpider.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UpDnSpider.Location = New System.Drawing.Point(40, 96)
        Me.UpDnSpider.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.UpDnSpider.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.UpDnSpider.Name = "UpDnSpider"
        Me.UpDnSpider.Size = New System.Drawing.Size(56, 22)
        Me.UpDnSpider.TabIndex = 3
        Me.UpDnSpider.Value = New Decimal(New Integer() {200, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(104, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(336, 23)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Web Navigation Time Out (seconds)"
        '
        'UpDnTimeOut
        '
        Me.UpDnTimeOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UpDnTimeOut.Location = New System.Drawing.Point(40, 64)
        Me.UpDnTimeOut.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.UpDnTimeOut.Minimum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.UpDnTimeOut.Name = "UpDnTimeOut"
        Me.UpDnTimeOut.Size = New System.Drawing.Size(56, 22)
        Me.UpDnTimeOut.TabIndex = 2
        Me.UpDnTimeOut.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(104, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(336, 23)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Number of Threads to Run When Scanning"
        '
        'UpDnThreadNum
        '
        Me.UpDnThreadNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UpDnThreadNum.Location = New System.Drawing.Point(40, 32)
        Me.UpDnThreadNum.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.UpDnThreadNum.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.UpDnThreadNum.Name = "UpDnThreadNum"
        Me.UpDnThreadNum.Size = New System.Drawing.Size(56, 22)
        Me.UpDnThreadNum.TabIndex = 1
        Me.UpDnThreadNum.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'TabPage4
        '
        Me.TabPage4.Controls.AddRange(New System.Windows.Forms.Control() {Me.RadioButton1, Me.Label10, Me.Label9, Me.NumericUpDown_Hours, Me.NumericUpDown_HourInDay, Me.RadioButton2, Me.RadioButton3})
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(492, 334)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Scheduler"
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(40, 44)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(196, 20)
        Me.RadioButton1.TabIndex = 1
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Do not use the Auto-Scheduler"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(208, 132)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(112, 20)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "hours after midnight."
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(172, 88)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(84, 20)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "hours."
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumericUpDown_Hours
        '
        Me.NumericUpDown_Hours.Location = New System.Drawing.Point(124, 88)
        Me.NumericUpDown_Hours.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.NumericUpDown_Hours.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown_Hours.Name = "NumericUpDown_Hours"
        Me.NumericUpDown_Hours.Size = New System.Drawing.Size(44, 20)
        Me.NumericUpDown_Hours.TabIndex = 4
        Me.NumericUpDown_Hours.Value = New Decimal(New Integer() {12, 0, 0, 0})
        '
        'NumericUpDown_HourInDay
        '
        Me.NumericUpDown_HourInDay.Location = New System.Drawing.Point(156, 132)
        Me.NumericUpDown_HourInDay.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.NumericUpDown_HourInDay.Name = "NumericUpDown_HourInDay"
        Me.NumericUpDown_HourInDay.Size = New System.Drawing.Size(44, 20)
        Me.NumericUpDown_HourInDay.TabIndex = 5
        Me.NumericUpDown_HourInDay.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(40, 88)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(84, 20)
        Me.RadioButton2.TabIndex = 2
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Once every"
        '
        'RadioButton3
        '
        Me.RadioButton3.Location = New System.Drawing.Point(40, 132)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(120, 20)
        Me.RadioButton3.TabIndex = 3
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "Once every day at"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox6, Me.SMTPText, Me.Label11, Me.GroupBox5, Me.GroupBox4, Me.EmailBox4, Me.EmailBox3, Me.EmailBox2, Me.EmailBox1, Me.Label17, Me.Label16, Me.Label15, Me.Label14, Me.Label13, Me.CheckBox6, Me.CheckBox5, Me.CheckBox4, Me.CheckBox3, Me.CheckBox2, Me.CheckBox1, Me.RadioButton_2, Me.RadioButton_1, Me.RadioButton_0})
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(492, 334)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Emailer"
        '
        'GroupBox6
        '
        Me.GroupBox6.Location = New System.Drawing.Point(24, 292)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(436, 4)
        Me.GroupBox6.TabIndex = 24
        Me.GroupBox6.TabStop = False
        '
        'SMTPText
        '
        Me.SMTPText.Location = New System.Drawing.Point(140, 300)
        Me.SMTPText.Name = "SMTPText"
        Me.SMTPText.Size = New System.Drawing.Size(324, 20)
        Me.SMTPText.TabIndex = 23
        Me.SMTPText.Text = ""
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(24, 304)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(108, 16)
        Me.Label11.TabIndex = 22
        Me.Label11.Text = "SMTP Server Name"
        '
        'GroupBox5
        '
        Me.GroupBox5.Location = New System.Drawing.Point(28, 172)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(436, 4)
        Me.GroupBox5.TabIndex = 21
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "GroupBox5"
        '
        'GroupBox4
        '
        Me.GroupBox4.Location = New System.Drawing.Point(28, 208)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(428, 4)
        Me.GroupBox4.TabIndex = 20
        Me.GroupBox4.TabStop = False
        '
        'EmailBox4
        '
        Me.EmailBox4.Location = New System.Drawing.Point(108, 268)
        Me.EmailBox4.Name = "EmailBox4"
        Me.EmailBox4.Size = New System.Drawing.Size(356, 20)
        Me.EmailBox4.TabIndex = 13
        Me.EmailBox4.Text = ""
        '
        'EmailBox3
        '
        Me.EmailBox3.Location = New System.Drawing.Point(108, 244)
        Me.EmailBox3.Name = "EmailBox3"
        Me.EmailBox3.Size = New System.Drawing.Size(356, 20)
        Me.EmailBox3.TabIndex = 12
        Me.EmailBox3.Text = ""
        '
        'EmailBox2
        '
        Me.EmailBox2.Location = New System.Drawing.Point(108, 220)
        Me.EmailBox2.Name = "EmailBox2"
        Me.EmailBox2.Size = New System.Drawing.Size(356, 20)
        Me.EmailBox2.TabIndex = 11
        Me.EmailBox2.Text = ""
        '
        'EmailBox1
        '
        Me.EmailBox1.Location = New System.Drawing.Point(108, 184)
        Me.EmailBox1.Name = "EmailBox1"
        Me.EmailBox1.Size = New System.Drawing.Size(356, 20)
        Me.EmailBox1.TabIndex = 10
        Me.EmailBox1.Text = ""
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(32, 272)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(72, 16)
        Me.Label17.TabIndex = 13
        Me.Label17.Text = "bcc :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(32, 248)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(72, 16)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "cc :"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(32, 224)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(72, 16)
        Me.Label15.TabIndex = 11
        Me.Label15.Text = "To :"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(32, 184)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 16)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "From :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(28, 4)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(184, 23)
        Me.Label13.TabIndex = 9
        Me.Label13.Text = "Auto-Emailer Rules"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckBox6
        '
        Me.CheckBox6.Location = New System.Drawing.Point(268, 144)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(208, 24)
        Me.CheckBox6.TabIndex = 9
        Me.CheckBox6.Text = "html formatting problems are found."
        '
        'CheckBox5
        '
        Me.CheckBox5.Location = New System.Drawing.Point(268, 120)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(208, 24)
        Me.CheckBox5.TabIndex = 8
        Me.CheckBox5.Text = "broken or redirected links are found."
        '
        'CheckBox4
        '
        Me.CheckBox4.Location = New System.Drawing.Point(268, 96)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(212, 24)
        Me.CheckBox4.TabIndex = 7
        Me.CheckBox4.Text = "user dictionary keywords are found."
        '
        'CheckBox3
        '
        Me.CheckBox3.Location = New System.Drawing.Point(44, 144)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(212, 24)
        Me.CheckBox3.TabIndex = 6
        Me.CheckBox3.Text = "gambling/sports keywords are found."
        '
        'CheckBox2
        '
        Me.CheckBox2.Location = New System.Drawing.Point(44, 120)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(200, 24)
        Me.CheckBox2.TabIndex = 5
        Me.CheckBox2.Text = "hate language is found."
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(44, 96)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(200, 24)
        Me.CheckBox1.TabIndex = 4
        Me.CheckBox1.Text = "adult content is found."
        '
        'RadioButton_2
        '
        Me.RadioButton_2.Location = New System.Drawing.Point(24, 72)
        Me.RadioButton_2.Name = "RadioButton_2"
        Me.RadioButton_2.Size = New System.Drawing.Size(152, 24)
        Me.RadioButton_2.TabIndex = 3
        Me.RadioButton_2.Text = "Send email only when :"
        '
        'RadioButton_1
        '
        Me.RadioButton_1.Location = New System.Drawing.Point(24, 48)
        Me.RadioButton_1.Name = "RadioButton_1"
        Me.RadioButton_1.Size = New System.Drawing.Size(328, 24)
        Me.RadioButton_1.TabIndex = 2
        Me.RadioButton_1.Text = "Send email after every scan even if nothing is found"
        '
        'RadioButton_0
        '
        Me.RadioButton_0.Checked = True
        Me.RadioButton_0.Location = New System.Drawing.Point(24, 28)
        Me.RadioButton_0.Name = "RadioButton_0"
        Me.RadioButton_0.Size = New System.Drawing.Size(196, 24)
        Me.RadioButton_0.TabIndex = 1
        Me.RadioButton_0.TabStop = True
        Me.RadioButton_0.Text = "Do not use Auto-Emailer"
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(169, 388)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(104, 24)
        Me.ButtonOK.TabIndex = 6
        Me.ButtonOK.Text = "OK"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(285, 388)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(104, 24)
        Me.ButtonCancel.TabIndex = 7
        Me.ButtonCancel.Text = "Cancel"
        '
        'ButtonDefault
        '
        Me.ButtonDefault.Enabled = False
        Me.ButtonDefault.Location = New System.Drawing.Point(432, 388)
        Me.ButtonDefault.Name = "ButtonDefault"
        Me.ButtonDefault.Size = New System.Drawing.Size(104, 24)
        Me.ButtonDefault.TabIndex = 8
        Me.ButtonDefault.TabStop = False
        Me.ButtonDefault.Text = "Set to Defaults"
        Me.ButtonDefault.Visible = False
        '
        'OptionsForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(558, 428)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ButtonDefault, Me.ButtonCancel, Me.ButtonOK, Me.TabControl1})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OptionsForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Options"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.UpDownExternal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDnSpider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDnTimeOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDnThreadNum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.NumericUpDown_Hours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_HourInDay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
