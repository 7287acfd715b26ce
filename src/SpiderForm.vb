' Holds the state of the spider window: the designer-built labels, progress bars, buttons, group
' boxes and timers, plus the lists, option flags, counters and scanner objects kept as form-wide
' fields. Every ArrayList, the HTMLDoctor and all 51 Scanner_v1 objects are created by field
' initializers. VB runs those right after MyBase.New and before InitializeComponent, so they exist
' before any control does. Options and counters are plain fields that start at False, 0 or Nothing
' until code assigns them. Dispose releases the designer's component container before the base
' form tears down the window.
Option Explicit On 

Imports System
Imports System.ComponentModel
Imports System.Threading
Imports System.Data.SqlClient
Imports System.IO
Imports Microsoft.Win32
Imports SHDocVw
Imports AxSHDocVw
Imports System.Messaging
Imports System.Runtime.InteropServices
Partial Public Class SpiderForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Field initializers for the lists and scanners run between MyBase.New and
    ''' InitializeComponent. Code placed after InitializeComponent can therefore rely on both the
    ''' fields and the controls being built.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are only disposed on an explicit Dispose call. On the finalizer path
        ' (disposing False), managed objects may already be finalized and must not be touched.
        If disposing Then
            ' The container stays Nothing when the designer adds no component that needs one, so
            ' the check avoids a NullReferenceException.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths, so the base form always releases its window handle and child
        ' controls.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, Handles clauses bind to these controls, and assigning a new object to a
    ''' field moves those handlers onto the new object.
    ''' </summary>
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handler can update labels and
    ''' progress bars directly without Invoke.
    ''' </summary>
    Friend WithEvents RefreshTimer As System.Windows.Forms.Timer
    Friend WithEvents SpideredLabel As System.Windows.Forms.Label
    Friend WithEvents StopButton As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents AllLeftLabel As System.Windows.Forms.Label
    Friend WithEvents HTMLLabel As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ExternalLeftLabel As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ScanBar As System.Windows.Forms.ProgressBar
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' Like the other two timers, this one only ticks while Enabled is True and the form's message
    ''' loop is running.
    ''' </summary>
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Message1 As System.Windows.Forms.Label
    Friend WithEvents InternalLinksLabel As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ExternalLinksLabel As System.Windows.Forms.Label
    Friend WithEvents TotalLinksLabel As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents BrokenLabel As System.Windows.Forms.Label
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents DictionaryLabel As System.Windows.Forms.Label
    Friend WithEvents RootLabel As System.Windows.Forms.Label

    Friend WithEvents TotalScannedLabel As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ExternalScanNumLabel As System.Windows.Forms.Label
    Friend WithEvents InternalScanNumLabel As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox

    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label

#End Region

    'Initialize ArrayLists (define in memory)
    Public URL As New ArrayList
    ''' <summary>
    ''' Each list is created with the form and is never Nothing before code replaces it. Being
    ''' Public, these fields can be read or reassigned from outside the form.
    ''' </summary>
    Public ParentURL As New ArrayList
    Public UrlType As New ArrayList
    Public Spidered As New ArrayList
    Public Scanned As New ArrayList
    Public OACDictionaryMatch As New ArrayList
    Public HLDictionaryMatch As New ArrayList
    Public GamblDictionaryMatch As New ArrayList
    Public UserDictionaryMatch As New ArrayList
    Public LinkStatus As New ArrayList
    Public HTMLError As New ArrayList
    Public HTMLWarning As New ArrayList
    Public HTMLRecommendation As New ArrayList
    ''' <summary>
    ''' ArrayList stores Object, so values added here are boxed and need a cast when read back.
    ''' </summary>
    Public IsThreading As New ArrayList
    ''' <summary>
    ''' A single HTMLDoctor instance is created per form and kept for the form's lifetime.
    ''' </summary>
    Private HTMLRx1 As New HTMLDoctor

    ''' <summary>
    ''' VB gives the upper bound, not the length, so sEmail(5) has six slots, indices 0 through 5.
    ''' </summary>
    Private sEmail(5) As String  'Email list array

    'Malicious Works Dictionary
    Private m_optionScanOAC As Boolean
    ''' <summary>
    ''' These scan switches are Boolean fields and read False until assigned.
    ''' </summary>
    Private m_optionScanHL As Boolean
    Private m_optionScanCasino As Boolean
    Private m_optionScanUser As Boolean
    Private m_optionScanBrokenLinks As Boolean
    Private m_optionScanCryptoRedirect As Boolean
    Private m_optionScanHiddenLinks As Boolean
    Private m_optionScanHTMLDoctor As Boolean
    Private m_optionNoReport As Boolean

    'Scan options configuration  
    Private m_optionUserDictPath As String         'User Dictionary Path
    ''' <summary>
    ''' Numeric limits start at 0 until configured, so any code that divides by them or loops up to
    ''' them sees zero first.
    ''' </summary>
    Private m_optionTimeOut As Integer      'Set maximum scan timeout
    Private m_optionSpiderLimit As Integer      'Set links to spider limit
    Private m_optionScanLimit As Integer      'Set links to scan limit
    ''' <summary>
    ''' The mail switches are Integers rather than Booleans, so any comparison must use the numeric
    ''' value that code assigns.
    ''' </summary>
    Private m_optionEmailer As Integer     'Email report
    Private m_mailOAC As Integer       'Email Malicious Works report
    Private m_mailHL As Integer       'Email Malicious Works report
    Private m_mailGamb As Integer       'Email Malicious Works report
    Private m_mailUser As Integer       'Email Malicious Works report
    Private m_mailBroken As Integer   'Email Broken Link report
    Private m_mailHTMLRx As Integer   'Email HTMLRx report


    'Scan List
    Private m_Address1 As String
    ''' <summary>
    ''' Unassigned String fields are Nothing, not an empty string, so string methods called on them
    ''' throw until they are set.
    ''' </summary>
    Private m_Address2 As String
    Private m_Address3 As String
    Private m_Address4 As String
    Private m_Address5 As String

    ''' <summary>
    ''' Integer flags that default to 0.
    ''' </summary>
    Private m_AutoScan As Integer
    Private m_DemoMode As Integer

    ''' <summary>
    ''' These three strings also start as Nothing.
    ''' </summary>
    Private m_sCurrentURL As String
    Private m_RootDomain As String
    Private m_ScanURL As String          'The link url to be scanned 

    'Malicious Report Path
    Private m_ReportPath As String
    Private m_FileName As String
    Private sFileReport As String
    Private m_WebString As String
    'Scanned List Array
    Private ExcludedList(50) As String          'string array

    'Global Variable
    Private m_SMTPServer As String      'Set SMTP Server
    ''' <summary>
    ''' m_UserDictErrMsg is paired by name with the m_UserDictError flag declared further down.
    ''' </summary>
    Private m_UserDictErrMsg As String
    Private m_idx As Integer                        'array counters (one for each)

    ''' <summary>
    ''' An Integer count caps at Integer.MaxValue; incrementing past it raises OverflowException
    ''' when overflow checks are on.
    ''' </summary>
    Private m_iTotalLinks As Integer              'Total links discovered and also count of the links so far

    Private m_iError As Integer
    Private m_iExternalCount As Integer
    Private m_iInternalCount As Integer
    Private m_NumberofLinks As Integer
    Private m_NumberofInternals As Integer
    Private m_NumberofExternals As Integer
    Private m_NumberofHyperLinks As Integer
    Private m_InternalScanNum As Integer
    Private m_ExternalScanNum As Integer
    Private m_ExtIndex As Integer
    Private m_IntIndex As Integer
    Private m_threadnum As Integer
    Private m_MatchNum As Integer
    Private m_BrokenNum As Integer
    Private m_HTMLProblemNum As Integer

    ''' <summary>
    ''' These two indexes start at 0 like the other counters.
    ''' </summary>
    Private m_Last_Int_Index As Integer
    Private m_Last_Ext_Index As Integer

    ''' <summary>
    ''' Starts False, so this flag must be set to True before anything tests it.
    ''' </summary>
    Private m_bKeepSpidering As Boolean
    Private m_UserDictError As Boolean

    'Scan Parameter Configuration
    Private m_StartScan As Date
    ''' <summary>
    ''' Until assigned, holds the Date type's default value (DateTime.MinValue), so a duration
    ''' computed from it before it is set is meaningless.
    ''' </summary>
    Private m_DoneScan As Date

    ''' <summary>
    ''' Created with the form alongside the other lists.
    ''' </summary>
    Public SpiderList As New ArrayList

    'Run a set of tasks
    Private Taski As New Scanner_v1

    ''' <summary>
    ''' Task1 through Task50 are separate named fields, not an array. Code that selects one by
    ''' number must name each field explicitly, and adding or removing a scanner means editing the
    ''' declarations by hand.
    ''' </summary>
    Private Task1 As New Scanner_v1
    Private Task2 As New Scanner_v1
    Private Task3 As New Scanner_v1
    Private Task4 As New Scanner_v1
    Private Task5 As New Scanner_v1
    Private Task6 As New Scanner_v1
    Private Task7 As New Scanner_v1
    Private Task8 As New Scanner_v1
    Private Task9 As New Scanner_v1
    Private Task10 As New Scanner_v1

    ''' <summary>
    ''' Task11 to Task20 are built eagerly with the form, as are the others.
    ''' </summary>
    Private Task11 As New Scanner_v1
    Private Task12 As New Scanner_v1
    Private Task13 As New Scanner_v1
    Private Task14 As New Scanner_v1
    Private Task15 As New Scanner_v1
    Private Task16 As New Scanner_v1
    Private Task17 As New Scanner_v1
    Private Task18 As New Scanner_v1
    Private Task19 As New Scanner_v1
    Private Task20 As New Scanner_v1

    Private Task21 As New Scanner_v1
    Private Task22 As New Scanner_v1
    Private Task23 As New Scanner_v1
    Private Task24 As New Scanner_v1
    Private Task25 As New Scanner_v1
    Private Task26 As New Scanner_v1
    Private Task27 As New Scanner_v1
    Private Task28 As New Scanner_v1
    Private Task29 As New Scanner_v1
    Private Task30 As New Scanner_v1

    ''' <summary>
    ''' Each field holds its own Scanner_v1 object, so no two tasks share an instance.
    ''' </summary>
    Private Task31 As New Scanner_v1
    Private Task32 As New Scanner_v1
    Private Task33 As New Scanner_v1
    Private Task34 As New Scanner_v1
    Private Task35 As New Scanner_v1
    Private Task36 As New Scanner_v1
    Private Task37 As New Scanner_v1
    Private Task38 As New Scanner_v1
    Private Task39 As New Scanner_v1
    Private Task40 As New Scanner_v1

    Private Task41 As New Scanner_v1
    Private Task42 As New Scanner_v1
    Private Task43 As New Scanner_v1
    Private Task44 As New Scanner_v1
    Private Task45 As New Scanner_v1
    Private Task46 As New Scanner_v1
    Private Task47 As New Scanner_v1
    Private Task48 As New Scanner_v1
    Private Task49 As New Scanner_v1
    ''' <summary>
    ''' The last of the fifty numbered scanners; with Taski, 51 Scanner_v1 objects are constructed
    ''' per form.
    ''' </summary>
    Private Task50 As New Scanner_v1

End Class
