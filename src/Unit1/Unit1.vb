' The main window and the global state shared by the program's forms and worker threads. FormEG is
' the main form, and its SetVisibleCore moves show and hide requests onto the window's own thread.
' Unit1 holds one shared instance of each helper form and engine, handles to the worker threads,
' threat and file lists, file paths, flags, dialog controls built in code, and registry constants
' for the Win32 registry calls.
Imports Wilcard
Imports DriverMessage
Imports egSPL
Imports ETLScaning
Imports egProcessContr
Imports egServiceManager
Imports RalviVan
Imports egFileBlck
Imports egThreatResult
Imports ProcessPrivileges
Imports LoadLog
Imports egMonitoring
Imports egProcess

Namespace Unit1
    Partial Public Class FormEG
        Inherits System.Windows.Forms.Form
        Implements egMonitoring.EventsList

        Public Sub New()
            DoNothing()
            InitializeComponent()
        End Sub

        ''' <summary>
        ''' The loading and driver threads show and hide the window; the change is made on the
        ''' window's own thread, since Mono's X11 driver hangs when it is made from another.
        ''' </summary>
        Protected Overrides Sub SetVisibleCore(value As Boolean)
            ' Invoke blocks the calling thread until the UI thread has run the call. The
            ' re-entered SetVisibleCore then finds InvokeRequired False and applies the change.
            If InvokeRequired Then
                Invoke(New Action(Of Boolean)(AddressOf SetVisibleCore), value)
            Else
                MyBase.SetVisibleCore(value)
            End If
        End Sub

    End Class

    Public Class Unit1
#Region "global vars"
        ''' <summary>
        ''' Worker thread handles stored in shared fields, so one set exists per process and every
        ''' form can reach it.
        ''' </summary>
        Public Shared FirstLoadingThread As System.Threading.Thread
        Public Shared threadAnalyzer As System.Threading.Thread
        Public Shared DeleteAllThread As System.Threading.Thread
        Public Shared threadsWatcher As System.Threading.Thread
        Public Shared ThreadThreats As System.Threading.Thread
        Public Shared threadDriver As System.Threading.Thread
        ''' <summary>
        ''' These instances are created when Unit1's shared fields first initialize. Every form then
        ''' works with these same objects.
        ''' </summary>
        Public Shared Wilcard1 As New EGWilcard
        Public Shared FormDRVMessage1 As New FormDRVMessage
        Public Shared RunSplachForm As New FormSplach
        Public Shared S7SC As New S7Scaning
        Public Shared Form1Proc As New Form1
        Public Shared ETLServiceCNR As New Form1ServiceMNG
        Public Shared CleanerPC As New FormCleaner
        Public Shared FileBlockForce As New FormBlockFile
        Public Shared NewTHR As New egThreatUP
        Public Shared PROCPrivileges As New DebugPrivileges
        Public Shared LogForm1 As New Form1Log
        Public Shared WatchScan As New MonitorEngine


        Public Shared THRLIST As New List(Of egThreatUP)
        Public Shared THRLISTTMP As New List(Of egThreatUP)


        ''' <summary>
        ''' ShowWindow command values: 0 hides the window and 1 shows it at its normal size and
        ''' position.
        ''' </summary>
        Public Const SW_HIDE As Integer = 0
        Public Const SW_SHOWNORMAL As Integer = 1
        Public Shared ScanStopwatch As New System.Diagnostics.Stopwatch

        ''' <summary>
        ''' Starting folder for the smart scan, which defaults to the root of drive C.
        ''' </summary>
        Public Shared SmartScanDirectory As String = "C:\"
        Public Shared CustomDirectory As String = ""
        Public Shared AuthorizedListFile As String = ""
        Public Shared BlockedListFile As String = ""
        Public Shared ThreatDatabaseFile As String = ""
        Public Shared DbFile As String = ""
        Public Shared SettingsFile As String = ""
        Public Shared LogFile As String = ""
        Public Shared OwnProcessName As String = ""
        ''' <summary>
        ''' Same value as LoadLog.MOVEFILE_DELAY_UNTIL_REBOOT: MoveFileEx waits until restart.
        ''' </summary>
        Public Const MOVEFILE_DELAY_UNTIL_REBOOT As Integer = 4
        ''' <summary>
        ''' These constants copy ROOT_KEYS members so code can write the key names without the enum
        ''' prefix.
        ''' </summary>
        Public Const HKEY_CLASSES_ROOT As ROOT_KEYS = ROOT_KEYS.HKEY_CLASSES_ROOT
        Public Const HKEY_CURRENT_CONFIG As ROOT_KEYS = ROOT_KEYS.HKEY_CURRENT_CONFIG
        Public Const HKEY_CURRENT_USER As ROOT_KEYS = ROOT_KEYS.HKEY_CURRENT_USER
        Public Const HKEY_DYN_DATA As ROOT_KEYS = ROOT_KEYS.HKEY_DYN_DATA
        Public Const HKEY_LOCAL_MACHINE As ROOT_KEYS = ROOT_KEYS.HKEY_LOCAL_MACHINE
        Public Const HKEY_PERFORMANCE_DATA As ROOT_KEYS = ROOT_KEYS.HKEY_PERFORMANCE_DATA
        Public Const HKEY_USERS As ROOT_KEYS = ROOT_KEYS.HKEY_USERS
        ''' <summary>
        ''' These constants copy NOTIFY_EVENTS members in the same way.
        ''' </summary>
        Public Const REG_NOTIFY_CHANGE_ATTRIBUTES As NOTIFY_EVENTS = NOTIFY_EVENTS.REG_NOTIFY_CHANGE_ATTRIBUTES
        Public Const REG_NOTIFY_CHANGE_LAST_SET As NOTIFY_EVENTS = NOTIFY_EVENTS.REG_NOTIFY_CHANGE_LAST_SET
        Public Const REG_NOTIFY_CHANGE_NAME As NOTIFY_EVENTS = NOTIFY_EVENTS.REG_NOTIFY_CHANGE_NAME
        Public Const REG_NOTIFY_CHANGE_SECURITY As NOTIFY_EVENTS = NOTIFY_EVENTS.REG_NOTIFY_CHANGE_SECURITY
        Public Shared str_Log_List() As String
        Public Shared str_Log_ListTMP As New ArrayList
        Public Shared IgnoredDriver As New ArrayList
        Public Shared ThreatObjectName As String = ""
        ''' <summary>
        ''' Four lists of strings: the directories, files, registry entries and processes that make
        ''' up a threat.
        ''' </summary>
        Public Shared ThreatDirectory() As String
        Public Shared ThreatFiles() As String
        Public Shared ThreatRegistry() As String
        Public Shared ThreatProcess() As String
        Public Shared DFSize As Integer = 0
        Public Shared ArrayListFL As New ArrayList
        Public Shared arrayRegistryRun As New ArrayList
        Public Shared SmartDirectory As System.IO.DirectoryInfo
        Public Shared SmartEnum As System.Collections.IEnumerator
        Public Shared cnt As Integer = 0
        Public Shared ScanIndex As Integer = 1
        Public Shared line As String = ""
        Public Shared resulte As Integer
        Public Shared IndexTH As Integer
        Public Shared ScrollSize As Integer

        Public Shared found As Boolean = False
        Public Shared DriverSert As Boolean = False
        Public Shared flagfound As Boolean = False
        Public Shared CMPCompare As Boolean = False
        Public Shared LoadDbFile As Boolean = False
        Public Shared AnalyzeStarted As Boolean = False
        Public Shared GuardProtectProcess As Boolean = False
        Public Shared GuardProtectProcessForce As Boolean = False
        Public Shared Blockes As Boolean = False
        Public Shared RedemareWindows As Boolean = False
        Public Shared WatcheRegistryKey As Boolean = False
        Public Shared LoadFirst As Boolean = False

        Public Shared MoveX As Single
        Public Shared MoveY As Single
        Public Shared MoveMouseDown As Boolean = False

        Public Shared ShowWarningFileName As String = ""


        Public Shared GuardProcess As New GProc
        Public Shared AuthorizedArray As New ArrayList
        Public Shared BlockedArray As New ArrayList

        Public Shared DatabaseArrayCRC As New ArrayList
        Public Shared DetectedFilesArray As New ArrayList
        Public Shared TemporaryFilesArray As New ArrayList

#Region "Add application to change protected process's by checksum"
        ''' <summary>
        ''' Controls for a dialog that is built in code rather than in the designer; the same holds
        ''' for the regions below.
        ''' </summary>
        Public Shared frmGuard As New Form
        Public Shared Label1Guard As New Label
        Public Shared Panel1Guard As New Panel
        Public Shared Label2Guard As New Label
        Public Shared Label2GuardA As New Label
        Public Shared Label3Guard As New Label
        Public Shared Label4Guard As New Label
        Public Shared RadioButton1Guard As New RadioButton
        Public Shared RadioButton2Guard As New RadioButton
        Public Shared GroupBox1Guard As New GroupBox
        Public Shared GroupBox2Guard As New GroupBox
        Public Shared TextBox1Guard As New TextBox
        Public Shared Button1Guard As New Button
#End Region

#Region "control commands Ignored Processes"
        Public Shared frmProcessAddAB As New Form
        Public Shared ListviewGuardProcess As New ListView
        Public Shared RadioButton1aGuard As New RadioButton
        Public Shared RadioButton2aGuard As New RadioButton
        Public Shared Button1GuardAddAB As New Button
        Public Shared Button1GuardABExit As New Button
#End Region

#Region "form all system process"
        Public Shared frmProcessMonitoring As New Form
        Public Shared ListboxMonitor As New ListBox
        Public Shared Button1monitoringExit As New Button
        Public Shared LinkMonitoringClear As New LinkLabel
#End Region

#Region "form all warning messages"
        Public Shared frmProcessWARNING As New Form
        Public Shared ListviewGuWarning As New ListView
        Public Shared Button1WarningDel As New Button

#End Region

        ''' <summary>
        ''' Handles of the predefined registry root keys, as RegOpenKey takes them.
        ''' </summary>
        Public Enum ROOT_KEYS As Integer
            ''' <summary>
            ''' As an Integer, &amp;H80000000 is -2147483648. An eight-digit hex literal fits
            ''' Integer without overflow, and the other keys follow upward from it.
            ''' </summary>
            HKEY_CLASSES_ROOT = &H80000000
            HKEY_CURRENT_USER = &H80000001
            HKEY_LOCAL_MACHINE = &H80000002
            HKEY_USERS = &H80000003
            HKEY_PERFORMANCE_DATA = &H80000004
            HKEY_CURRENT_CONFIG = &H80000005
            HKEY_DYN_DATA = &H80000006
        End Enum

        ''' <summary>
        ''' Change filters of RegNotifyChangeKeyValue; they combine with Or.
        ''' </summary>
        Public Enum NOTIFY_EVENTS As Integer
            ''' <summary>
            ''' Each filter is a separate bit, so they combine: NAME Or LAST_SET gives 5.
            ''' </summary>
            REG_NOTIFY_CHANGE_NAME = &H1
            REG_NOTIFY_CHANGE_ATTRIBUTES = &H2
            REG_NOTIFY_CHANGE_LAST_SET = &H4
            REG_NOTIFY_CHANGE_SECURITY = &H8
        End Enum


#End Region

    End Class
End Namespace
