' Edits a set of scan, limit, path, schedule and e-mail alert settings in a dialog. The caller
' sets the public properties before showing the form. Each setter writes both a working field and
' a saved copy. Load copies the working fields into the controls, and the control event handlers
' write user changes back into the working fields as they happen. OK closes with the working
' values unless every scan checkbox is cleared, while Cancel copies each saved value back over its
' working field before closing. The caller then reads the results through the same properties, so
' they must be set before Load runs for the controls to show them.
Option Strict Off
Option Explicit On

Public Class OptionsForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Fields come in pairs. The m_ field is the working value that Load shows and the handlers
    ''' update. The save field keeps the value last assigned through the matching property, so
    ''' Cancel can restore it.
    ''' </summary>
    Private m_optionScanOAC As Boolean
    Private saveScanOAC As Boolean
    Private m_optionScanHL As Boolean
    Private saveScanHL As Boolean
    Private m_optionNoReport As Boolean
    Private saveNoReport As Boolean
    Private m_optionScanCasino As Boolean
    Private saveScanCasino As Boolean
    Private m_optionScanUser As Boolean
    Private saveScanUser As Boolean
    Private m_optionScanBrokenLinks As Boolean
    Private saveScanBrokenLinks As Boolean
    Private m_optionCryptoRedirect As Boolean
    Private saveCryptoRedirect As Boolean
    ''' <summary>
    ''' No control on this form changes the hidden-links flag; only its property and Cancel write
    ''' it, so it passes through the dialog unchanged.
    ''' </summary>
    Private m_optionScanHiddenLinks As Boolean
    Private saveScanHiddenLinks As Boolean

    Private m_optionScanHTMLDoctor As Boolean
    Private saveScanHTMLDoctor As Boolean
    ''' <summary>
    ''' Set only while Load fills the no-report box, so that box's CheckedChanged handler can tell a
    ''' change made by Load from one made by the user.
    ''' </summary>
    Private m_IgnoreFlag As Boolean

    Private m_optionTimeOut As Integer
    Private saveTimeOut As Integer
    Private m_optionSpiderLimit As Integer
    Private saveSpiderLimit As Integer
    Private m_optionScanLimit As Integer
    Private saveScanLimit As Integer
    Private m_optionThreadNum As Integer
    Private saveThreadNum As Integer

    Private m_optionReportPath As String
    Private saveReportPath As String
    Private m_optionHelpPath As String
    Private saveHelpPath As String
    Private m_optionUserDictPath As String
    Private saveUserDictPath As String
    Private m_optionHomeURLPath As String
    Private saveHomeURLPath As String

    ''' <summary>
    ''' Schedule choice 0, 1 or 2 maps to RadioButton1, RadioButton2 or RadioButton3; the two hour
    ''' fields come from the two hour spinners.
    ''' </summary>
    Private m_ScheduleOptionNum As Integer
    Private saveScheduleOptionNum As Integer
    Private m_ScheduleHour As Integer
    Private saveScheduleHour As Integer
    Private m_HourinDay As Integer
    Private saveHourinDay As Integer

    ''' <summary>
    ''' E-mail choice 0, 1 or 2 maps to RadioButton_0, RadioButton_1 or RadioButton_2, and the six
    ''' flags below drive CheckBox1 to CheckBox6 in that order.
    ''' </summary>
    Private m_EmailOptionNum As Integer
    Private saveEmailOptionNum As Integer
    Private m_EmailOAC As Boolean
    Private m_EmailHL As Boolean
    Private m_EmailCasino As Boolean
    Private m_EmailUser As Boolean
    Private m_EmailBroke As Boolean
    Private m_EmailHTMLError As Boolean
    Private saveEmailOAC As Boolean
    Private saveEmailHL As Boolean
    Private saveEmailCasino As Boolean
    Private saveEmailUser As Boolean
    Private saveEmailBroke As Boolean
    Private saveEmailHTMLError As Boolean

    ''' <summary>
    ''' Addresses are stored trimmed. m_Email5 has no text box on this form, so like the
    ''' hidden-links flag it only passes through its property.
    ''' </summary>
    Private m_Email1 As String
    Private m_Email2 As String
    Private m_Email3 As String
    Private m_Email4 As String
    Private m_Email5 As String
    Private saveEmail1 As String
    Private saveEmail2 As String
    Private saveEmail3 As String
    Private saveEmail4 As String
    Private saveEmail5 As String
    Private m_SMTPName As String
    Private saveSMTPName As String

#Region " Visual Stuff "

    ''' <summary>
    ''' Pushes each working field into its control. Every assignment raises that control's change
    ''' handler, which then rewrites the field from the control, so the handlers below also run
    ''' during Load.
    ''' </summary>
    Private Sub OptionsForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Indeterminate matches neither test in the handlers, so the field is left as it was.
        If m_optionScanOAC Then CheckBoxOAC.CheckState = CheckState.Checked
        If Not m_optionScanOAC Then CheckBoxOAC.CheckState = CheckState.Unchecked

        ' Setting CheckState raises CheckedChanged at once, inside this assignment, so the flag
        ' must be raised before and lowered after the two lines that touch the box.
        m_IgnoreFlag = True
        If m_optionNoReport Then CheckBoxNoReport.CheckState = CheckState.Checked
        If Not m_optionNoReport Then CheckBoxNoReport.CheckState = CheckState.Unchecked
        m_IgnoreFlag = False

        If m_optionScanHL Then CheckBoxHL.CheckState = CheckState.Checked
        If Not m_optionScanHL Then CheckBoxHL.CheckState = CheckState.Unchecked

        If m_optionScanCasino Then CheckBoxCasino.CheckState = CheckState.Checked
        If Not m_optionScanCasino Then CheckBoxCasino.CheckState = CheckState.Unchecked

        If m_optionScanUser Then CheckBoxUser.CheckState = CheckState.Checked
        If Not m_optionScanUser Then CheckBoxUser.CheckState = CheckState.Unchecked

        If m_optionScanBrokenLinks Then CheckBoxBrokenLinks.CheckState = CheckState.Checked
        If Not m_optionScanBrokenLinks Then CheckBoxBrokenLinks.CheckState = CheckState.Unchecked

        If m_optionCryptoRedirect Then CheckBoxRedirectLinks.CheckState = CheckState.Checked
        If Not m_optionCryptoRedirect Then CheckBoxRedirectLinks.CheckState = CheckState.Unchecked

        If m_optionScanHTMLDoctor Then CheckBoxHTMLDoctor.CheckState = CheckState.Checked
        If Not m_optionScanHTMLDoctor Then CheckBoxHTMLDoctor.CheckState = CheckState.Unchecked

        ' Paths are shown as stored; they are normalised only when the user later leaves each box.
        ReportPathText.Text = m_optionReportPath
        HelpPathText.Text = m_optionHelpPath
        HomeURLText.Text = m_optionHomeURLPath
        UserDictionaryText.Text = m_optionUserDictPath

        ' NumericUpDown.Value throws ArgumentOutOfRangeException for a number outside the
        ' control's Minimum to Maximum range, so the caller's thread, scan, timeout and spider
        ' values must fit the designer ranges.
        UpDnThreadNum.Value = m_optionThreadNum
        UpDownExternal.Value = m_optionScanLimit
        UpDnTimeOut.Value = m_optionTimeOut
        UpDnSpider.Value = m_optionSpiderLimit

        ' Clearing all three first means a schedule value outside 0 to 2 leaves no button checked.
        ' Clearing raises CheckedChanged, but those handlers act only on a checked button, so
        ' m_ScheduleOptionNum is not disturbed.
        RadioButton1.Checked = False
        RadioButton2.Checked = False
        RadioButton3.Checked = False

        If (m_ScheduleOptionNum = 0) Then RadioButton1.Checked = True
        If (m_ScheduleOptionNum = 1) Then RadioButton2.Checked = True
        If (m_ScheduleOptionNum = 2) Then RadioButton3.Checked = True
        If (m_ScheduleOptionNum < 0 And m_ScheduleOptionNum > 2) Then RadioButton1.Checked = False


        ' The same range rule as the limit spinners applies to both hour values.
        NumericUpDown_Hours.Value = m_ScheduleHour
        NumericUpDown_HourInDay.Value = m_HourinDay

        ' These buttons are not cleared first, so a value outside 0 to 2 leaves the buttons as
        ' they already were, and the field keeps the value the caller gave.
        If (m_EmailOptionNum = 0) Then RadioButton_0.Checked = True
        If (m_EmailOptionNum = 1) Then RadioButton_1.Checked = True
        If (m_EmailOptionNum = 2) Then RadioButton_2.Checked = True

        EmailBox1.Text = m_Email1
        EmailBox2.Text = m_Email2
        EmailBox3.Text = m_Email3
        EmailBox4.Text = m_Email4
        SMTPText.Text = m_SMTPName

        ' Each e-mail box ends either checked or unchecked, never indeterminate, and its handler
        ' then stores the same flag back.
        If m_EmailOAC Then
            CheckBox1.CheckState = CheckState.Checked
        Else
            CheckBox1.CheckState = CheckState.Unchecked
        End If

        If m_EmailHL Then
            CheckBox2.CheckState = CheckState.Checked
        Else
            CheckBox2.CheckState = CheckState.Unchecked
        End If

        If m_EmailCasino Then
            CheckBox3.CheckState = CheckState.Checked
        Else
            CheckBox3.CheckState = CheckState.Unchecked
        End If

        If m_EmailUser Then
            CheckBox4.CheckState = CheckState.Checked
        Else
            CheckBox4.CheckState = CheckState.Unchecked
        End If

        If m_EmailBroke Then
            CheckBox5.CheckState = CheckState.Checked
        Else
            CheckBox5.CheckState = CheckState.Unchecked
        End If

        If m_EmailHTMLError Then
            CheckBox6.CheckState = CheckState.Checked
        Else
            CheckBox6.CheckState = CheckState.Unchecked
        End If

    End Sub

    ''' <summary>
    ''' Shared pattern for the scan boxes: the field follows CheckState, so the assignments in Load
    ''' echo back the value they came from.
    ''' </summary>
    Private Sub CheckBoxOAC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxOAC.CheckedChanged
        If CheckBoxOAC.CheckState = CheckState.Checked Then m_optionScanOAC = True
        If CheckBoxOAC.CheckState = CheckState.Unchecked Then m_optionScanOAC = False
    End Sub

    ''' <summary>
    ''' A checked box means no report. Checking needs no confirmation, and only an uncheck made by
    ''' the user shows the consent question; answering Yes is the only path that sets
    ''' m_optionNoReport to False.
    ''' </summary>
    Private Sub CheckBoxNoReport_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxNoReport.CheckedChanged

        Dim returnValue As Integer

        If CheckBoxNoReport.CheckState = CheckState.Checked Then m_optionNoReport = True
        ' The prompt appears only when the user clears the box, not during Load. Answering No
        ' re-checks it, which re-enters this handler checked, so m_optionNoReport ends up
        ' True and no second prompt is shown.
        If CheckBoxNoReport.CheckState = CheckState.Unchecked And Not m_IgnoreFlag Then
            ' MsgBox is modal, so this handler waits here. With the YesNo style the result is
            ' either Yes or No, and the two tests below cover both.
            returnValue = MsgBox("Warning : To locate web pages with offensive content, keywords that are offensive must be searched for. By turning on this option you agree that you wish to view any offensive keywords that JalteVo may happen to find. Are you older than 18 years of age and do you wish to view the offensive keywords?", MsgBoxStyle.YesNo, "Agreement Required !")
            If returnValue = MsgBoxResult.Yes Then m_optionNoReport = False
            If returnValue = MsgBoxResult.No Then
                m_optionNoReport = True
                CheckBoxNoReport.CheckState = CheckState.Checked
            End If
        End If

    End Sub

    Private Sub CheckBoxHL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxHL.CheckedChanged
        If CheckBoxHL.CheckState = CheckState.Checked Then m_optionScanHL = True
        If CheckBoxHL.CheckState = CheckState.Unchecked Then m_optionScanHL = False
    End Sub

    Private Sub CheckBoxCasino_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCasino.CheckedChanged
        If CheckBoxCasino.CheckState = CheckState.Checked Then m_optionScanCasino = True
        If CheckBoxCasino.CheckState = CheckState.Unchecked Then m_optionScanCasino = False

    End Sub

    Private Sub CheckBoxBrokenLinks_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxBrokenLinks.CheckedChanged
        If CheckBoxBrokenLinks.CheckState = CheckState.Checked Then m_optionScanBrokenLinks = True
        If CheckBoxBrokenLinks.CheckState = CheckState.Unchecked Then m_optionScanBrokenLinks = False
    End Sub

    Private Sub CheckBoxUser_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxUser.CheckedChanged
        If CheckBoxUser.CheckState = CheckState.Checked Then m_optionScanUser = True
        If CheckBoxUser.CheckState = CheckState.Unchecked Then m_optionScanUser = False
    End Sub

    Private Sub CheckBoxHTMLDoctor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxHTMLDoctor.CheckedChanged
        If CheckBoxHTMLDoctor.CheckState = CheckState.Checked Then m_optionScanHTMLDoctor = True
        If CheckBoxHTMLDoctor.CheckState = CheckState.Unchecked Then m_optionScanHTMLDoctor = False
    End Sub


    ''' <summary>
    ''' ValueChanged and TextChanged both copy this spinner into the field, so it tracks arrow
    ''' clicks as well as typed edits. Convert.ToInt32 rounds a fractional Decimal to the nearest
    ''' integer, with ties going to even; for example, 2.5 becomes 2.
    ''' </summary>
    Private Sub UpDnThreadNum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpDnThreadNum.ValueChanged
        m_optionThreadNum = Convert.ToInt32(UpDnThreadNum.Value)
    End Sub

    ''' <summary>
    ''' Caps the stored scan limit at 25: a spinner value of 40 stores 25, while the spinner itself
    ''' still shows 40.
    ''' </summary>
    Private Sub UpDownExternal_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpDownExternal.ValueChanged
        m_optionScanLimit = Convert.ToInt32(UpDownExternal.Value)
        If m_optionScanLimit > 25 Then m_optionScanLimit = 25
    End Sub

    Private Sub UpDnTimeOut_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpDnTimeOut.ValueChanged
        m_optionTimeOut = Convert.ToInt32(UpDnTimeOut.Value)
    End Sub

    ''' <summary>
    ''' Caps the stored spider limit at 200: a spinner value of 350 stores 200, while the spinner
    ''' still shows 350.
    ''' </summary>
    Private Sub UpDnSpider_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpDnSpider.ValueChanged
        m_optionSpiderLimit = Convert.ToInt32(UpDnSpider.Value)
        If m_optionSpiderLimit > 200 Then m_optionSpiderLimit = 200
    End Sub

    Private Sub UpDnThreadNum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpDnThreadNum.TextChanged
        m_optionThreadNum = Convert.ToInt32(UpDnThreadNum.Value)
    End Sub

    ''' <summary>
    ''' This path caps at 200 instead: 40 is stored as 40, and 250 as 200.
    ''' </summary>
    Private Sub UpDownExternal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpDownExternal.TextChanged
        m_optionScanLimit = Convert.ToInt32(UpDownExternal.Value)
        If m_optionScanLimit > 200 Then m_optionScanLimit = 200
    End Sub

    Private Sub UpDnTimeOut_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpDnTimeOut.TextChanged
        m_optionTimeOut = Convert.ToInt32(UpDnTimeOut.Value)
    End Sub

    ''' <summary>
    ''' No cap on this path; the spinner's value is stored as it is.
    ''' </summary>
    Private Sub UpDnSpider_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpDnSpider.TextChanged
        m_optionSpiderLimit = Convert.ToInt32(UpDnSpider.Value)
    End Sub

    ''' <summary>
    ''' Only checks that at least one of the seven scan boxes is checked. If all are clear, it
    ''' warns, re-checks the adult-content box and returns without closing, so the user sees the
    ''' change and must press OK again. OK itself commits nothing, because the working fields
    ''' already hold the edits and the saved copies are left as they were.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        'check if no scan option is checked then give user an alert
        If CheckBoxOAC.CheckState = CheckState.Unchecked And CheckBoxHL.CheckState = CheckState.Unchecked And CheckBoxCasino.CheckState = CheckState.Unchecked And CheckBoxUser.CheckState = CheckState.Unchecked And CheckBoxBrokenLinks.CheckState = CheckState.Unchecked And CheckBoxRedirectLinks.CheckState = CheckState.Unchecked And CheckBoxHTMLDoctor.CheckState = CheckState.Unchecked Then
            MsgBox("You have turned off all scan options. Since this would actually leave XAlert with nothing to scan, the Adult Content checkbox is being turned back on.", , "JalteVo - Unusual Condition Detected")
            ' This also runs CheckBoxOAC's handler, which sets m_optionScanOAC to True before the
            ' next line does the same.
            CheckBoxOAC.CheckState = CheckState.Checked
            m_optionScanOAC = True
            Exit Sub
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' Only the fields are restored, not the controls. After Close, the properties return exactly
    ''' what the caller last assigned, including the fields that no control on this form edits.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        'when "CANCEL" button is pressed - reset all members variable
        m_optionScanHL = saveScanHL
        m_optionScanOAC = saveScanOAC
        m_optionNoReport = saveNoReport
        m_optionScanCasino = saveScanCasino
        m_optionScanBrokenLinks = saveScanBrokenLinks
        m_optionScanUser = saveScanUser
        m_optionCryptoRedirect = saveCryptoRedirect
        m_optionScanHiddenLinks = saveScanHiddenLinks
        m_optionScanHTMLDoctor = saveScanHTMLDoctor
        m_optionTimeOut = saveTimeOut
        m_optionSpiderLimit = saveSpiderLimit
        m_optionScanLimit = saveScanLimit
        m_optionThreadNum = saveThreadNum
        m_optionReportPath = saveReportPath
        m_optionHelpPath = saveHelpPath
        m_optionHomeURLPath = saveHomeURLPath
        m_optionUserDictPath = saveUserDictPath

        m_ScheduleOptionNum = saveScheduleOptionNum
        m_ScheduleHour = saveScheduleHour
        m_HourinDay = saveHourinDay

        m_EmailOptionNum = saveEmailOptionNum
        m_EmailOAC = saveEmailOAC
        m_EmailHL = saveEmailHL
        m_EmailCasino = saveEmailCasino
        m_EmailUser = saveEmailUser
        m_EmailBroke = saveEmailBroke
        m_EmailHTMLError = saveEmailHTMLError

        m_Email1 = saveEmail1
        m_Email2 = saveEmail2
        m_Email3 = saveEmail3
        m_Email4 = saveEmail4
        m_Email5 = saveEmail5
        m_SMTPName = saveSMTPName

        Me.Close()
    End Sub

    ''' <summary>
    ''' Both hour spinners copy their value on either event, with no cap.
    ''' </summary>
    Private Sub NumericUpDown_Hours_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown_Hours.ValueChanged
        m_ScheduleHour = Convert.ToInt32(NumericUpDown_Hours.Value)
    End Sub

    Private Sub NumericUpDown_Hours_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown_Hours.TextChanged
        m_ScheduleHour = Convert.ToInt32(NumericUpDown_Hours.Value)
    End Sub

    Private Sub NumericUpDown_HourInDay_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown_HourInDay.ValueChanged
        m_HourinDay = Convert.ToInt32(NumericUpDown_HourInDay.Value)
    End Sub

    Private Sub NumericUpDown_HourInDay_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown_HourInDay.TextChanged
        m_HourinDay = Convert.ToInt32(NumericUpDown_HourInDay.Value)
    End Sub

    ''' <summary>
    ''' Only the button that becomes checked writes. The button losing its check also raises
    ''' CheckedChanged but leaves the field alone, so the field follows the checked button.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If (RadioButton1.Checked) Then m_ScheduleOptionNum = 0
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If (RadioButton2.Checked) Then m_ScheduleOptionNum = 1
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        If (RadioButton3.Checked) Then m_ScheduleOptionNum = 2
    End Sub
#End Region

#Region " Get Set props "

    ''' <summary>
    ''' Each setter writes the working field and its saved copy together. The getter returns the
    ''' working field, which the handlers may have changed since the setter ran.
    ''' </summary>
    Public Property optionScanHL() As Boolean
        Get
            optionScanHL = m_optionScanHL
        End Get
        Set(ByVal Value As Boolean)
            m_optionScanHL = Value
            saveScanHL = Value
        End Set
    End Property

    Public Property optionScanOAC() As Boolean
        Get
            optionScanOAC = m_optionScanOAC
        End Get
        Set(ByVal Value As Boolean)
            m_optionScanOAC = Value
            saveScanOAC = Value
        End Set
    End Property

    Public Property optionNoReport() As Boolean
        Get
            optionNoReport = m_optionNoReport
        End Get
        Set(ByVal Value As Boolean)
            m_optionNoReport = Value
            saveNoReport = Value
        End Set
    End Property

    Public Property optionScanCasino() As Boolean
        Get
            optionScanCasino = m_optionScanCasino
        End Get
        Set(ByVal Value As Boolean)
            m_optionScanCasino = Value
            saveScanCasino = Value
        End Set
    End Property

    Public Property optionScanBrokenLinks() As Boolean
        Get
            optionScanBrokenLinks = m_optionScanBrokenLinks
        End Get
        Set(ByVal Value As Boolean)
            m_optionScanBrokenLinks = Value
            saveScanBrokenLinks = Value
        End Set
    End Property

    Public Property optionScanHiddenLinks() As Boolean
        Get
            optionScanHiddenLinks = m_optionScanHiddenLinks
        End Get
        Set(ByVal Value As Boolean)
            m_optionScanHiddenLinks = Value
            saveScanHiddenLinks = Value
        End Set
    End Property

    Public Property optionScanHTMLDoctor() As Boolean
        Get
            optionScanHTMLDoctor = m_optionScanHTMLDoctor
        End Get
        Set(ByVal Value As Boolean)
            m_optionScanHTMLDoctor = Value
            saveScanHTMLDoctor = Value
        End Set
    End Property

    Public Property optionScanUser() As Boolean
        Get
            optionScanUser = m_optionScanUser
        End Get
        Set(ByVal Value As Boolean)
            m_optionScanUser = Value
            saveScanUser = Value
        End Set
    End Property

    Public Property optionTimeOut() As Integer
        Get
            optionTimeOut = m_optionTimeOut
        End Get
        Set(ByVal Value As Integer)
            m_optionTimeOut = Value
            saveTimeOut = Value
        End Set
    End Property

    Public Property optionSpiderLimit() As Integer
        Get
            optionSpiderLimit = m_optionSpiderLimit
        End Get
        Set(ByVal Value As Integer)
            m_optionSpiderLimit = Value
            saveSpiderLimit = Value

        End Set
    End Property

    Public Property optionScanLimit() As Integer
        Get
            optionScanLimit = m_optionScanLimit
        End Get
        Set(ByVal Value As Integer)
            m_optionScanLimit = Value
            saveScanLimit = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes m_optionThreadNum, the value shown in UpDnThreadNum.
    ''' </summary>
    Public Property optionThreads() As Integer
        Get
            optionThreads = m_optionThreadNum
        End Get
        Set(ByVal Value As Integer)
            m_optionThreadNum = Value
            saveThreadNum = Value
        End Set
    End Property

    Public Property optionReportPath() As String
        Get
            optionReportPath = m_optionReportPath
        End Get
        Set(ByVal Value As String)
            m_optionReportPath = Value
            saveReportPath = Value
        End Set
    End Property

    Public Property optionHelpPath() As String
        Get
            optionHelpPath = m_optionHelpPath
        End Get
        Set(ByVal Value As String)
            m_optionHelpPath = Value
            saveHelpPath = Value
        End Set
    End Property

    Public Property optionHomeURLPath() As String
        Get
            optionHomeURLPath = m_optionHomeURLPath
        End Get
        Set(ByVal Value As String)
            m_optionHomeURLPath = Value
            saveHomeURLPath = Value
        End Set
    End Property


    Public Property optionUserDictPath() As String
        Get
            optionUserDictPath = m_optionUserDictPath
        End Get
        Set(ByVal Value As String)
            m_optionUserDictPath = Value
            saveUserDictPath = Value
        End Set
    End Property

    ''' <summary>
    ''' Values 0 to 2 select a schedule button in Load; any other value leaves none selected.
    ''' </summary>
    Public Property optionScheduleNum() As Integer
        Get
            optionScheduleNum = m_ScheduleOptionNum
        End Get
        Set(ByVal Value As Integer)
            m_ScheduleOptionNum = Value
            saveScheduleOptionNum = Value
        End Set
    End Property

    Public Property optionEmailOptionNum() As Integer
        Get
            optionEmailOptionNum = m_EmailOptionNum
        End Get
        Set(ByVal Value As Integer)
            m_EmailOptionNum = Value
            saveEmailOptionNum = Value
        End Set
    End Property

    Public Property optionScheduleHour() As Integer
        Get
            optionScheduleHour = m_ScheduleHour
        End Get
        Set(ByVal Value As Integer)
            m_ScheduleHour = Value
            saveScheduleHour = Value
        End Set
    End Property

    Public Property optionHourInDay() As Integer
        Get
            optionHourInDay = m_HourinDay
        End Get
        Set(ByVal Value As Integer)
            m_HourinDay = Value
            saveHourinDay = Value
        End Set
    End Property

    Public Property optionEmailOAC() As Boolean
        Get
            optionEmailOAC = m_EmailOAC
        End Get
        Set(ByVal Value As Boolean)
            m_EmailOAC = Value
            saveEmailOAC = Value
        End Set
    End Property


    Public Property optionEmailHL() As Boolean
        Get
            optionEmailHL = m_EmailHL
        End Get
        Set(ByVal Value As Boolean)
            m_EmailHL = Value
            saveEmailHL = Value
        End Set
    End Property


    Public Property optionEmailCasino() As Boolean
        Get
            optionEmailCasino = m_EmailCasino
        End Get
        Set(ByVal Value As Boolean)
            m_EmailCasino = Value
            saveEmailCasino = Value
        End Set
    End Property


    Public Property optionEmailUser() As Boolean
        Get
            optionEmailUser = m_EmailUser
        End Get
        Set(ByVal Value As Boolean)
            m_EmailUser = Value
            saveEmailUser = Value
        End Set
    End Property


    Public Property optionEmailBroke() As Boolean
        Get
            optionEmailBroke = m_EmailBroke
        End Get
        Set(ByVal Value As Boolean)
            m_EmailBroke = Value
            saveEmailBroke = Value
        End Set
    End Property


    ''' <summary>
    ''' Backs the sixth e-mail flag, m_EmailHTMLError, shown in CheckBox6.
    ''' </summary>
    Public Property optionHTMLError() As Boolean
        Get
            optionHTMLError = m_EmailHTMLError
        End Get
        Set(ByVal Value As Boolean)
            m_EmailHTMLError = Value
            saveEmailHTMLError = Value
        End Set
    End Property


    Public Property optionEmail1() As String
        Get
            optionEmail1 = m_Email1
        End Get
        Set(ByVal Value As String)
            m_Email1 = Value
            saveEmail1 = Value
        End Set
    End Property


    Public Property optionEmail2() As String
        Get
            optionEmail2 = m_Email2
        End Get
        Set(ByVal Value As String)
            m_Email2 = Value
            saveEmail2 = Value
        End Set
    End Property


    Public Property optionEmail3() As String
        Get
            optionEmail3 = m_Email3
        End Get
        Set(ByVal Value As String)
            m_Email3 = Value
            saveEmail3 = Value
        End Set
    End Property


    Public Property optionEmail4() As String
        Get
            optionEmail4 = m_Email4
        End Get
        Set(ByVal Value As String)
            m_Email4 = Value
            saveEmail4 = Value
        End Set
    End Property


    Public Property optionEmail5() As String
        Get
            optionEmail5 = m_Email5
        End Get
        Set(ByVal Value As String)
            m_Email5 = Value
            saveEmail5 = Value
        End Set
    End Property


    Public Property optionCryptoRedirect() As Boolean
        Get
            optionCryptoRedirect = m_optionCryptoRedirect
        End Get
        Set(ByVal Value As Boolean)
            m_optionCryptoRedirect = Value
            saveCryptoRedirect = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds the SMTP server text, stored trimmed by the SMTPText handler.
    ''' </summary>
    Public Property optionSMTP() As String
        Get
            optionSMTP = m_SMTPName
        End Get
        Set(ByVal Value As String)
            m_SMTPName = Value
            saveSMTPName = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Reads Checked, so an indeterminate box counts as on, unlike the scan boxes above, which
    ''' leave their field untouched in that state.
    ''' </summary>
    Private Sub CheckBoxRedirectLinks_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxRedirectLinks.CheckedChanged
        m_optionCryptoRedirect = CheckBoxRedirectLinks.Checked
    End Sub

    ''' <summary>
    ''' The field is trimmed but the box keeps the raw text; typing " x " stores "x".
    ''' </summary>
    Private Sub EmailBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmailBox1.TextChanged
        m_Email1 = EmailBox1.Text
        m_Email1 = Trim(m_Email1)
    End Sub

    Private Sub EmailBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmailBox2.TextChanged
        m_Email2 = EmailBox2.Text
        m_Email2 = Trim(m_Email2)
    End Sub

    Private Sub EmailBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmailBox3.TextChanged
        m_Email3 = EmailBox3.Text
        m_Email3 = Trim(m_Email3)
    End Sub

    Private Sub EmailBox4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmailBox4.TextChanged
        m_Email4 = EmailBox4.Text
        m_Email4 = Trim(m_Email4)
    End Sub

    Private Sub SMTPText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SMTPText.TextChanged
        m_SMTPName = SMTPText.Text
        m_SMTPName = Trim(m_SMTPName)
    End Sub

    ''' <summary>
    ''' Same pattern as the schedule buttons: only the newly checked button writes m_EmailOptionNum.
    ''' </summary>
    Private Sub RadioButton_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_0.CheckedChanged
        If (RadioButton_0.Checked) Then m_EmailOptionNum = 0

    End Sub

    Private Sub RadioButton_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_1.CheckedChanged
        If (RadioButton_1.Checked) Then m_EmailOptionNum = 1
    End Sub

    Private Sub RadioButton_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_2.CheckedChanged
        If (RadioButton_2.Checked) Then m_EmailOptionNum = 2
    End Sub

    ''' <summary>
    ''' Checked is True for both the Checked and Indeterminate states, so an indeterminate box sets
    ''' the flag.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then m_EmailOAC = True Else m_EmailOAC = False
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked Then m_EmailHL = True Else m_EmailHL = False
    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked Then m_EmailCasino = True Else m_EmailCasino = False
    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked Then m_EmailUser = True Else m_EmailUser = False
    End Sub

    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        If CheckBox5.Checked Then m_EmailBroke = True Else m_EmailBroke = False
    End Sub

    Private Sub CheckBox6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckedChanged
        If CheckBox6.Checked Then m_EmailHTMLError = True Else m_EmailHTMLError = False
    End Sub

    ''' <summary>
    ''' Runs only when focus leaves the box. Backslashes become forward slashes, so "site\page"
    ''' turns into "site/page", and the result is written back so the box shows what is stored.
    ''' </summary>
    Private Sub HomeURLText_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HomeURLText.Leave
        m_optionHomeURLPath = HomeURLText.Text
        m_optionHomeURLPath = m_optionHomeURLPath.Replace("\", "/")
        If (m_optionHomeURLPath = "\") Then m_optionHomeURLPath = ""
        HomeURLText.Text = m_optionHomeURLPath
    End Sub

    ''' <summary>
    ''' Makes the path end in one backslash through CheckBackSlash. A result of just "\", which an
    ''' empty box or a lone "/" produces, is then stored and shown as empty.
    ''' </summary>
    Private Sub HelpPathText_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpPathText.Leave
        m_optionHelpPath = HelpPathText.Text
        m_optionHelpPath = CheckBackSlash(m_optionHelpPath)
        If (m_optionHelpPath = "\") Then m_optionHelpPath = ""
        HelpPathText.Text = m_optionHelpPath
    End Sub

    ''' <summary>
    ''' Same normalisation as the help path; the box is rewritten so it matches the stored value.
    ''' </summary>
    Private Sub ReportPathText_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportPathText.Leave
        m_optionReportPath = ReportPathText.Text
        m_optionReportPath = CheckBackSlash(m_optionReportPath)
        If (m_optionReportPath = "\") Then m_optionReportPath = ""
        ReportPathText.Text = m_optionReportPath
    End Sub
    ''' <summary>
    ''' Same normalisation as the help path, applied to the user dictionary location.
    ''' </summary>
    Private Sub UserDictionaryText_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserDictionaryText.Leave
        m_optionUserDictPath = UserDictionaryText.Text
        m_optionUserDictPath = CheckBackSlash(m_optionUserDictPath)
        If (m_optionUserDictPath = "\") Then m_optionUserDictPath = ""
        UserDictionaryText.Text = m_optionUserDictPath
    End Sub

    ''' <summary>
    ''' Makes a path end in a backslash: a trailing "/" is swapped for "\", and anything else
    ''' without a trailing "\" gets one added. For example, "C:/rep/" becomes "C:/rep\", "C:\rep"
    ''' becomes "C:\rep\", and "C:\rep\" is unchanged. Only the last character is examined, so
    ''' slashes inside the path stay as typed.
    ''' </summary>
    Private Function CheckBackSlash(ByVal inpString As String) As String
        If (Strings.Right(inpString, 1) = "/") Then
            Dim Length As Integer
            Length = Len(inpString)
            ' Length is at least 1 here because the last character was "/", so Left receives a
            ' count of 0 or more; a lone "/" becomes "" and then "\".
            inpString = Strings.Left(inpString, Length - 1)
            inpString = inpString + "\"
        End If
        ' An empty input has no last character, fails this test and comes back as "\", which the
        ' Leave handlers then turn back into empty.
        If Strings.Right(inpString, 1) <> "\" Then inpString = inpString + "\"
        Return inpString
    End Function


End Class
