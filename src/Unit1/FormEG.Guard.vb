' Runs the process guard, the monitoring and warning windows, the removable-drive prompt and the
' shutdown path for the main window. AuthorizedArray and BlockedArray hold process names and are
' kept in step with the rows of listView1Authorizated and listView1Blocked. AddInList and the list
' buttons also write or delete the Debugger value under Image File Execution Options, keyed by the
' executable's file name. timer2_Tick kills running processes whose file's company name differs
' from the platform vendor's and that are not authorized, then asks through frmGuard whether to
' authorize or block them; ForceBlocklist blocks others while that dialog is up. CallbackDriver
' and ShutDownAntivirus run on worker threads and hand window work to the window's thread with
' Invoke.
#Region "Using directives"
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security.AccessControl
Imports System.ServiceProcess
Imports System.Security.Cryptography

Imports System.Text
Imports System.Threading
Imports Microsoft.Win32
#End Region

Namespace Unit1
Partial Public Class FormEG
    Inherits System.Windows.Forms.Form
    Implements egMonitoring.EventsList

#Region "Functions"
    ''' <summary>
    ''' Lays out frmProcessMonitoring by hand. The exit button and the clear link sit 5 pixels under
    ''' the list box, at 20 + 300 + 5 = 325, inside the 360-pixel borderless window. Exit only hides
    ''' the window, so the list's contents outlive it.
    ''' </summary>
    Friend Sub INITShowMonitoring()
        ListboxMonitor.Width = 728
        ListboxMonitor.Height = 300
        ListboxMonitor.Top = 20
        ListboxMonitor.Left = 10
        ListboxMonitor.HorizontalScrollbar = True

        Button1monitoringExit.Text = "Exit"
        Button1monitoringExit.Top = ListboxMonitor.Height + ListboxMonitor.Top + 5
        Button1monitoringExit.Left = 650
        AddHandler Button1monitoringExit.Click, AddressOf Button1monitoringExitClick

        LinkMonitoringClear.Text = "Clear List"
        LinkMonitoringClear.Top = Button1monitoringExit.Top
        LinkMonitoringClear.Left = 15
        AddHandler LinkMonitoringClear.Click, AddressOf LinkMonitoringClear_Click

        frmProcessMonitoring.Controls.Add(ListboxMonitor)
        frmProcessMonitoring.Controls.Add(Button1monitoringExit)
        frmProcessMonitoring.Controls.Add(LinkMonitoringClear)

        frmProcessMonitoring.Width = 751
        frmProcessMonitoring.Height = 360
        frmProcessMonitoring.BackColor = Color.WhiteSmoke
        frmProcessMonitoring.TopMost = True
        frmProcessMonitoring.StartPosition = FormStartPosition.CenterScreen
        frmProcessMonitoring.AutoScaleMode = AutoScaleMode.Font
        frmProcessMonitoring.FormBorderStyle = FormBorderStyle.None
        frmProcessMonitoring.ShowInTaskbar = False

    End Sub

    ''' <summary>
    ''' Builds the warning window: a two-column details list with check boxes, and a delete button 5
    ''' pixels under it at 20 + 250 + 5 = 275. The columns total 400 + 250 = 650 pixels, wider than
    ''' the 600-pixel list. The Load and FormClosing handlers are attached here.
    ''' </summary>
    Friend Sub INITShowMonitoringWarning()
        Dim c0 As New System.Windows.Forms.ColumnHeader()
        c0.Text = "File Name"
        c0.Width = 400

        Dim c1 As New System.Windows.Forms.ColumnHeader()
        c1.Text = "MD5"
        c1.Width = 250

        ListviewGuWarning.Columns.AddRange(New ColumnHeader() {c0, c1})

        ListviewGuWarning.Width = 600
        ListviewGuWarning.Height = 250
        ListviewGuWarning.Top = 20
        ListviewGuWarning.Left = 10
        ListviewGuWarning.View = View.Details
        ListviewGuWarning.GridLines = True
        ListviewGuWarning.FullRowSelect = True
        ListviewGuWarning.CheckBoxes = True

        Button1WarningDel.Text = "Delete"
        Button1WarningDel.Top = ListviewGuWarning.Top + ListviewGuWarning.Height + 5
        Button1WarningDel.Left = 520
        AddHandler Button1WarningDel.Click, AddressOf Button1WarningDel_Click

        frmProcessWARNING.Controls.Add(ListviewGuWarning)
        frmProcessWARNING.Controls.Add(Button1WarningDel)
        frmProcessWARNING.Width = 630
        frmProcessWARNING.Height = 350
        frmProcessWARNING.BackColor = Color.Crimson
        frmProcessWARNING.TopMost = True
        frmProcessWARNING.StartPosition = FormStartPosition.CenterScreen
        frmProcessWARNING.AutoScaleMode = AutoScaleMode.Font
        frmProcessWARNING.ShowInTaskbar = False

        AddHandler frmProcessWARNING.Load, AddressOf frmProcessWARNING_Load
        AddHandler frmProcessWARNING.FormClosing, AddressOf frmProcessWARNING_FormClosing

    End Sub

    ''' <summary>
    ''' Moves a name between the two lists. Authorizing removes the name's blocked rows, then lists
    ''' it, lifts the registry block and adds a row; blocking removes its authorized rows and list
    ''' entry, then lists it, writes the Debugger value and adds a row. When both flags are true the
    ''' blocking branch runs last and wins. Name is the row text and FL the path, stored as column
    ''' 1.
    ''' </summary>
    Friend Sub AddInList(AuthorizeProces As Boolean, BlockedProces As Boolean, Name As String, FL As String)

        If AuthorizeProces = True Then
            For Each l As ListViewItem In listView1Blocked.Items
                If l.Text = Name Then l.Remove()
            Next

            ' Only a name that IsAuthorized does not report gets the list entry, the registry
            ' change and a new row.
            If Not IsAuthorized(Name) = True Then
                AuthorizedArray.Add(Name)
                ' FileInfo.Name is the file name with its extension: "C:\Tools\app.exe" gives
                ' "app.exe", which is the subkey looked up.
                Dim fInfo As FileInfo = New FileInfo(FL)
                Try
                    ' Deleting the Debugger value of the subkey named after the bare file name lifts
                    ' the block for every executable with that name, in any folder; the subkey's
                    ' other options stay. The exception when no such subkey or value exists (or
                    ' when HKLM cannot be written) is swallowed, so authorizing a never-blocked
                    ' program still adds it to the list.
                    Dim regKey As RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion\Image File Execution Options\" & fInfo.Name, True)
                    regKey.DeleteValue("Debugger")
                    regKey.Close()
                Catch
                End Try

                ' Row layout shared by both views: column 0 is the process name and column 1 the
                ' full path. SaveGuard and the block and authorize buttons read SubItems(1) as the
                ' path.
                Dim li As ListViewItem = New ListViewItem(Name)
                li.SubItems.Add(FL)
                listView1Authorizated.Items.Add(li)
            End If
        End If


        ' The blocking branch first clears any authorization for the name, so a name never stays
        ' authorized after it is blocked here.
        If BlockedProces = True Then
            For Each l As ListViewItem In listView1Authorizated.Items
                If l.Text = Name Then l.Remove()
            Next
            If AuthorizedArray.Contains(Name) Then
                AuthorizedArray.Remove(Name)
            End If

            If Not IsBlocked(Name) = True Then
                ' A name joins BlockedArray with its blocked row, so the guard ends it silently.
                BlockedArray.Add(Name)
                Try
                    Dim fInfo As FileInfo = New FileInfo(FL)
                    ' Opens the options root with full control. CreateSubKey opens or makes the
                    ' subkey named after the file, such as "app.exe", and Windows then starts the
                    ' Debugger command in place of any executable with that name. A failure, for
                    ' example without rights on HKLM, is swallowed, and the name is still listed
                    ' and shown.
                    Dim regKey As RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion\Image File Execution Options", RegistryKeyPermissionCheck.ReadWriteSubTree, RegistryRights.FullControl)
                    Dim subKey As RegistryKey = regKey.CreateSubKey(fInfo.Name)
                    subKey.SetValue("Debugger", "rundll32.exe -d")
                    subKey.Close()
                    regKey.Close()
                Catch
                End Try

                ' The blocked row is added even when the registry write failed.
                Dim li2 As ListViewItem = New ListViewItem(Name)
                li2.SubItems.Add(FL)
                listView1Blocked.Items.Add(li2)
            End If
        End If

    End Sub
    
    ''' <summary>
    ''' Makes a fresh access code. New Byte(1) holds two random bytes, and BitConverter gives
    ''' "3A-F0" for {&amp;H3A, &amp;HF0}, which becomes "3af0" after the dashes go and the text is
    ''' lowered. The text box is cleared so CompareLines checks only what is typed after this.
    ''' </summary>
    Friend Sub GenerateAccess()
        TextBox1Guard.Text = ""
        Dim bytes As Byte() = New Byte(1) {}
        RandomNumberGenerator.Create().GetBytes(bytes)
        Label4Guard.Text = BitConverter.ToString(bytes).Replace("-", "").ToLower

    End Sub

    ''' <summary>
    ''' Returns the name of the last ready drive other than "C:\", in the order GetDrives lists
    ''' them. With C:\, D:\ and E:\ ready it returns "E:\". With none it returns "", which
    ''' Directory.Exists rejects, so CallbackDriver keeps polling.
    ''' </summary>
    Friend Function FindDriver() As String

        Dim lastDrive As String = ""

        For Each drive As DriveInfo In DriveInfo.GetDrives
            If drive.IsReady Then
                If Not drive.Name = "C:\" Then
                    lastDrive = drive.Name

                End If
            End If
        Next

        Return lastDrive
    End Function

    ''' <summary>
    ''' Polls every 100 ms while DriverSert is set. For a new drive not in IgnoredDriver, and while
    ''' the prompt is hidden, DriverSert is cleared before the prompt so the loop cannot prompt
    ''' again. Invoke blocks this thread until the dialog closes. After OK the drive is scanned and
    ''' DriverSert stays False, so the loop ends. After any other answer the drive is ignored and
    ''' DriverSert is set again, so polling resumes.
    ''' </summary>
    Friend Sub CallbackDriver()

        While DriverSert = True
            Dim DriverDetect As String = FindDriver()
            ' A pause in place of Application.DoEvents: this thread has no window of its own, and
            ' under Mono DoEvents here reads the X events that the window's thread waits for.
            Thread.Sleep(100)
            If Directory.Exists(DriverDetect) = True Then
                If Not IgnoredDriver.Contains(DriverDetect) Then

                    If FormDRVMessage1.Visible = False Then
                        DriverSert = False
                        ' The prompt and the scan it starts run on the window's thread, which
                        ' owns the window, its controls and timer1.
                        Invoke(New MethodInvoker(Sub()
                        Me.Hide()
                        FormDRVMessage1.UpdateText("Scan This Driver " + DriverDetect + " ?")
                        Dim result As DialogResult = FormDRVMessage1.ShowDialog

                        If result = Windows.Forms.DialogResult.OK Then
                            SmartDirectory = New DirectoryInfo(DriverDetect)
                            panel22.Visible = True
                            ' A 38-pixel panel11 is collapsed and panel22 is moved up to 114 so
                            ' the scan panel shows in its place.
                            If panel11.Height = 38 Then
                                panel11.Height = 0
                                panel22.Top = 114
                            End If
                            linkLabel3_Click(Nothing, Nothing)
                            Me.Show()
                            Me.WindowState = FormWindowState.Normal
                            ' A drive enters IgnoredDriver once, so label35 counts distinct drives
                            ' and the same drive is not prompted for again.
                            If Not IgnoredDriver.Contains(DriverDetect) Then
                                IgnoredDriver.Add(DriverDetect)
                            End If
                            label35.Text = "Ignored " + IgnoredDriver.Count.ToString
                            ' Lets the label and panels paint before BeginAnalyzer starts.
                            Application.DoEvents()
                            If SmartDirectory.Exists Then
                                BeginAnalyzer()
                            End If

                        Else
                            If Not IgnoredDriver.Contains(DriverDetect) Then
                                IgnoredDriver.Add(DriverDetect)
                            End If
                            label35.Text = "Ignored " + IgnoredDriver.Count.ToString
                            ' Re-arms the poll loop, which tests DriverSert again once Invoke
                            ' returns.
                            DriverSert = True
                        End If
                        End Sub))

                    Else
                        ' Whether the prompt is already visible, the drive is ignored or no drive
                        ' was found, the loop just polls again.
                        Continue While

                    End If

                Else
                    Continue While
                End If
            Else
                Continue While
            End If
        End While

    End Sub
    'Process protector
    Friend Sub timer2_Tick(sender As Object, e As EventArgs)

        ' Each tick checks every process while GuardProtectProcess is set. A process whose main
        ' module cannot be read throws inside the inner Try and is skipped. The company name
        ' comparison is exact, and a file with no company name compares as empty, so it is treated
        ' as non-vendor.
        If GuardProtectProcess = True Then
            Try
                For Each p As Process In Process.GetProcesses
                    Try
                        Dim fv As FileVersionInfo = FileVersionInfo.GetVersionInfo(p.MainModule.FileName)
                        If Not fv.CompanyName = "Microsoft Corporation" Then
                            If Not AuthorizedArray.Contains(p.ProcessName) Then
                                ' The labels are filled before the kill so frmGuard can show the
                                ' company, module and path of the process that was ended.
                                Label2Guard.Text = fv.CompanyName
                                Label2GuardA.Text = p.MainModule.ModuleName
                                Label3Guard.Text = p.MainModule.FileName
                                p.Kill()

                                ' A name already in BlockedArray is killed with no dialog.
                                If Not BlockedArray.Contains(p.ProcessName) Then
                                    ' While frmGuard is modal, GuardProtectProcess is cleared so
                                    ' later ticks skip their checks. GuardProtectProcessForce and
                                    ' timer3 are set so ForceBlocklist acts in the meantime. Every
                                    ' outcome restores both flags and stops timer3.
                                    If frmGuard.Visible = False Then
                                        GuardProtectProcess = False
                                        GuardProtectProcessForce = True
                                        timer3.Enabled = True
                                        Me.Hide()
                                        Dim result As DialogResult = frmGuard.ShowDialog
                                        ' OK authorizes the killed program by name and path. Any
                                        ' other result blocks it. The main window, hidden before
                                        ' the dialog, is not shown again here.
                                        If result = Windows.Forms.DialogResult.OK Then
                                            AddInList(True, False, p.ProcessName, Label3Guard.Text)
                                            GuardProtectProcess = True
                                            GuardProtectProcessForce = False
                                            timer3.Enabled = False
                                        Else
                                            AddInList(False, True, p.ProcessName, Label3Guard.Text)
                                            GuardProtectProcess = True
                                            GuardProtectProcessForce = False
                                            timer3.Enabled = False
                                        End If
                                    End If
                                End If
                            End If
                        End If

                    Catch

                    End Try
                Next

            Catch

            End Try
        End If

    End Sub

    Friend Function CompareLines() As Boolean
        ' Compares the code from GenerateAccess with the typed text. The result is stored in the
        ' shared flagfound as well as returned, so callers can read either.
        If Label4Guard.Text = TextBox1Guard.Text Then
            flagfound = True
        Else
            flagfound = False
        End If

        Return flagfound
    End Function

    ''' <summary>
    ''' Radio 1 sets the form's DialogResult to OK and radio 2 to No; either closes the modal dialog
    ''' at once. Any result other than OK is treated as a block by timer2_Tick.
    ''' </summary>
    Friend Sub ButtonForce(sender As Object, e As EventArgs)
        If RadioButton1Guard.Checked = True Then
            frmGuard.DialogResult = Windows.Forms.DialogResult.OK
        End If
        ' When neither radio is checked, DialogResult stays unchanged and the dialog stays open.
        If RadioButton2Guard.Checked = True Then
            frmGuard.DialogResult = Windows.Forms.DialogResult.No
        End If
    End Sub

    Friend Sub Panel1Guard_Paint(sender As Object, e As PaintEventArgs)
        ' The gradient runs from Crimson at the top to Black just below the bottom edge. The
        ' filled rectangle extends 20 pixels past the panel on two sides so the whole panel is
        ' covered. The brush is disposed on every paint.
        Dim point As New Point(0, 0)
        Dim point1 As New Point(0, Panel1Guard.Height + 1)
        Dim new_brush As Brush = New System.Drawing.Drawing2D.LinearGradientBrush(point, point1, Color.Crimson, Color.Black)
        e.Graphics.FillRectangle(new_brush, New Rectangle(0, 0, Panel1Guard.Width + 20, Panel1Guard.Height + 20))
        new_brush.Dispose()
    End Sub


    Friend Sub frmGuardLoad(sender As Object, e As EventArgs)
        ' Clips frmGuard to a rectangle with 10-pixel rounded corners, then steps it one pixel at
        ' a time from the right edge of the working area to its bottom-right corner. With a
        ' 1920-pixel-wide area and a 300-pixel form, x goes from 1919 down to 1620 at y = area
        ' height minus form height.
        Dim ccrn As Integer = CreateRoundRectRgn(0, 0, frmGuard.Width, frmGuard.Height, 10, 10)
        SetWindowRgn(frmGuard.Handle, ccrn, False)
        frmGuard.Visible = True

        Dim formWidth As Integer = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width
        Dim formHeight As Integer = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - frmGuard.Height

            While formWidth <> System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - frmGuard.Width
                formWidth -= 1
                Dim coord As Point = New Point(formWidth, formHeight)

                frmGuard.Location = coord
            End While

    End Sub

#Region "Process Add"

    ''' <summary>
    ''' Runs on the worker thread started by frmGuardProcessLoad and adds one row per readable
    ''' process. The row's last column says Authorizated, Blocked or Ignored, and its colour
    ''' follows. A process whose module or version cannot be read throws into the empty Catch and
    ''' gets no row.
    ''' </summary>
    Friend Sub ThreadProcessStart()
        Dim proceses As IEnumerator = Process.GetProcesses().GetEnumerator
        ' The file name of the running executable without its extension, for example "guard" for
        ' "C:\App\guard.exe", matches the form of ProcessName, so the guard leaves itself out of
        ' the list.
        Dim CurrentProcess As String = Path.GetFileNameWithoutExtension(Application.ExecutablePath)

        While proceses.MoveNext
            Dim p As Process = TryCast(proceses.Current, Process)

            If Not CurrentProcess = p.ProcessName Then
                Try
                    Dim fv As FileVersionInfo = FileVersionInfo.GetVersionInfo(p.MainModule.FileName)
                    ' The row's image index is the icon just added. A process that throws before
                    ' this line gets no icon and no row. The window's thread, which paints the list
                    ' with its icons, adds them and the rows.
                    Invoke(New MethodInvoker(Sub() imageList3.Images.Add(Icon.ExtractAssociatedIcon(p.MainModule.FileName))))

                    Dim lis As New ListViewItem(p.ProcessName, imageList3.Images.Count - 1)
                    ' Columns 1 to 3 are id, path and company; the status added below is column 4.
                    ' Button1GuardAddABClick reads column 2 as the path and rewrites column 4.
                    lis.SubItems.Add(p.Id.ToString())
                    lis.SubItems.Add(p.MainModule.FileName)
                    lis.SubItems.Add(fv.CompanyName)
                    If AuthorizedArray.Contains(p.ProcessName) Then
                        lis.SubItems.Add(("Authorizated"))
                        lis.BackColor = Color.AliceBlue
                        Invoke(New MethodInvoker(Sub() ListviewGuardProcess.Items.Add(lis)))

                    End If
                    If BlockedArray.Contains(p.ProcessName) Then
                        lis.SubItems.Add(("Blocked"))
                        lis.BackColor = Color.Red
                        Invoke(New MethodInvoker(Sub() ListviewGuardProcess.Items.Add(lis)))

                    End If

                    ' A name in neither list is shown as Ignored in yellow.
                    If (Not AuthorizedArray.Contains(p.ProcessName)) And (Not BlockedArray.Contains(p.ProcessName)) Then
                        lis.SubItems.Add(("Ignored"))
                        lis.BackColor = Color.Yellow
                        Invoke(New MethodInvoker(Sub() ListviewGuardProcess.Items.Add(lis)))

                    End If

                Catch

                End Try

            End If
        End While
    End Sub


    Friend Sub frmGuardProcessLoad(sender As Object, e As EventArgs)
        ' Rounds the window's corners and empties the list. The empty list is painted before the
        ' worker starts, so Load returns at once while rows arrive through Invoke. As a background
        ' thread, the worker does not keep the program alive.
        Dim ccrn As Integer = CreateRoundRectRgn(
            0, 0, frmProcessAddAB.Width, frmProcessAddAB.Height, 10, 10)
        SetWindowRgn(frmProcessAddAB.Handle, ccrn, False)

        ListviewGuardProcess.Items.Clear()
        Application.DoEvents()

        Dim thread As Thread = New Thread(New ThreadStart(AddressOf ThreadProcessStart))
        thread.IsBackground = True
        thread.Priority = ThreadPriority.Normal
        thread.Start()
    End Sub

    Friend Sub Button1GuardABExitClick(sender As Object, e As EventArgs)
        frmProcessAddAB.Close()
    End Sub

    ''' <summary>
    ''' Hides instead of closing, so the controls added once by INITShowMonitoring can be shown
    ''' again.
    ''' </summary>
    Friend Sub Button1monitoringExitClick(sender As Object, e As EventArgs)
        frmProcessMonitoring.Visible = False
    End Sub
    Friend Sub LinkMonitoringClear_Click(sender As Object, e As EventArgs)
        ListboxMonitor.Items.Clear()

    End Sub

    ''' <summary>
    ''' Applies the chosen radio to each checked process row. Authorizing keeps the row and marks
    ''' it. Blocking marks it, ends every process with that name through GuardProcess.EndProcess and
    ''' removes the row. Both paths go through AddInList, so the list views and the registry change
    ''' as they do for the guard prompt.
    ''' </summary>
    Friend Sub Button1GuardAddABClick(sender As Object, e As EventArgs)

        Dim checked As IEnumerator = ListviewGuardProcess.CheckedItems().GetEnumerator()
        While checked.MoveNext()
            Dim check As ListViewItem = TryCast(checked.Current, ListViewItem)

            If RadioButton1aGuard.Checked = True Then
                AddInList(True, False, check.Text, check.SubItems(2).Text)

                check.SubItems(4).Text = "Authorizated"
                check.BackColor = Color.WhiteSmoke

            End If

            If RadioButton2aGuard.Checked = True Then
                AddInList(False, True, check.Text, check.SubItems(2).Text)

                check.SubItems(4).Text = "Blocked"
                check.BackColor = Color.Red
                GuardProcess.EndProcess(check.Text)
                Application.DoEvents()
                check.Remove()
            End If
        End While
    End Sub

#End Region

    Friend Sub button1Block_Click(sender As Object, e As EventArgs)
        ' The row leaves the authorized view even when IsBlocked reports the name as already
        ' blocked. In that case no second blocked row or registry entry is made.
        For Each l As ListViewItem In listView1Authorizated.CheckedItems
            ' The name leaves AuthorizedArray even when the block that follows is skipped.
            AuthorizedArray.Remove(l.Text)
            If Not IsBlocked(l.Text) = True Then
                BlockedArray.Add(l.Text)
                Dim li As ListViewItem = New ListViewItem(l.Text)
                li.SubItems.Add(l.SubItems(1).Text)
                listView1Blocked.Items.Add(li)

                Try

                    ' Column 1 holds the path, so "D:\x\tool.exe" gives the subkey "tool.exe".
                    Dim fInfo As FileInfo = New FileInfo(l.SubItems(1).Text)
                    Dim regKey As RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion\Image File Execution Options", RegistryKeyPermissionCheck.ReadWriteSubTree, RegistryRights.FullControl)
                    Dim subKey As RegistryKey = regKey.CreateSubKey(fInfo.Name)
                    subKey.SetValue("Debugger", "rundll32.exe -d")
                    subKey.Close()
                    regKey.Close()
                Catch
                End Try
            End If
           
            l.Remove()
        Next
    End Sub

    Friend Sub button2Authorizer_Click(sender As Object, e As EventArgs)
        ' Same as button1Block_Click in the other direction: the Debugger value is deleted and a
        ' missing subkey or value is ignored.
        For Each l As ListViewItem In listView1Blocked.CheckedItems
            BlockedArray.Remove(l.Text)
            ' Lists and rows change even when the registry edit below fails.
            If Not IsAuthorized(l.Text) = True Then
                AuthorizedArray.Add(l.Text)

                Dim li As ListViewItem = New ListViewItem(l.Text)
                li.SubItems.Add(l.SubItems(1).Text)
                listView1Authorizated.Items.Add(li)

                Try

                    Dim fInfo As FileInfo = New FileInfo(l.SubItems(1).Text)
                    Dim regKey As RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion\Image File Execution Options\" & fInfo.Name, True)
                    regKey.DeleteValue("Debugger")
                    regKey.Close()

                Catch
                End Try
            End If
            l.Remove()
        Next
    End Sub

    ''' <summary>
    ''' Clear Checked: the checked rows leave the authorized list.
    ''' </summary>
    Friend Sub linkLabel9Clear_Click(sender As Object, e As EventArgs)
        ' The registry is not touched. A cleared name is in neither list afterwards, so
        ' timer2_Tick will kill it again and prompt for it.
        For Each l As ListViewItem In listView1Authorizated.CheckedItems
            AuthorizedArray.Remove(l.Text)
            l.Remove()
        Next
    End Sub

    Friend Sub linkLabel9ClearBlocked_Click(sender As Object, e As EventArgs)
        ' Only the list entry and the row change here; the Debugger value for the name stays in
        ' the registry.
        For Each l As ListViewItem In listView1Blocked.CheckedItems
            BlockedArray.Remove(l.Text)
            l.Remove()
        Next
    End Sub

    Friend Sub ForceBlocklist(sender As Object, e As EventArgs)

        ' Acts only while timer2_Tick's dialog is open. Every readable process whose company name
        ' differs from the vendor's and that is not authorized is blocked through AddInList, so it
        ' gets a registry entry and a blocked row, and is then killed. Errors for single processes
        ' and for the whole scan are swallowed.
        If GuardProtectProcessForce = True Then
            If frmGuard.Visible = True Then
                Try
                    Dim AllProcesses As Process() = Process.GetProcesses()
                    Dim p As Process
                    For Each p In AllProcesses
                        Try
                            Dim fv As FileVersionInfo = FileVersionInfo.GetVersionInfo(p.MainModule.FileName)
                            If Not fv.CompanyName = "Microsoft Corporation" Then
                                If Not AuthorizedArray.Contains(p.ProcessName) Then
                                    AddInList(False, True, p.ProcessName, p.MainModule.FileName)
                                    p.Kill()
                                    If BlockedArray.IndexOf(p.ProcessName) > -1 Then p.Kill()
                                End If
                            End If

                        Catch
                        End Try

                    Next
                Catch
                End Try

            End If
        End If

    End Sub

    Friend Sub SaveGuard()

        ' As the blocked file below, the authorized file is deleted when there is no entry, and
        ' rewritten when there is at least one.
        If listView1Authorizated.Items.Count = 0 Then
            Try
                File.Delete(AuthorizedListFile)
            Catch
            End Try
        End If
        If listView1Authorizated.Items.Count > 0 Then
            Try
                File.Delete(AuthorizedListFile)
                For Each p As ListViewItem In listView1Authorizated.Items
                    ' Each row is saved as "name;path", for example "app;C:\a.exe". It is turned
                    ' into bytes with the system's default code page and written as one Base64
                    ' line, so a reader must split each decoded line at the first ";".
                    Dim toEncodeAsBytes As Byte() = System.Text.Encoding.Default.GetBytes((p.Text + ";") + p.SubItems(1).Text)
                    Dim returnValue As String = System.Convert.ToBase64String(toEncodeAsBytes)
                    ' After the delete above, each row reopens the file in Append mode and adds
                    ' one line. Any failure ends the loop silently and leaves the lines written so
                    ' far.
                    Dim fs As New FileStream(AuthorizedListFile, FileMode.Append)
                    Dim sw As New StreamWriter(fs)
                    sw.WriteLine(returnValue)
                    sw.Close()
                    fs.Close()

                Next
            Catch
            End Try
           
        End If
        If listView1Blocked.Items.Count = 0 Then
            Try
                File.Delete(BlockedListFile)
            Catch
            End Try
            
        End If

        If listView1Blocked.Items.Count > 0 Then
            Try
                File.Delete(BlockedListFile)
                For Each p As ListViewItem In listView1Blocked.Items

                    Dim toEncodeAsBytesbl As Byte() = System.Text.Encoding.Default.GetBytes((p.Text + ";") + p.SubItems(1).Text)
                    Dim returnValuebl As String = System.Convert.ToBase64String(toEncodeAsBytesbl)
                    Dim fsbl As New FileStream(BlockedListFile, FileMode.Append)
                    Dim swbl As New StreamWriter(fsbl)
                    swbl.WriteLine(returnValuebl)
                    swbl.Close()
                    fsbl.Close()

                Next
            Catch

            End Try
        End If

    End Sub

    Friend Sub KillProcToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' While an analysis runs, a modal message is shown instead of the process window. The same
        ' guard protects the cleaner and the exit command.
        If AnalyzeStarted = True Then
            RunSplachForm.UpdateContentStp("Please Stop Analyzer !")
            RunSplachForm.ShowDialog()

        Else
            If Not Form1Proc.Visible Then
                Form1Proc.ShowDialog()
            End If

        End If
    End Sub
  
    Friend Sub deleteFileToolStripMenuItem1_Click(sender As Object, e As EventArgs)
        If AnalyzeStarted = True Then
            RunSplachForm.UpdateContentStp("Please Stop Analyzer !")
            RunSplachForm.ShowDialog()
          
        Else
            If Not CleanerPC.Visible Then
                CleanerPC.ShowDialog()
                ' The cleaner hides itself in place of closing, and Mono then leaves this window
                ' disabled after the dialog.
                Me.Enabled = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Runs on a background thread while the UI thread sits in RunSplachForm.ShowDialog, which
    ''' makes the changes to the window, its timers and its icon. The final Close ends that dialog
    ''' and lets the exit handler continue.
    ''' </summary>
    Friend Sub ShutDownAntivirus()
        RunSplachForm.UpdateContent("Stoping Protection", "", 1)
        GuardProtectProcess = False
        ' The timers belong to the window's thread, which switches them off.
        Invoke(New MethodInvoker(Sub()
                                     timer2.Enabled = False
                                     timer3.Enabled = False
                                 End Sub))
        ' Stops the thread held in threadDriver and the file watcher before the tray message, with
        ' GuardProtectProcess already cleared so no timer tick acts meanwhile.
        threadDriver.Abort()
        WatchScan.StopWatcher()
        Application.DoEvents()
        Thread.Sleep(1000)
        ' A new balloon closes the one before, which the window's thread may be painting, so that
        ' thread sets the icon's texts and shows it.
        Invoke(New MethodInvoker(Sub()
                                     notifyIcon1.BalloonTipIcon = ToolTipIcon.Info
                                     notifyIcon1.BalloonTipTitle = "Windows Antivirus Light 2015"
                                     notifyIcon1.BalloonTipText = "Antivirus Stoped !"
                                     notifyIcon1.Text = "Windows Antivirus Light"
                                     notifyIcon1.ShowBalloonTip(500)
                                 End Sub))
        Application.DoEvents()
        Thread.Sleep(1000)
        RunSplachForm.UpdateContent("", "Stoped", 1)
        RunSplachForm.UpdateContent("Saving List...", "", 2)
        ' The lists are read on the window's thread, which owns them.
        Invoke(New MethodInvoker(AddressOf SaveGuard))
        Application.DoEvents()
        Thread.Sleep(1000)
        RunSplachForm.UpdateContent("", "Saved", 2)

        RunSplachForm.UpdateContent("Saving Setings...", "", 3)
        Dim newline As String = Environment.NewLine
        ' Settings are rewritten as seven True or False lines in a fixed order: real-time
        ' protection, process guard, checkBox3, topmost, startup, access, auto-scroll. The reader
        ' must use the same order. The Exists check passes only once the old file is gone.
        File.Delete(SettingsFile)
        If Not File.Exists(SettingsFile) Then

            Dim templine As String =
             "{0}" & newline &
             "{1}" & newline &
             "{2}" & newline &
             "{3}" & newline &
             "{4}" & newline &
             "{5}" & newline &
             "{6}"

            Dim line As String = String.Format(templine,
                 Me.checkBoxRealTimeProtect.Checked,
                Me.checkBox2GuardProcess.Checked,
                Me.checkBox3.Checked,
                Me.checkBox1Topmost.Checked,
                  Me.checkBox1Startup.Checked,
                Me.checkBox1Access.Checked,
                Me.checkBox1AutoScrollMenu.Checked)
            File.WriteAllText(SettingsFile, line)
        End If

        Application.DoEvents()
        Thread.Sleep(1000)

        RunSplachForm.UpdateContent("", "Saved", 3)
        RunSplachForm.UpdateContent("Antivirus exit !", "", 4)
        ' The tray icon is removed on the window's thread, which made it (Mono waits for it there).
        Invoke(New MethodInvoker(Sub() notifyIcon1.Visible = False))
        Application.DoEvents()
        RunSplachForm.UpdateContent("", "Exit", 4)

        Thread.Sleep(1000)
        RunSplachForm.Close()

    End Sub

    ''' <summary>
    ''' Starts ShutDownAntivirus on a background thread. The caller must then enter
    ''' RunSplachForm.ShowDialog, as exitToolStripMenuItem_Click does, so the window's thread is
    ''' pumping messages for the worker's Invoke calls and the final Close ends that wait.
    ''' </summary>
    Friend Sub ExitDownAntivirus()
        FirstLoadingThread = New Thread(New ThreadStart(AddressOf ShutDownAntivirus))
        FirstLoadingThread.IsBackground = True
        FirstLoadingThread.Priority = ThreadPriority.Normal
        FirstLoadingThread.Start()
    End Sub

    Friend Sub exitToolStripMenuItem_Click(sender As Object, e As EventArgs)

        If AnalyzeStarted = True Then
            RunSplachForm.UpdateContentStp("Please Stop Analyzer !")
            RunSplachForm.ShowDialog()

        Else
            If AnalyzeStarted = False Then
                ' Starts the worker, hides the window and waits in the splash dialog until the
                ' worker closes it. Then it ends the program's own process by name through
                ' GuardProcess.EndProcess.
                ExitDownAntivirus()
                Me.Hide()
                RunSplachForm.ShowDialog()
                GC.Collect()
                GuardProcess.EndProcess(OwnProcessName)
            End If
        End If
    End Sub

    Friend Sub selraTorS7AntivirusToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Restores the main window from the tray menu and gives it focus.
        Me.WindowState = FormWindowState.Normal
        Me.Show()
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Turns both protection check boxes on and restores the Disable item's normal colour. The red
    ''' colour set by disableToolStripMenuItem_Click marks the disabled state.
    ''' </summary>
    Friend Sub enableToolStripMenuItem_Click(sender As Object, e As EventArgs)
        checkBox2GuardProcess.Checked = True
        disableToolStripMenuItem.ForeColor = Color.Black
        checkBoxRealTimeProtect.Checked = True
    End Sub

    Friend Sub disableToolStripMenuItem_Click(sender As Object, e As EventArgs)
        disableToolStripMenuItem.ForeColor = Color.Red
        checkBox2GuardProcess.Checked = False
        checkBoxRealTimeProtect.Checked = False
    End Sub
    Friend Sub button1RunProcess_Click(sender As Object, e As EventArgs)
        ' The main window is hidden while the modal process dialog is open and shown again when it
        ' closes.
        Me.Hide()
        Form1Proc.ShowDialog()
        Me.Show()
    End Sub


    ''' <summary>
    ''' Shared helper that sets one account's rule on a file's access control list and writes the
    ''' list back. Reading or writing the list needs rights on the file; any exception is not caught
    ''' here and reaches the caller.
    ''' </summary>
    Friend Shared Sub SetRule(filePath As String, account As String, rights As FileSystemRights, controlType As AccessControlType)

        ' Replace the access rule of the account on the path
        Dim fileSecurity As FileSecurity = File.GetAccessControl(filePath)
        fileSecurity.ResetAccessRule(New FileSystemAccessRule(account, rights, controlType))

        File.SetAccessControl(filePath, fileSecurity)
    End Sub

#End Region
End Class

End Namespace
