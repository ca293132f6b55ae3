' Starts a single Windows Forms window guarded by a named mutex. Main applies the runtime settings
' once, clears the shared flags, then hands control to RunSingleInstance, and calls
' FinalizeRuntime only after that returns. RunSingleInstance takes one of three paths: the first
' process run by an administrator shows the form, the first process run by anyone else relaunches
' its own executable elevated, and any later process only shows a message.
Imports System
Imports System.Security.Principal
Imports System.Threading
Imports System.Windows.Forms
Imports System.Reflection
Namespace b
Public Class Program
    ''' <summary>
    ''' Only STARTANTIVIRUS reads this flag, and ResetState sets it to False; nothing here sets it
    ''' to True.
    ''' </summary>
    Public Shared RunAntivirus As Boolean
    'Prevent reload Antivirus
    Public Shared createdNew As Boolean
    Public Shared ConfigApplied As Boolean
    Public Sub New()

    End Sub
    <STAThread()>
    Public Shared Sub Main()

        InitializeRuntimeConfig()
        ResetState()
        RunSingleInstance()
        PABCSystem_implementation______.PABCSystem_implementation______.FinalizeRuntime()

    End Sub
    Public Shared Function IsUserAdmin() As Boolean
        Dim winIdentity = WindowsIdentity.GetCurrent()
        If winIdentity IsNot Nothing Then
            Dim winPrincipal = New WindowsPrincipal(winIdentity)
            Return winPrincipal.IsInRole(WindowsBuiltInRole.Administrator)
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' The result is True whenever the call returns, because IsExecuted is set before anything can
    ''' fail. A failed start, for example a declined elevation prompt, is swallowed, and the caller
    ''' goes on to FinalizeRuntime either way.
    ''' </summary>
    Public Shared Function RestartIfRequired(ByVal args As String()) As Boolean
        Dim IsExecuted As Boolean
        Try
            IsExecuted = True
            Dim info = New ProcessStartInfo()
            info.FileName = Assembly.GetEntryAssembly().Location

            info.UseShellExecute = True
            info.Verb = "runas"

            Dim proc = New Process()
            proc.StartInfo = info
            proc.Start()
        Catch

        End Try

        Return IsExecuted
    End Function
    Public Shared Function STARTANTIVIRUS() As Boolean
        STARTANTIVIRUS = RunAntivirus
    End Function
    Public Shared Sub RunSingleInstance()
        Dim args As String() = Environment.GetCommandLineArgs()
        createdNew = False
        ' initiallyOwned is True, and createdNew comes back True only for the process that first
        ' creates a mutex of this name.
        Dim m As New Mutex(True, "Antivirus EG", createdNew)
        If createdNew Then
            If Not IsUserAdmin() Then
                RestartIfRequired(args)
            Else
                Application.EnableVisualStyles()
                Application.SetCompatibleTextRenderingDefault(False)
                Application.Run(New Unit1.FormEG)
            End If
        Else
            MessageBox.Show("SELRATOR S7 Antivirus running in tray !", "SELRATOR S7 Antivirus", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' Nothing else refers to the mutex: this keeps the collector from freeing it, and a later
        ' launch from creating it anew, while the form runs.
        GC.KeepAlive(m)
    End Sub

    Public Shared Sub InitializeRuntimeConfig()
        ' The flag turns a repeated call into a no-op, so the locale keys are added and the
        ' runtime is initialized just once per process.
        If ConfigApplied = False Then
            ConfigApplied = True
            PABCSystem.PABCSystem.IsConsoleApplication = True
            PABCSystem.PABCSystem.__CONFIG__.Add("locale", "ru")
            PABCSystem.PABCSystem.__CONFIG__.Add("full_locale", "ru-RU")
            PABCSystem_implementation______.PABCSystem_implementation______.InitializeRuntime()
        End If
    End Sub

    Public Shared Sub ResetState()
        RunAntivirus = False
        createdNew = False
    End Sub

End Class
End Namespace
