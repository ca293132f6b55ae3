' Runs a file scan on a background thread and lets the user remove what it found. A scan link
' handler picks the folder, and BeginAnalyzer starts the stopwatch, timer1 and threadAnalyzer.
' That thread runs Searching, which indexes every file path under the folder into ArrayListFL,
' calls EnumDirectories, and then resets the window through Invoke. A second background thread
' runs DeleteAllDetectedInList: it walks the checked rows of listViewThrats, sends each one to
' file, registry or directory removal by its first column, and rebuilds the log from the rows
' left. AnalyzeStarted keeps a second scan from starting, and the shared lists are cleared between
' scans; the rest handles real-time protection, the process guard and the guard windows built in
' code.
#Region "Using directives"
Imports System.IO
Imports System.Threading
Imports System.Globalization
Imports Microsoft.Win32
#End Region

Namespace Unit1
Partial Public Class FormEG
    Inherits System.Windows.Forms.Form
    Implements egMonitoring.EventsList

#Region "Variables"
    ''' <summary>
    ''' The hours, minutes and seconds of the scan time, as timer1_Tick formats them.
    ''' </summary>
    Friend bt() As Object
#End Region
#Region "Calculate directory"
    ''' <summary>
    ''' Walks the folder tree depth-first and appends each file's full path to ArrayListFL. A path
    ''' already in the list is not added again, so indexing the same folder twice adds nothing new.
    ''' </summary>
    Friend Sub IndexDirectoryFiles(ByVal directori As DirectoryInfo, _
              ByVal includeSubdirectories As Boolean)

        ' Lists only this folder's own files, since subfolders come from the recursion below. An
        ' exception from GetFiles is outside any Try in this call, so it reaches the caller:
        ' Searching for the top folder, or the Try around the recursive call for a subfolder.
        For Each file As FileInfo In directori.GetFiles()
            Try
                If Not (ArrayListFL.Contains(file.FullName)) Then
                    ArrayListFL.Add(file.FullName)
                End If
                ' The text changes once a scan, and the window's thread changes it, as in Searching.
                If label38.Text <> "Indexing... " Then Invoke(New MethodInvoker(Sub() label38.Text = "Indexing... "))
            Catch

            End Try
        Next

        ' Every recursive call passes True, so once the caller asks for subdirectories, the whole
        ' tree below is walked.
        If includeSubdirectories Then
            For Each subdirectory As DirectoryInfo In _
            directori.EnumerateDirectories()
                ' A subfolder that throws, for example an UnauthorizedAccessException from its
                ' GetFiles, is skipped along with everything beneath it, and the loop goes on with
                ' its siblings.
                Try
                    IndexDirectoryFiles(subdirectory, True)
                Catch
                End Try
            Next
        End If
    End Sub
#End Region
#Region "Search"
    ''' <summary>
    ''' Runs on threadAnalyzer. Indexing must finish before EnumDirectories, which analyzes the
    ''' indexed files.
    ''' </summary>
    Friend Sub Searching()
        'Fill the list with all files to test if the file is a threads
        IndexDirectoryFiles(SmartDirectory, True)
        ' A label's new text makes it drop and remake the GDI+ region of its drawing buffer, which
        ' the window's thread uses as it paints the label, so that thread sets the texts and the
        ' progress bar of a scan.
        Invoke(New MethodInvoker(Sub() label38.Text = ""))
        ' No DoEvents on the threads of the scans and of the delete: under Mono it handles the
        ' window's X events on the calling thread, and throws when the window's thread repaints.
        'Go to analyze files detected and fill into list the threats detected
        EnumDirectories(SmartDirectory, True)
        ' A timer belongs to the thread that switches it on, and a change of a panel's controls lays
        ' out and measures its link labels as the window paints them, so the window's thread makes
        ' these changes and the ones below.
        Invoke(New MethodInvoker(Sub()
                                     ' BeginAnalyzer switched timer2 and timer3 off for the scan;
                                     ' they come back on here, and the stop handler does the same.
                                     timer2.Enabled = True
                                     timer3.Enabled = True
                                     panel22.Visible = False
                                     label15.Text = "00:00:00"
                                     label11.Text = ""
                                     label23.Text = ""
                                     label42.Text = ""
                                     TotalCount.Text = "0"
                                     ScannedCount.Text = "0"
                                     progressBar1.Value = 0
                                 End Sub))
        'Clear array for setup new analysis
        ArrayListFL.Clear()
        ' ArrayListFL and TemporaryFilesArray are cleared once EnumDirectories has used them.
        ' DetectedFilesArray is kept, because the count test below and the results panel depend on
        ' it.
        TemporaryFilesArray.Clear()

        ' A count of zero shows "No Detected" and hides panel11; any positive count shows panel11
        ' with "Found !".
        If DetectedFilesArray.Count = 0 Then
            Invoke(New MethodInvoker(Sub()
                                         panel11.Visible = False
                                         label51.Text = "No Detected"
                                     End Sub))
            ' The pause runs on threadAnalyzer, not on the window's thread, so the window still
            ' repaints during the 1.5 seconds before label42 is cleared.
            Thread.Sleep(1500)
            Invoke(New MethodInvoker(Sub() label42.Text = ""))
        ElseIf DetectedFilesArray.Count > 0 Then
            Invoke(New MethodInvoker(Sub()
                                         panel11.Visible = True
                                         label51.Text = "Found !"
                                     End Sub))
        End If
        ' Once this is False, linkLabel1SmarScan_Click lets a new scan start instead of showing
        ' the stop prompt.
        AnalyzeStarted = False
        Invoke(New MethodInvoker(Sub()
                                     linkLabel13.Visible = False
                                     linkLabel13CheckFiles.Visible = True
                                     button1DelThr.Visible = True
                                 End Sub))
        ' Stop and then Reset, so the next Start in BeginAnalyzer counts from zero. Because the
        ' stopwatch is no longer running, timer1_Tick stops changing label15.
        ScanStopwatch.Stop()
        ScanStopwatch.Reset()
        ' Switching the timer off takes it out of the timers that the window's thread goes
        ' through while it waits for messages, so that thread does it.
        Invoke(New MethodInvoker(Sub() timer1.Enabled = False))
        ' The stop handler also sets DriverSert to True, so both ways a scan can end leave it the
        ' same.
        DriverSert = True
        GC.Collect()
    End Sub
#End Region
#Region "Begin analyzer"
    ''' <summary>
    ''' Runs on the window's thread. If LoadDbFile is False, nothing happens: no flag is set, no
    ''' timer starts and no thread is created.
    ''' </summary>
    Friend Sub BeginAnalyzer()
        ' The previous results are removed before the new scan can add rows.
        listViewThrats.Items.Clear()
        If LoadDbFile Then
            AnalyzeStarted = True
            linkLabel13.Visible = True
            linkLabel13CheckFiles.Visible = False
            button1DelThr.Visible = False
            label51.Text = ""
            ' The stopwatch starts before timer1, so the first tick already sees IsRunning and
            ' shows the elapsed time.
            ScanStopwatch.Start()
            timer1.Enabled = True
            ' timer2 and timer3 stay off while a scan runs; Searching or the stop handler switches
            ' them back on.
            timer2.Enabled = False
            timer3.Enabled = False
            ' Lets the link and button visibility changes above paint before the worker thread
            ' starts.
            Application.DoEvents()
            threadAnalyzer = New Thread(New ThreadStart(AddressOf Searching))
            ' As a background thread, threadAnalyzer does not keep the process alive on exit.
            threadAnalyzer.IsBackground = True
            threadAnalyzer.Priority = ThreadPriority.Normal
            threadAnalyzer.Start()
            ' Runs right after Start, so it works alongside the scan instead of waiting for it.
            RestorePanelMain()
        End If
    End Sub
#End Region
#Region "StartScan"


    ''' <summary>
    ''' Shared by Smart Scan and Custom Scan; the sender decides which folder is scanned. While a
    ''' scan runs, a modal prompt is shown and nothing else changes.
    ''' </summary>
    Friend Sub linkLabel1SmarScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If AnalyzeStarted Then
            RunSplachForm.UpdateContentStp("Please Stop Analyzer !")
            RunSplachForm.ShowDialog()
        Else
            panel5.Visible = False
            panel22.Left = panel6SmartScan.Left
            panel22.Visible = True
            label42.Text = ""
            ' The detected and temporary lists from the last scan are emptied before the new scan
            ' begins.
            DetectedFilesArray.Clear()
            TemporaryFilesArray.Clear()
            ' When linkLabel1Custom_Click forwards a sender that is linkLabel1Custom, the folder
            ' picked in its dialog is scanned. Any other sender scans SmartScanDirectory.
            SmartDirectory = New System.IO.DirectoryInfo(If(sender Is linkLabel1Custom, CustomDirectory, SmartScanDirectory))
            Application.DoEvents()
            BeginAnalyzer()
        End If
    End Sub
    ''' <summary>
    ''' Custom Scan: the chosen folder is scanned as Smart Scan scans C:\.
    ''' </summary>
    Friend Sub linkLabel1Custom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' If the dialog is cancelled, no scan starts and CustomDirectory keeps its old value.
        If folderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            CustomDirectory = folderBrowserDialog1.SelectedPath
            ' The sender is passed on unchanged, so the test in linkLabel1SmarScan_Click can tell
            ' that Custom Scan was chosen.
            linkLabel1SmarScan_Click(sender, e)
        End If
    End Sub

    Friend Sub linkLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowContentPanel(panelResultt)
    End Sub
#End Region
#Region "StopScan click"
    ''' <summary>
    ''' Stops any running scan, then puts the window and the shared lists back to their state before
    ''' a scan. It also clears label10Found, DetectedFilesArray and the results list, which the end
    ''' of Searching keeps.
    ''' </summary>
    Friend Sub button1StopScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' A scan's thread that still runs is aborted, whether it is working or waiting. Any
            ' exception from these checks is ignored, so the UI reset below always runs.
            If threadAnalyzer.IsAlive Then
                threadAnalyzer.Abort()
            End If
            ' This check runs only if the threadAnalyzer check above did not throw; otherwise the
            ' Catch skips it.
            If ThreadThreats.IsAlive Then
                ThreadThreats.Abort()
            End If
        Catch

        End Try
        ' Both the stopwatch and timer1 stop here, so label15 freezes at the "00:00:00" set below.
        ScanStopwatch.Stop()
        ScanStopwatch.Reset()
        timer1.Enabled = False
        label11.Text = ""
        label15.Text = "00:00:00"
        label10Found.Text = "0"
        label23.Text = ""
        label42.Text = ""
        TotalCount.Text = "0"
        ScannedCount.Text = "0"
        progressBar1.Value = 0
        ArrayListFL.Clear()
        TemporaryFilesArray.Clear()
        DetectedFilesArray.Clear()
        label51.Text = ""
        listViewThrats.Items.Clear()
        ' panel11 is collapsed only when its height is exactly 38, and panel22 then moves up to
        ' 114. Any other height leaves both as they are.
        If panel11.Height = 38 Then
            panel11.Height = 0
            panel22.Top = 114
        End If
        panel22.Visible = False
        linkLabel13.Visible = False
        linkLabel13CheckFiles.Visible = True
        button1DelThr.Visible = True
        ' Clearing this lets the next scan link start a scan right away.
        AnalyzeStarted = False
        timer2.Enabled = True
        timer3.Enabled = True
        DriverSert = True
    End Sub
#End Region
    Friend Sub panel4_Paint(ByVal sender As System.Object, ByVal e As PaintEventArgs)

    End Sub
#Region "Timer1 - splash progress scan"
    ''' <summary>
    ''' Shows the elapsed scan time as hh:mm:ss while the stopwatch runs. For example, 3,725,000 ms
    ''' gives 1 h 2 min 5 s, shown as "01:02:05". ts.Hours only runs from 0 to 23, so 90,000,000 ms
    ''' (25 h) shows as "01:00:00".
    ''' </summary>
    Friend Sub timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ScanStopwatch.IsRunning Then
            Dim ts = TimeSpan.FromMilliseconds(ScanStopwatch.ElapsedMilliseconds)
            ' bt is passed as the argument array of String.Format, so its three slots fill {0},
            ' {1} and {2} in that order.
            ReDim Preserve bt(2)
            bt(0) = ts.Hours
            bt(1) = ts.Minutes
            bt(2) = ts.Seconds
            label15.Text = String.Format(CultureInfo.CurrentCulture, "{0:00}:{1:00}:{2:00}", bt)
        End If
    End Sub
#End Region
#Region "RealTime Detection"
    ''' <summary>
    ''' Starts the helper executable found next to the application's own executable. With
    ''' UseShellExecute and the "runas" verb, Windows asks to run it elevated. If the user refuses,
    ''' Process.Start throws, and nothing here catches it.
    ''' </summary>
    Friend Sub RealTimeProtectStart()
        Dim StartupPath As String = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
        Dim pathegETLGuard As String = StartupPath & "\egETLGuard.exe"
        Dim p As ProcessStartInfo = New ProcessStartInfo()
        p.FileName = pathegETLGuard
        p.UseShellExecute = True
        p.Verb = "runas"
        Dim ps As Process = New Process()
        ps.StartInfo = p
        ps.Start()
    End Sub
#End Region
#Region "Monitor Registry Values"
    ''' <summary>
    ''' Opens the key, waits for a change, then closes the key. With the asynchronous flag False,
    ''' RegNotifyChangeKeyValue blocks the calling thread until a change that matches dwFilters
    ''' happens in the key, or in its subtree when bWatchSubTree is True. The ByRef parameters are
    ''' only read.
    ''' </summary>
    Friend Sub RegMonitor(ByRef hKey As ROOT_KEYS, ByRef sRegKeyPath As String, _
                ByRef bWatchSubTree As Boolean, ByRef dwFilters As NOTIFY_EVENTS)
        'start to scrute the register values Windows
        Dim hKeyMonitor As Int32, hKeyMonitorClose As Int32
        RegOpenKey(hKey, sRegKeyPath, hKeyMonitor)
        RegNotifyChangeKeyValue(hKeyMonitor, bWatchSubTree, dwFilters, 0, False)
        'close the registry key
        hKeyMonitorClose = RegCloseKey(hKeyMonitor)
    End Sub
    Friend Sub RegistryWatch()
        If arrayRegistryRun.Count > 0 Then
        End If
    End Sub
    ''' <summary>
    ''' Calls RegistryWatch every 2000 ms while WatcheRegistryKey is True. Unchecking real-time
    ''' protection sets the flag to False, so the loop ends on its next check, within about two
    ''' seconds.
    ''' </summary>
    Friend Function Thread_REG(ByVal AParam As UInt32) As UInt32
        While WatcheRegistryKey = True
            PABCSystem.PABCSystem.Sleep(2000)
            RegistryWatch()
        End While
    End Function
#End Region
#Region "CheckBoxProtect"
    Friend Sub checkBoxRealTimeProtect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' When checked, the status labels turn grey and a file watcher on C:\ starts on its own
        ' thread. When unchecked, the watcher stops, its thread is aborted and the registry loop
        ' flag is cleared.
        If checkBoxRealTimeProtect.Checked Then
            labelRealTime.ForeColor = Color.DimGray
            labelRealTime.Text = "Protected"
            label17.ForeColor = Color.DimGray
            label17.Text = "OK"
            linkLabel14.Enabled = True
            ' WatchOptions and StartWTC are set before the thread starts, so WatcherFiles is
            ' already configured when it begins.
            WatchScan.WatchOptions("C:\", Me)
            WatchScan.StartWTC = True
            ' Unlike the scan and delete threads, this thread is not marked as background, so
            ' while it runs it keeps the process alive.
            threadsWatcher = New Thread(AddressOf WatchScan.WatcherFiles)
            threadsWatcher.Start()
        Else
            ' The watcher is told to stop before its thread is aborted.
            WatchScan.StopWatcher()
            threadsWatcher.Abort()
            ' Ends the Thread_REG loop at its next check.
            WatcheRegistryKey = False
            labelRealTime.ForeColor = Color.Red
            labelRealTime.Text = "Alert"
            label17.ForeColor = Color.Red
            label17.Text = "NO"
            linkLabel14.Enabled = False
        End If
    End Sub
#End Region
#Region "Register access"
    'Register access
    Friend Sub CheckRegistryAccess(ByVal TRKey As Microsoft.Win32.RegistryKey, ByVal openkey As String, ByVal authorizeAccess As Boolean)
        ' Writes one access rule for the account named "System" to the key: full control allowed
        ' when authorizeAccess is True, denied when it is False.
        Dim registryKey2 As Microsoft.Win32.RegistryKey
        ' The key opens with ChangePermissions so SetAccessControl can write to it. The subkey
        ' must exist: OpenSubKey returns Nothing for a missing key, and the calls below would then
        ' fail.
        registryKey2 = TRKey.OpenSubKey(openkey, Microsoft.Win32.RegistryKeyPermissionCheck.ReadWriteSubTree, System.Security.AccessControl.RegistryRights.ReadPermissions Or System.Security.AccessControl.RegistryRights.ChangePermissions)
        If authorizeAccess Then
            Dim rule As New System.Security.AccessControl.RegistryAccessRule("System", System.Security.AccessControl.RegistryRights.FullControl, System.Security.AccessControl.AccessControlType.Allow)
            Dim sec As New System.Security.AccessControl.RegistrySecurity
            sec.RemoveAccessRule(rule)
            sec.AddAccessRule(rule)
            ' The rule is written from a RegistrySecurity object built here that holds only this
            ' one rule.
            registryKey2.SetAccessControl(sec)

        Else
            Dim rule As New System.Security.AccessControl.RegistryAccessRule("System", System.Security.AccessControl.RegistryRights.FullControl, System.Security.AccessControl.AccessControlType.Deny)
            Dim sec As New System.Security.AccessControl.RegistrySecurity
            sec.RemoveAccessRule(rule)
            sec.AddAccessRule(rule)
            registryKey2.SetAccessControl(sec)
        End If
        ' Releases the handle opened above, after whichever branch ran.
        registryKey2.Close()
    End Sub
#End Region
#Region "unregister DLL"
    ''' <summary>
    ''' Errors starting the process are ignored; the call waits for it to finish.
    ''' </summary>
    Friend Sub UnregisterDll(ByVal fname As String, ByVal arg As String)
        Try
            Dim unregisterDll As New Process()
            unregisterDll.StartInfo.FileName = fname
            unregisterDll.StartInfo.Arguments = arg
            unregisterDll.Start()
            ' Blocks the calling thread, which is the delete thread, until the child process
            ' exits. The delete that follows in EnumDetectedFiles therefore runs after
            ' unregistration has finished.
            unregisterDll.WaitForExit()
        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region "MoveFileEx force delete"
    Friend Sub DeleteAtRestart(ByVal VRFile As String)
        ' With no new name, Windows deletes the file at the next restart instead of now. A nonzero
        ' return means the request was queued, so the flag is set and the restart prompt appears
        ' after the delete pass.
        Dim err As Integer = MoveFileEx(VRFile, Nothing, MOVEFILE_DELAY_UNTIL_REBOOT)
        If err > 0 Then
            RedemareWindows = True
        End If
    End Sub
#End Region
#Region "Delete detected file"

    ''' <summary>
    ''' Deletes the file if it exists and ignores any failure, such as a locked file or denied
    ''' access. Callers test File.Exists afterwards to learn whether the delete worked.
    ''' </summary>
    Friend Sub DeleteThrFile(ByVal VName As String)
        Dim threatsinfos As FileInfo
        If System.IO.File.Exists(VName) Then
            Try
                threatsinfos = New FileInfo(VName)
                threatsinfos.Delete()
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Tries to remove one detected file and removes its row only once the file is gone. If the
    ''' file survives, DeleteAllDetectedInList asks for it to be deleted at the next restart.
    ''' </summary>
    Friend Sub EnumDetectedFiles(ByVal VRFile As String, ByVal itemFile As ListViewItem)
        If System.IO.File.Exists(VRFile) Then
            Try
                ' Setting the attributes to Normal clears read-only, so Delete is not refused
                ' because of that attribute.
                System.IO.File.SetAttributes(VRFile, System.IO.FileAttributes.Normal)
                DeleteThrFile(VRFile)
                ' The test is case-sensitive and matches ".dll" anywhere in the path, so "x.DLL"
                ' does not match and "x.dll.bak" does.
                If VRFile.Contains(".dll") Then
                    Try
                        ' The /u and /s switches unregister silently, so no dialog waits for the
                        ' user. The quotes keep paths with spaces as one argument.
                        UnregisterDll("C:\WINDOWS\system32\regsvr32.exe", "/u /s " & """" & VRFile & """")
                        DeleteThrFile(VRFile)
                    Catch ex As Exception

                    End Try
                End If
            Catch
            End Try
        End If
        If Not System.IO.File.Exists(VRFile) Then
            ' The delete thread leaves each row's removal to the window's thread, which paints the
            ' list, and the count with it, as in DetectedThreatAdd.
            Invoke(New MethodInvoker(Sub()
                                         itemFile.Remove()
                                         ' The count comes from the list after this row is
                                         ' removed, so it shows how many rows are left.
                                         label25.Text = listViewThrats.Items.Count.ToString
                                     End Sub))
        End If
    End Sub
#End Region
#Region "Enum detected directory"
    ''' <summary>
    ''' Deletes the folder with everything in it and removes its row only if Directory.Delete did
    ''' not throw. A failed recursive delete can still have removed part of the folder's contents.
    ''' </summary>
    Friend Sub EnumDetectedDirectory(ByVal VRDirectory As String, ByVal itemDir As ListViewItem)
        'delete subfolder and sub-subfolder if exists
        Dim drinfo As DirectoryInfo = New DirectoryInfo(VRDirectory)
        If drinfo.Exists Then
            Try
                Directory.Delete(VRDirectory, True)
                Invoke(New MethodInvoker(AddressOf itemDir.Remove))
            Catch
            End Try
        End If
    End Sub
#End Region
#Region "Enum detected Register"
    ''' <summary>
    ''' Deletes either a registry value or a registry key, as the path string decides. The path must
    ''' contain a backslash: the Substring calls after the Try would otherwise get an index of -1
    ''' and throw. That exception is not caught here, so it ends DeleteAllDetectedInList's loop.
    ''' </summary>
    Friend Sub EnumDetectedRegistry(ByVal VRRegistry As String, ByVal itemReg As ListViewItem)

        Dim registryKey, registryKey1, RegistryKey2 As RegistryKey
        Dim registryKeyString As String = ""
        ' the input string must be like these examples:
        'HKEY_CURRENT_USER\Software\fotos\tinc.ini;fotos
        'HKEY_CURRENT_USER\Software\fotos\tinc.ini
        ' extract the registry key and the value
        Dim path As String = VRRegistry
        If path.Contains(";") Then
            Try
                ' Worked example: "HKEY_CURRENT_USER\Software\fotos\tinc.ini;fotos" gives
                ' keyString "HKEY_CURRENT_USER\Software\fotos\tinc.ini" and valueString "fotos".
                ' That yields header "HKEY_CURRENT_USER" and regKey "Software\fotos\tinc.ini", so
                ' the value "fotos" is deleted from that key.
                Dim splitIndex As Integer = path.IndexOf(";"c)
                Dim keyString As String = path.Substring(0, splitIndex)
                Dim valueString As String = path.Substring(splitIndex + 1)
                Dim headerSplit As Integer = keyString.IndexOf("\"c)
                Dim header As String = keyString.Substring(0, headerSplit)
                Dim regKey As String = keyString.Substring(headerSplit + 1)
                Dim rootKey As RegistryKey = GetHeader(header)
                registryKeyString = valueString
                ' The key is opened writable, because DeleteValue needs write access.
                registryKey = rootKey.OpenSubKey(regKey, True)
                registryKey.DeleteValue(registryKeyString)
                registryKey.Close()
                Invoke(New MethodInvoker(AddressOf itemReg.Remove))
            Catch ex As Exception
            End Try
        End If
        ' the input string must be like this example:
        ' HKEY_CURRENT_USER\Software\fotos
        Dim w As Integer = path.IndexOf("\"c)
        ' The whole path, including any ";value" part, reaches this code too. For
        ' "HKEY_CURRENT_USER\Software\fotos" it gives header1 "HKEY_CURRENT_USER" and regKey1
        ' "Software\fotos".
        Dim header1 As String = path.Substring(0, w)
        Dim regKey1 As String = path.Substring(w + 1)
        Dim rootKey1 As RegistryKey = GetHeader(header1)
        RegistryKey2 = rootKey1
        If regKey1.Contains("\") Then
            ' Splits at the last backslash. "Software\fotos" gives firstPart "Software" and
            ' lastPart "fotos", so the parent is opened and the child's whole tree is deleted.
            Dim x As Integer = regKey1.LastIndexOf("\"c)
            Dim firstPart As String = regKey1.Substring(0, x)
            Dim lastPart As String = regKey1.Substring(x + 1)
            ' to separate the parent key from the child key
            Try
                registryKey1 = RegistryKey2.OpenSubKey(firstPart, True)
            Catch ex As Exception
            End Try
            ' registryKey1 stays Nothing when the parent key is missing or could not be opened,
            ' and nothing is deleted then.
            If registryKey1 IsNot Nothing Then
                Try
                    registryKey1.DeleteSubKeyTree(lastPart)
                    Invoke(New MethodInvoker(AddressOf itemReg.Remove))
                Catch ex As Exception
                    Try

                    Catch
                    End Try
                End Try
                registryKey1.Close()
            End If
        End If
        ' Covers a key directly under the hive, such as "HKEY_CURRENT_USER\fotos", which is
        ' deleted straight from the root key. This branch and the one above never both run.
        If regKey1.Contains("\") = False Then
            Try
                RegistryKey2.DeleteSubKeyTree(regKey1)
                Invoke(New MethodInvoker(AddressOf itemReg.Remove))
            Catch
            End Try
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Runs on the delete thread. Each checked row is handled by the kind of threat in its first
    ''' column, with the path in its third column. The log is then rebuilt, and the user is told if
    ''' a restart is needed.
    ''' </summary>
    Friend Sub DeleteAllDetectedInList()
        'Enumerate detected files in listview and delete if exists
        ' The window's thread reads the checked rows, which it removes as their threats go.
        SmartEnum = CType(Invoke(New Func(Of ListViewItem())(Function() listViewThrats.CheckedItems.Cast(Of ListViewItem)().ToArray())), ListViewItem()).GetEnumerator
        ' Any exception ends the loop and skips the rows after it, but the log rebuild below still
        ' runs.
        Try
            While SmartEnum.MoveNext = True
                Dim itemThrat = TryCast(SmartEnum.Current, ListViewItem)
                'Delete detected files
                If itemThrat.Text = "File" Then
                    EnumDetectedFiles(itemThrat.SubItems(2).Text, itemThrat)
                    ' A file that survived every delete attempt is queued for removal at restart,
                    ' and its row stays in the list.
                    If System.IO.File.Exists(itemThrat.SubItems(2).Text) Then
                        DeleteAtRestart(itemThrat.SubItems(2).Text)
                    End If
                End If
                'Delete detected Registry
                If itemThrat.Text = "Registry" Then
                    EnumDetectedRegistry(itemThrat.SubItems(2).Text, itemThrat)
                End If
                'Delete detected Directory
                If itemThrat.Text = "Directory" Then
                    ' Rows whose first column is not "File", "Registry" or "Directory" match none
                    ' of these tests and are left alone.
                    EnumDetectedDirectory(itemThrat.SubItems(2).Text, itemThrat)
                    If Not System.IO.Directory.Exists(itemThrat.SubItems(2).Text) Then
                        Invoke(New MethodInvoker(AddressOf itemThrat.Remove))
                    End If
                End If
            End While
        Catch
        End Try
        ' The log is rebuilt from the rows still listed, on the window's thread, which owns the
        ' list and the log's panel. If the list is empty, no log is left.
        Invoke(New MethodInvoker(Sub()
        ' The old log is deleted and panel9 collapsed first, so the log is rebuilt only from the
        ' rows still listed.
        If System.IO.File.Exists(LogFile) Then
            System.IO.File.Delete(LogFile)
            panel9.Height = 0
        End If
        If listViewThrats.Items.Count > 0 Then
            For Each itemTh As ListViewItem In listViewThrats.Items
                AddDetectedLog(itemTh.SubItems(2).Text)
            Next
            If System.IO.File.Exists(LogFile) Then
                Dim lines() As String = System.IO.File.ReadAllLines(LogFile)
                ' label52 shows the number of lines in the rebuilt log, and panel9 opens to 80
                ' only if a log file exists after the rebuild.
                label52.Text = lines.Length.ToString
                panel9.Height = 80
            End If
        End If
                                 End Sub))
        ' DeleteAtRestart sets this when a restart delete was queued. Resetting it after the
        ' message keeps the next pass from showing the prompt again without cause.
        If RedemareWindows Then
            MessageBox.Show("Please restart windows to complete delete threats", "Redemarre to delete", MessageBoxButtons.OK, MessageBoxIcon.Information)
            RedemareWindows = False
        End If
    End Sub
#Region "DelThread"
    ''' <summary>
    ''' Deletion runs off the window's thread, because deleting files, removing folders and waiting
    ''' for the registration tool can all take a long time. The click returns at once, so the Invoke
    ''' calls inside the delete find the window's thread free.
    ''' </summary>
    Friend Sub button1DelThr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim threadDelete As Thread = New Thread(AddressOf DeleteAllDetectedInList)
        threadDelete.IsBackground = True
        threadDelete.Priority = ThreadPriority.Normal
        threadDelete.Start()
    End Sub
#End Region
#Region "Go To panel14 Smartscan"
    ''' <summary>
    ''' threadAnalyzer must already exist, since every test reads its state. A thread that is
    ''' unstarted, aborted or stopped switches to panel14 and runs linkLabel3_Click. A running scan
    ''' only switches the panels.
    ''' </summary>
    Friend Sub linkLabel2Smart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If threadAnalyzer.ThreadState = System.Threading.ThreadState.Unstarted Then
            panel13.Visible = False
            panel14.Visible = True
            linkLabel3_Click(sender, e)
        End If
        ' ThreadState is a flag set, and a started scan's thread is a background one, so its
        ' states are tested as flags.
        If threadAnalyzer.ThreadState.HasFlag(System.Threading.ThreadState.Aborted) Then
            panel13.Visible = False
            panel14.Visible = True
            linkLabel3_Click(sender, e)
        End If
        If threadAnalyzer.ThreadState.HasFlag(System.Threading.ThreadState.Stopped) Then
            panel13.Visible = False
            panel14.Visible = True
            linkLabel3_Click(sender, e)
        End If
        If threadAnalyzer.IsAlive Then
            panel13.Visible = False
            panel14.Visible = True
        End If
    End Sub
#End Region
#Region "Go to Home1 panel13"
    ''' <summary>
    ''' Shows the same panels as ShowContentPanel(panel13): panel13 is shown and the other seven are
    ''' hidden.
    ''' </summary>
    Friend Sub linkLabel4Home_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        panel13.Visible = True
        panel14.Visible = False
        panel5.Visible = False
        panel16.Visible = False
        panel17.Visible = False
        panel18.Visible = False
        panel19.Visible = False
        panelResultt.Visible = False
    End Sub

    ''' <summary>
    ''' Shows one content panel of the window and hides the others.
    ''' </summary>
    Friend Sub ShowContentPanel(ByVal shown As Panel)
        ' A panel that is not one of these eight hides all eight and is not shown itself.
        For Each p As Panel In New Panel() {panel13, panel14, panel5, panel16, panel17, panel18, panel19, panelResultt}
            p.Visible = p Is shown
        Next
    End Sub

    ''' <summary>
    ''' Forwards the click to linkLabel13_Click with the same sender and arguments.
    ''' </summary>
    Friend Sub linkLabel3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        linkLabel13_Click(sender, e)
    End Sub

    Friend Sub linkLabel5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowContentPanel(panel16)
    End Sub

    Friend Sub linkLabel6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowContentPanel(panel17)
    End Sub

    Friend Sub linkLabel7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowContentPanel(panel18)
    End Sub

    Friend Sub linkLabel8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowContentPanel(panel19)
    End Sub

    Friend Sub linkLabel9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowContentPanel(panel5)
    End Sub
#End Region
#Region "Process Start and Process Guard"
    ''' <summary>
    ''' Every path that checks the box ends the same way: label18 shows "OK", GuardProtectProcess
    ''' becomes True and timer2 starts. The only difference is that, when LoadFirst is True and the
    ''' user confirms, the process list window opens modally first.
    ''' </summary>
    Friend Sub checkBox2GuardProcess_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If checkBox2GuardProcess.Checked Then
            Application.DoEvents()
            If LoadFirst Then
                FormDRVMessage1.UpdateText("Verifier process before Blocker ?")
                If FormDRVMessage1.ShowDialog() = DialogResult.OK Then
                    frmProcessAddAB.ShowDialog()
                    label18.Text = "OK"
                    label18.ForeColor = Color.DimGray
                    GuardProtectProcess = True
                    timer2.Enabled = True
                Else
                    label18.Text = "OK"
                    label18.ForeColor = Color.DimGray
                    GuardProtectProcess = True
                    timer2.Enabled = True
                End If
            Else
                label18.Text = "OK"
                label18.ForeColor = Color.DimGray
                GuardProtectProcess = True
                timer2.Enabled = True
            End If
        ElseIf checkBox2GuardProcess.Checked = False Then
            label18.Text = "No"
            label18.ForeColor = Color.Red
            GuardProtectProcess = False
            ' The end of a scan and the stop handler both switch timer2 back on whatever this box
            ' shows.
            timer2.Enabled = False
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Cancelling the close keeps the form and its threads alive; the window is only hidden.
    ''' </summary>
    Friend Sub FormEG_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        e.Cancel = True
        Me.Hide()
    End Sub

    Friend Sub button1exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Hide()
    End Sub
#Region "IsAuthorized and IsBlocked"
    ''' <summary>
    ''' Compares namel with the first column of each authorized row, exactly and case-sensitively.
    ''' The loop always checks every row, and the result is also stored in the shared field found.
    ''' </summary>
    Friend Function IsAuthorized(ByVal namel As String) As Boolean
        found = False
        For Each ItemL As ListViewItem In listView1Authorizated.Items
            If ItemL.Text = namel Then
                found = True
            End If
        Next
        Return found
    End Function

    ''' <summary>
    ''' IsAuthorized for the blocked rows: True when the first column of any blocked row equals namel.
    ''' </summary>
    Friend Function IsBlocked(ByVal namel As String) As Boolean
        found = listView1Blocked.Items.Cast(Of ListViewItem).Any(Function(ItemL) ItemL.Text = namel)
        Return found
    End Function
#End Region
#Region "INIT FRM GUARD AB"
    ''' <summary>
    ''' Builds the guard window's controls in code and attaches their handlers. AddHandler adds a
    ''' new handler on each call, so calling this more than once would run the Click, Load and Paint
    ''' handlers more than once.
    ''' </summary>
    Friend Sub INITGuard()
        Label1Guard.Font = New System.Drawing.Font("Arial", 14, FontStyle.Bold)
        Label1Guard.ForeColor = Color.White
        Label1Guard.Text = "Selrator S7 Process Authorization"
        Label1Guard.TextAlign = ContentAlignment.MiddleLeft
        Label1Guard.Top = 5
        Label1Guard.Height = 25
        Label1Guard.Left = 5
        Label1Guard.AutoSize = True
        Label1Guard.BackColor = Color.Transparent
        Panel1Guard.Controls.Add(Label1Guard)
        Panel1Guard.Dock = DockStyle.Top
        Panel1Guard.Height = 40
        AddHandler Panel1Guard.Paint, AddressOf Panel1Guard_Paint
        Label2Guard.Text = ""
        Label2Guard.Font = New System.Drawing.Font("Arial", 9, FontStyle.Regular)
        Label2Guard.ForeColor = Color.DarkSlateGray
        Label2Guard.Top = 15
        Label2Guard.Width = 200
        Label2Guard.Left = 5
        Label2GuardA.Text = ""
        Label2GuardA.ForeColor = Color.DimGray
        Label2GuardA.Top = 40
        Label2GuardA.Width = 300
        Label2GuardA.Left = 5
        Label3Guard.Text = ""
        Label3Guard.Width = 455
        Label3Guard.Height = 40
        Label3Guard.Left = 5
        Label3Guard.Top = 65
        RadioButton1Guard.Text = "Authorizer"
        RadioButton1Guard.Checked = True
        RadioButton1Guard.Left = 320
        RadioButton1Guard.AutoSize = True
        RadioButton1Guard.Top = 15
        RadioButton1Guard.AutoSize = True
        RadioButton2Guard.Text = "Block"
        RadioButton2Guard.AutoSize = True
        RadioButton2Guard.Left = 400
        RadioButton2Guard.Top = 15
        RadioButton2Guard.AutoSize = True
        Button1Guard.Text = "OK"
        Button1Guard.TextAlign = ContentAlignment.MiddleCenter
        Button1Guard.Top = 110
        Button1Guard.Left = 200
        Button1Guard.Height = 30
        Button1Guard.Width = 100
        Button1Guard.FlatStyle = FlatStyle.Flat
        Button1Guard.BackColor = SystemColors.ControlDarkDark
        Button1Guard.ForeColor = Color.White
        Button1Guard.TabStop = True
        ' A click on OK in the guard window is handled by ButtonForce.
        AddHandler Button1Guard.Click, AddressOf Me.ButtonForce
        GroupBox1Guard.Controls.Add(Label2Guard)
        GroupBox1Guard.Controls.Add(Label2GuardA)
        GroupBox1Guard.Controls.Add(Label3Guard)
        GroupBox1Guard.Controls.Add(RadioButton1Guard)
        GroupBox1Guard.Controls.Add(RadioButton2Guard)
        GroupBox1Guard.Controls.Add(Button1Guard)
        GroupBox1Guard.Left = 15
        GroupBox1Guard.Top = 45
        GroupBox1Guard.Width = 470
        GroupBox1Guard.Height = 160

        Label4Guard.Text = ""
        Label4Guard.TextAlign = ContentAlignment.MiddleCenter
        Label4Guard.Font = New Font("Palatino Linotype", 12, FontStyle.Bold)
        Label4Guard.BackColor = Color.AntiqueWhite
        Label4Guard.ForeColor = Color.Indigo
        Label4Guard.Width = 70
        Label4Guard.Left = 190
        Label4Guard.Top = 20

        TextBox1Guard.Font = New Font("Palatino Linotype", 10, FontStyle.Bold)
        TextBox1Guard.BorderStyle = BorderStyle.FixedSingle
        TextBox1Guard.Width = 70
        TextBox1Guard.Top = 20
        TextBox1Guard.Left = 265
        GroupBox2Guard.Text = "Enter Confirmation"
        GroupBox2Guard.Left = 17
        GroupBox2Guard.Top = 130
        GroupBox2Guard.Width = 470
        GroupBox2Guard.Height = 65
        frmGuard.Controls.Add(Panel1Guard)
        frmGuard.Controls.Add(GroupBox1Guard)
        frmGuard.Width = 500
        frmGuard.Height = 220
        frmGuard.BackColor = Color.White
        frmGuard.TopMost = True
        ' With StartPosition set to Manual, the window opens at its Location value and is not
        ' centered. Without a border or taskbar entry, and set to TopMost, it stays above other
        ' windows.
        frmGuard.StartPosition = FormStartPosition.Manual
        frmGuard.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        frmGuard.FormBorderStyle = FormBorderStyle.None
        frmGuard.ShowInTaskbar = False
        AddHandler frmGuard.Load, AddressOf Me.frmGuardLoad
    End Sub
#End Region

#Region "List processes guard allows"

    ''' <summary>
    ''' Builds the process list window in code: a checked list of five columns, a choice between
    ''' Authorizer and Block, and Add and Exit buttons. A second call would add the five columns
    ''' again and attach the handlers again.
    ''' </summary>
    Friend Sub INITShowProcessGuard()
        'List
        Dim col0PName As New ColumnHeader()
        col0PName.Text = "Process Name"
        col0PName.Width = 159

        Dim col1PId As New ColumnHeader()
        col1PId.Text = "ID"
        col1PId.Width = 59

        Dim col2Ppath As New ColumnHeader()
        col2Ppath.Text = "File"
        col2Ppath.Width = 240

        Dim col3PTitle As New ColumnHeader()
        col3PTitle.Text = "Info"
        col3PTitle.Width = 150

        Dim col4PType As New ColumnHeader()
        col4PType.Text = "Type"
        col4PType.Width = 80


        ' The column widths add up to 159 + 59 + 240 + 150 + 80 = 688, which fits in the list's
        ' width of 778.
        ListviewGuardProcess.Columns.AddRange(New ColumnHeader() {col0PName, col1PId, col2Ppath, col3PTitle, col4PType})
        ListviewGuardProcess.Width = 778
        ListviewGuardProcess.Height = 350
        ListviewGuardProcess.Top = 20
        ListviewGuardProcess.Left = 10
        ListviewGuardProcess.View = View.Details
        ListviewGuardProcess.GridLines = True
        ListviewGuardProcess.FullRowSelect = True
        ListviewGuardProcess.CheckBoxes = True
        ListviewGuardProcess.SmallImageList = imageList3
        Button1GuardAddAB.Text = "Add"
        ' Places the buttons 5 pixels below the list: 350 + 20 + 5 = 375. That is inside the
        ' window's height of 446.
        Button1GuardAddAB.Top = ListviewGuardProcess.Height + ListviewGuardProcess.Top + 5
        Button1GuardAddAB.Left = 650
        AddHandler Button1GuardAddAB.Click, AddressOf Me.Button1GuardAddABClick
        Button1GuardABExit.Text = "Exit"
        Button1GuardABExit.BackColor = Color.Crimson
        Button1GuardABExit.Left = 560
        Button1GuardABExit.Top = Button1GuardAddAB.Top
        AddHandler Button1GuardABExit.Click, AddressOf Me.Button1GuardABExitClick

        RadioButton1aGuard.Top = Button1GuardAddAB.Top
        RadioButton1aGuard.Text = "Authorizer"
        RadioButton1aGuard.Left = 10
        RadioButton2aGuard.Top = RadioButton1aGuard.Top
        RadioButton2aGuard.Text = "Block"
        ' Uses the first radio button's width as it is at this moment to place the second one just
        ' to its right.
        RadioButton2aGuard.Left = RadioButton1aGuard.Width + 10
        frmProcessAddAB.Controls.Add(ListviewGuardProcess)
        frmProcessAddAB.Controls.Add(RadioButton1aGuard)
        frmProcessAddAB.Controls.Add(RadioButton2aGuard)
        frmProcessAddAB.Controls.Add(Button1GuardAddAB)
        frmProcessAddAB.Controls.Add(Button1GuardABExit)
        frmProcessAddAB.Width = 795
        frmProcessAddAB.Height = 446
        frmProcessAddAB.BackColor = Color.WhiteSmoke
        frmProcessAddAB.TopMost = True
        frmProcessAddAB.StartPosition = FormStartPosition.CenterScreen
        frmProcessAddAB.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        frmProcessAddAB.FormBorderStyle = FormBorderStyle.None
        frmProcessAddAB.ShowInTaskbar = False
        ' The window's list content is handled by frmGuardProcessLoad when the window loads.
        AddHandler frmProcessAddAB.Load, AddressOf Me.frmGuardProcessLoad

    End Sub

#End Region

End Class
End Namespace
