Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Threading
Imports egThreatResult

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramFixture)
End Class

''' <summary>
''' Starts the program once for the tests, through b.Program.Main on a UI thread of its own, as if
''' App.exe had been started from the test output, where the build puts it with its Data folder.
''' A threat database and settings are laid there first, so that the start has them to load.
''' </summary>
Public Class ProgramFixture

    <DllImport("__Internal", EntryPoint:="mono_runtime_set_main_args")>
    Private Shared Function SetMainArgs(argc As Integer, argv As String()) As Integer
    End Function

    Public Shared Window As FormEG
    Public Shared HiddenAtStart As Boolean
    Public Shared StepsAtStart As String()
    Public Shared BalloonAtStart As String
    Public Shared ProgramDir As String = AppDomain.CurrentDomain.BaseDirectory
    Public Shared Scratch As String = Path.Combine(Path.GetTempPath(), "security-tests")
    Public Shared Errors As New List(Of Exception)

    Public Sub New()
        SetMainArgs(1, New String() {Path.Combine(ProgramDir, "App.exe")})
        If Directory.Exists(Scratch) Then Directory.Delete(Scratch, True)
        Directory.CreateDirectory(Scratch)
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(Scratch, "xdg"))
        File.Delete(Path.Combine(ProgramDir, "LogDetected.txt"))
        ' Lists long enough to scroll.
        File.WriteAllLines(Path.Combine(ProgramDir, "Data/AETLControllWin32.dll"), {"listed;/bin/true"}.Concat(Enumerable.Range(1, 59).Select(Function(n) "prog" & n & ";/bin/true")).Select(Function(l) Convert.ToBase64String(Text.Encoding.Default.GetBytes(l))))
        File.WriteAllLines(Path.Combine(ProgramDir, "Data/BETLControllWin32.dll"), {"banned;/bin/false"}.Concat(Enumerable.Range(1, 39).Select(Function(n) "bad" & n & ";/bin/false")).Select(Function(l) Convert.ToBase64String(Text.Encoding.Default.GetBytes(l))))
        Dim saved As New egThreatUP With {.THRObjectName = "Saved.Threat", .THRDirectory = {"SavedDir"}, .THRFiles = {"\saved.exe"}, .THRRegistry = {"HKEY_CURRENT_USER\Software\SavedThreat"}, .THRProcess = {"savedproc"}}
        Using db As FileStream = File.Create(Path.Combine(ProgramDir, "Data/ETLVTH.db"))
            Call New BinaryFormatter().Serialize(db, New List(Of egThreatUP) From {saved})
        End Using
        File.WriteAllLines(Path.Combine(ProgramDir, "Data/settings.dll"), {"False", "False", "True", "False", "False", "False", "True"})
        ' Signatures after a blank line, as an edit can save them.
        Dim signatures As String = Path.Combine(ProgramDir, "Data/cinki.txt")
        File.WriteAllLines(signatures, {""}.Concat(File.ReadAllLines(signatures).Where(Function(l) l <> "")))
        ' The new-drive prompt of the start is answered in its own test.
        For Each d As DriveInfo In DriveInfo.GetDrives()
            IgnoredDriver.Add(d.Name)
        Next
        AddHandler Application.ThreadException, Sub(s, e) Errors.Add(e.Exception)
        Dim uiThread As New Thread(AddressOf b.Program.Main)
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.IsBackground = True
        uiThread.Start()
        WaitUntil(Function() LoadFirst AndAlso Not FirstLoadingThread.IsAlive AndAlso Not RunSplachForm.Visible, 60)
        Window = Application.OpenForms.OfType(Of FormEG)().First()
        ' Under Mono, Invoke runs on the calling thread until the window's first Load has returned and
        ' its handle is made; from then on it queues behind the Hide that Load queued.
        WaitUntil(Function() Window.InvokeRequired)
        HiddenAtStart = Not Ui(Function() Window.Visible)
        StepsAtStart = RunSplachForm.StepStates.Select(Function(l) l.Text).ToArray()
        BalloonAtStart = If(Window.notifyIcon1.Visible, Window.notifyIcon1.BalloonTipText, "")
        DriverSert = False
        threadDriver.Join()
    End Sub

    ''' <summary>Runs code on the program's UI thread and waits for it.</summary>
    Public Shared Sub Ui(action As Action)
        Window.Invoke(action)
    End Sub

    Public Shared Function Ui(Of T)(f As Func(Of T)) As T
        Return CType(Window.Invoke(f), T)
    End Function

    ''' <summary>
    ''' A list's vertical scroll bar. It answers only on the thread that made its window, and only
    ''' that thread serves its clicks and paints.
    ''' </summary>
    Public Shared Function ScrollBarOf(list As ListView) As Control
        Return CType(GetType(ListView).GetField("v_scroll", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(list), Control)
    End Function

    ''' <summary>
    ''' How many threads have a message queue of Mono's X11 driver. A thread gets one when it first
    ''' reads X's events, as DoEvents does, or makes a window.
    ''' </summary>
    Public Shared Function MessageQueues() As Integer
        Return CType(GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUIX11").GetField("MessageQueues", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing), Hashtable).Count
    End Function

    Public Shared Sub WaitUntil(condition As Func(Of Boolean), Optional seconds As Integer = 30)
        Dim deadline As DateTime = DateTime.Now.AddSeconds(seconds)
        While Not condition()
            Assert.True(DateTime.Now < deadline, "timed out")
            Thread.Sleep(50)
        End While
    End Sub

    ''' <summary>
    ''' Raises a control's event as Windows Forms does when the user acts, through its On method, so
    ''' that the handlers wired to it run.
    ''' </summary>
    Public Shared Sub Raise(target As Object, eventName As String, Optional e As EventArgs = Nothing)
        Dim onEvent As MethodInfo = target.GetType().GetMethod("On" & eventName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        Ui(Sub() onEvent.Invoke(target, New Object() {If(e, EventArgs.Empty)}))
    End Sub

    ''' <summary>
    ''' Waits in the background for a modal window that matches, then acts on it from there, as a
    ''' user answering it (OnForm runs a step on the window's thread); the test meanwhile calls what
    ''' shows it.
    ''' </summary>
    Public Shared Sub Answer(match As Func(Of Form, Boolean), act As Action(Of Form))
        Dim waiter As New Thread(
            Sub()
                Dim deadline As DateTime = DateTime.Now.AddSeconds(60)
                While DateTime.Now < deadline
                    Try
                        ' Under Mono a window is Visible, Modal and open while its Load still runs,
                        ' before the thread that Load starts exists; InvokeRequired turns True once
                        ' its first show, Load included, is done.
                        Dim shown As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.Modal AndAlso f.InvokeRequired AndAlso match(f))
                        If shown IsNot Nothing Then
                            act(shown)
                            Return
                        End If
                    Catch ex As InvalidOperationException
                    End Try
                    Thread.Sleep(100)
                End While
            End Sub)
        waiter.IsBackground = True
        waiter.Start()
    End Sub

    Public Shared Sub OnForm(f As Form, steps As Action)
        ' Under Mono a shown window is Visible a moment before its handle exists.
        WaitUntil(Function() f.IsHandleCreated)
        f.Invoke(steps)
    End Sub

    ''' <summary>Answers the next modal window of that kind with a dialog result.</summary>
    Public Shared Sub AnswerWith(Of TForm As Form)(result As DialogResult)
        Answer(Function(f) TypeOf f Is TForm, Sub(f) OnForm(f, Sub() f.DialogResult = result))
    End Sub

    ''' <summary>Answers the next file, folder or message dialog of Windows Forms itself.</summary>
    Public Shared Sub AnswerSystemDialog(result As DialogResult)
        Answer(Function(f) f.GetType().Assembly Is GetType(Form).Assembly, Sub(f) OnForm(f, Sub() f.DialogResult = result))
    End Sub

    ''' <summary>Opens the file that the next file dialog offers, with its own Open button.</summary>
    Public Shared Sub AnswerFileDialog()
        Answer(Function(f) f.GetType().Assembly Is GetType(Form).Assembly AndAlso TypeOf f.AcceptButton Is Button, Sub(f) OnForm(f, AddressOf CType(f.AcceptButton, Button).PerformClick))
    End Sub

    ''' <summary>A file in a new folder of the scratch folder.</summary>
    Public Shared Function NewFile(folder As String, name As String, content As String) As String
        Dim dir As String = Path.Combine(Scratch, folder)
        Directory.CreateDirectory(dir)
        Dim file As String = Path.Combine(dir, name)
        IO.File.WriteAllText(file, content)
        Return file
    End Function

    ''' <summary>A read-only file, which the scans and the cleaner collect.</summary>
    Public Shared Function ReadOnlyFile(folder As String, name As String, content As String) As String
        Dim file As String = NewFile(folder, name, content)
        IO.File.SetAttributes(file, FileAttributes.ReadOnly)
        Return file
    End Function

    Public Const Eicar As String = "X5O!P%@AP[4\PZX54(P^)7CC)7}$EICAR-STANDARD-ANTIVIRUS-TEST-FILE!$H+H*"

    Public Shared Function StartProcess(file As String, args As String) As Process
        Return Process.Start(New ProcessStartInfo(file, args) With {.UseShellExecute = False})
    End Function
End Class
