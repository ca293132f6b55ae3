' Lists the services that have an ImagePath value in the registry, colours each row by its status,
' and acts on the rows the user has ticked. It can stop them, delete them through the service
' control manager (optionally with their executables), or append the whole list to a log file.
' RefreshService rebuilds the list from scratch: after the form loads (through a background thread
' that hands the work to the window's thread), after Stop, and after each successful uninstall.
' UninstallChecked, the uninstall handler and StopCheckedServices share one pattern: they set a
' completion flag, then throw, so a single Catch does the cleanup and rethrows only real failures.
Namespace egServiceManager
Partial Public Class Form1ServiceMNG

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' The gradient runs from the top to one pixel below the bottom, and the filled rectangle
    ''' reaches 20 pixels past the right and bottom edges, so the panel is fully covered. The brush
    ''' is disposed on every paint.
    ''' </summary>
    Friend Sub panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim topPoint As New Point(0, 0)
        Dim bottomPoint As New Point(0, panel1.Height + 1)
        Dim topBrush As Brush = New System.Drawing.Drawing2D.LinearGradientBrush(topPoint, bottomPoint, Color.Crimson, Color.Black)
        e.Graphics.FillRectangle(topBrush, New Rectangle(0, 0, panel1.Width + 20, panel1.Height + 20))
        topBrush.Dispose()
    End Sub

    Friend Sub RefreshService()
        Dim s As String = ""
        ' While the form is hidden the refresh does nothing, leaving the list and the total as
        ' they were.
        If Not Visible Then Exit Sub
        listView1.Items.Clear()
        Try
            Dim services() As ServiceProcess.ServiceController
            services = System.ServiceProcess.ServiceController.GetServices()
            Dim i As Integer = services.Length - 1
            Dim keyService As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Services")
            Dim keyServiceName As String() = keyService.GetSubKeyNames()
            keyService.Close()
            Dim intkeys As Integer = keyServiceName.Length - 1
            Dim x As Integer
            ' Each service is matched to a registry subkey by lower-cased name, so the cost is
            ' services times subkeys: for example 200 services and 250 keys give 50,000
            ' comparisons.
            For x = 0 To i
                Dim y As Integer
                For y = 0 To intkeys
                    s = keyServiceName(y)
                    If s.ToLower = services(x).ServiceName.ToLower Then
                        Dim keyServiceName2 As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Services\" & s)
                        Dim serType As Object = keyServiceName2.GetValue("ImagePath")
                        keyServiceName2.Close()
                        ' Services without an ImagePath get no row, so the total counts only
                        ' listed services.
                        If Not serType Is Nothing Then
                            listView1.Items.Add(s)
                            ' The column order is name, status, display name, image path. The
                            ' uninstall handler reads the path from SubItems(3).
                            listView1.Items(listView1.Items.Count - 1).SubItems.Add(services(x).Status.ToString)
                            listView1.Items(listView1.Items.Count - 1).SubItems.Add(services(x).DisplayName.ToString)
                            listView1.Items(listView1.Items.Count - 1).SubItems.Add(serType.ToString)
                            ' Each status sets one colour. Continue For moves to the next registry
                            ' key of the inner loop, and since subkey names are unique, no further
                            ' row is added for this service.
                            If services(x).Status = ServiceProcess.ServiceControllerStatus.Stopped Then
                                listView1.Items(listView1.Items.Count - 1).ForeColor = Color.DimGray
                                Continue For
                            End If
                            If services(x).Status = ServiceProcess.ServiceControllerStatus.StartPending Then
                                listView1.Items(listView1.Items.Count - 1).BackColor = Color.LawnGreen
                                Continue For
                            End If
                            If services(x).Status = ServiceProcess.ServiceControllerStatus.StopPending Then
                                listView1.Items(listView1.Items.Count - 1).BackColor = Color.HotPink
                                Continue For
                            End If
                            If services(x).Status = ServiceProcess.ServiceControllerStatus.Running Then
                                listView1.Items(listView1.Items.Count - 1).ForeColor = Color.Red
                                Continue For
                            End If
                            If services(x).Status = ServiceProcess.ServiceControllerStatus.PausePending Then
                                listView1.Items(listView1.Items.Count - 1).BackColor = Color.GreenYellow
                                Continue For
                            End If
                            If services(x).Status = ServiceProcess.ServiceControllerStatus.Paused Then
                                listView1.Items(listView1.Items.Count - 1).BackColor = Color.LightGreen
                                Continue For
                            Else
                                listView1.Items(listView1.Items.Count - 1).BackColor = Color.Aqua
                            End If
                        End If
                    End If
                Next
            Next
            ' Any exception, such as a missing or unreadable Services key, skips this line,
            ' leaving a partial list and the old total.
            label2Total.Text = "Total Services:  " + listView1.Items.Count.ToString
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The deletion result is held in Deleted, so a failure to open or delete the service is
    ''' rethrown to the caller after both handles are closed. Only a successful deletion reaches the
    ''' refresh below.
    ''' </summary>
    Friend Sub UninstallChecked(ByVal ServiceName As String)
        Dim ServiceControlManager As IntPtr
        Dim Service As IntPtr = System.IntPtr.Zero
        Dim Deleted As Boolean
        Try
            ServiceControlManager = egServiceManager_implementation______.egServiceManager_implementation______.OpenSCManager(Nothing, Nothing, 983103)
            Service = egServiceManager_implementation______.egServiceManager_implementation______.OpenService(ServiceControlManager, ServiceName, 65536)
            If Service = System.IntPtr.Zero Then
            End If
            'Uninstall The Service 
            Deleted = egServiceManager_implementation______.egServiceManager_implementation______.DeleteService(Service)
            ' Success also throws, so the handles are closed in one place. The Deleted flag, the
            ' result of DeleteService, tells success apart from a failure (the service not opened,
            ' or its deletion refused), which is rethrown after cleanup and keeps the caller from
            ' deleting the file.
            Throw New Exception
        Catch
            ' The service handle is closed only when it was opened. The manager handle is closed
            ' on every path.
            If Service <> System.IntPtr.Zero Then
                egServiceManager_implementation______.egServiceManager_implementation______.CloseServiceHandle(Service)
            End If
            egServiceManager_implementation______.egServiceManager_implementation______.CloseServiceHandle(ServiceControlManager)
            If Deleted = False Then
                Throw
            End If
        End Try
        ' Pending window messages are handled before the list is rebuilt, so the removal shows at
        ' once.
        Application.DoEvents()
        RefreshService()
    End Sub

    ''' <summary>
    ''' For each ticked row, the service is deleted, and the executable too if checkBox1 is ticked.
    ''' An exception from UninstallChecked leaves Finished False and is rethrown, so the rows after
    ''' it are not processed.
    ''' </summary>
    Friend Sub button1Uninstall_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim g As System.Collections.IEnumerator = Me.listView1.CheckedItems.GetEnumerator()
        Dim Finished As Boolean
        Try
            While g.MoveNext()
                System.Threading.Thread.Sleep(50)
                Dim listViewItem As System.Windows.Forms.ListViewItem = TryCast(g.Current, System.Windows.Forms.ListViewItem)
                Dim SingleServiceName2 As String = listViewItem.Text
                ' A quoted path is assumed to begin with its quote. For "C:\a.exe" -k the last
                ' quote is at index 9, and Substring(1, 8) yields C:\a.exe.
                If listViewItem.SubItems(3).Text.Contains("""") Then
                    Dim index2 As Integer
                    index2 = listViewItem.SubItems(3).Text.LastIndexOf(""""c)
                    Dim filename1 As String = listViewItem.SubItems(3).Text.Substring(1, index2 - 1)
                    If IO.File.Exists(filename1) Then
                        UninstallChecked(SingleServiceName2)
                        If Me.checkBox1.Checked Then
                            If IO.File.Exists(filename1) Then
                                Try
                                    IO.File.Delete(filename1)
                                Catch
                                    ' MoveFileEx with no destination schedules the file for
                                    ' deletion at reboot, and returns non-zero when that request
                                    ' is accepted.
                                    Dim f As Integer = egServiceManager_implementation______.egServiceManager_implementation______.MoveFileEx(filename1, vbNullString, MOVEFILE_DELAY_UNTIL_REBOOT)
                                    If f > 0 Then MessageBox.Show("Please restart windows to complete delete", "Force Delete", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End Try
                            End If
                        End If
                        listViewItem.Remove()
                    End If
                End If
                ' This branch handles a path with no quotes or arguments, for example C:\svc.exe,
                ' where the whole column text is an existing file.
                If IO.File.Exists(listViewItem.SubItems(3).Text) Then
                    UninstallChecked(SingleServiceName2)
                    Application.DoEvents()
                    If Me.checkBox1.Checked Then
                        Try
                            IO.File.Delete(listViewItem.SubItems(3).Text)
                        Catch
                            Try
                                Dim iA As Integer
                                Dim iB As Integer
                                iA = listViewItem.SubItems(3).Text.IndexOf(""""c)
                                iB = listViewItem.SubItems(3).Text.LastIndexOf(""""c)
                                Dim filename1 As String = listViewItem.SubItems(3).Text.Substring(1, iB - 1)
                                IO.File.Delete(listViewItem.SubItems(3).Text)

                            Catch
                                Dim k As Integer = egServiceManager_implementation______.egServiceManager_implementation______.MoveFileEx(listViewItem.SubItems(3).Text, vbNullString, MOVEFILE_DELAY_UNTIL_REBOOT)
                                If k > 0 Then MessageBox.Show("Please restart windows to complete delete", "Force Delete", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End Try
                        End Try

                    End If
                    listViewItem.Remove()
                End If
                ' The total is updated after each ticked row, not once at the end.
                label2Total.Text = "Total Services:" + listView1.Items.Count.ToString
            End While
            ' Same pattern as UninstallChecked: Finished distinguishes normal completion from a
            ' real error, which is rethrown.
            Finished = True
            Throw New Exception
        Catch
            g = Nothing
            If Finished = False Then Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes one "name|status" line per listed service to a log in a folder beside the executable,
    ''' creating the folder when absent. FileMode.Append creates the file on the first save and adds
    ''' to it on later saves, so repeated saves accumulate snapshots.
    ''' </summary>
    Friend Sub linkLabel1SaveServiceLog_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim DrivePath As String
        Dim DirectoryName As String
        Dim FileDir As String
        Dim LogService As IO.FileStream
        DrivePath = IO.Path.GetDirectoryName(Application.ExecutablePath)
        DirectoryName = DrivePath + "\ETLS7 LOG"
        FileDir = DrivePath + "\ETLS7 LOG\S7Service.log"

        If IO.Directory.Exists(DirectoryName) Then
        Else
            IO.Directory.CreateDirectory(DirectoryName)
        End If
        System.Threading.Thread.Sleep(50)
        Dim listViewItem2 As System.Windows.Forms.ListViewItem
        Dim g As System.Collections.IEnumerator = Me.listView1.Items.GetEnumerator
        Do While g.MoveNext
            listViewItem2 = CType(g.Current, System.Windows.Forms.ListViewItem)
            ' A new stream is opened for each row, and closing the StreamWriter closes that stream
            ' before the next one opens.
            LogService = New IO.FileStream(FileDir, IO.FileMode.Append, IO.FileAccess.Write, IO.FileShare.Write)
            Dim sw0 As New IO.StreamWriter(LogService)
            sw0.Write(listViewItem2.Text & "|" & listViewItem2.SubItems(1).Text & Environment.NewLine)
            sw0.Close()
        Loop
        Application.DoEvents()
        If LogService IsNot Nothing Then LogService.Close()
        MessageBox.Show("All Services and status saved !", "Services saved", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Each ticked service that is running is stopped, and a failure on one service is swallowed by
    ''' the middle Catch, so the rest are still tried. Because this runs on the window's thread from
    ''' the button, a slow service can block the window for about 20 seconds: 10 of polling plus 10
    ''' of WaitForStatus.
    ''' </summary>
    Friend Sub StopCheckedServices()
        Dim i As Integer
        Dim myService As ServiceProcess.ServiceController
        Dim bolcek As Boolean
        Dim bolDone As Boolean
        Dim g As System.Collections.IEnumerator = Me.listView1.CheckedItems.GetEnumerator()
        Try
            While g.MoveNext()
                Dim listViewItem As System.Windows.Forms.ListViewItem = TryCast(g.Current, System.Windows.Forms.ListViewItem)
                Dim ServiceName As String = listViewItem.Text
                Try
                    Try
                        myService = New ServiceProcess.ServiceController(listViewItem.Text)
                        If myService.Status = ServiceProcess.ServiceControllerStatus.Running Then
                            myService.Stop()
                            ' The code polls up to 10 times at one-second intervals while the stop
                            ' is pending, then WaitForStatus waits up to 10 more seconds for Stopped,
                            ' whose timeout counts as a failure on that service.
                            i = 10
                            myService.Refresh()
                            Do While myService.Status = ServiceProcess.ServiceControllerStatus.StopPending And _
                                             i > 0
                                Threading.Thread.Sleep(1000)
                                myService.Refresh()
                                i -= 1
                            Loop
                            myService.WaitForStatus(ServiceProcess.ServiceControllerStatus.Stopped, TimeSpan.FromSeconds(10))
                        End If
                        ' The window title is set to the last processed service's type, whether or
                        ' not a stop was needed.
                        Me.Text = myService.ServiceType.ToString
                        bolDone = True
                        Throw New Exception
                    Catch
                        myService.Dispose()
                        If bolDone = False Then Throw
                    End Try
                Catch
                End Try
            End While
            bolcek = True
            Throw New Exception
        Catch
            g = Nothing
            If bolcek = False Then Throw
        End Try
    End Sub

    ''' <summary>
    ''' The list is rebuilt after stopping, so the rows show the new states and colours.
    ''' </summary>
    Friend Sub button1StopService_Click(ByVal sender As Object, ByVal e As EventArgs)
        StopCheckedServices()
        RefreshService()
    End Sub

    ''' <summary>A control made on the window's thread at its first open, for threadService's refresh.</summary>
    Private ReadOnly WindowThread As New Control

    Friend Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' A background thread, which does not keep the process alive after the form closes, hands
        ' the list's refresh to the window's thread, which runs it after this Load: the list and
        ' the label are changed only there, as after Stop and Uninstall.
        WindowThread.CreateControl()
        ' Invoke blocks the background thread until RefreshService has finished on the window's
        ' thread.
        egServiceManager.threadService = New Threading.Thread(Sub() WindowThread.Invoke(New MethodInvoker(AddressOf RefreshService)))
        egServiceManager.threadService.IsBackground = True
        egServiceManager.threadService.Priority = Threading.ThreadPriority.Normal
        egServiceManager.threadService.Start()
    End Sub
End Class
End Namespace
