Imports System.Threading
Imports DriverMessage
Imports egThreatResult
Imports LoadLog
Imports Microsoft.Win32

''' <summary>The scans, their results, the delete and the detection log.</summary>
<Collection("Program")>
Public Class ScanTests

    Private Shared Sub WaitForScan()
        ' A scan is done only when AnalyzeStarted is False and threadAnalyzer has ended. The wait
        ' allows 120 seconds rather than the default 30.
        WaitUntil(Function() Not AnalyzeStarted AndAlso Not threadAnalyzer.IsAlive, 120)
    End Sub

    Private Shared Function Rows() As String()
        ' Each row becomes "kind|name|path" from its first three columns, read on the UI thread,
        ' e.g. "File|(Signature)|" followed by the file's path.
        Return Ui(Function() Window.listViewThrats.Items.Cast(Of ListViewItem)().Select(Function(r) r.Text & "|" & r.SubItems(1).Text & "|" & r.SubItems(2).Text).ToArray())
    End Function

    <Fact>
    Public Sub CustomScanFindsTheEicarFileListsLogsAndDeletesIt()
        ' Read-only and, by its name, hidden.
        Dim eicarFile As String = ReadOnlyFile("custom", ".eicar.com", Eicar)
        ReadOnlyFile("custom", "clean.com", "a clean program")
        ReadOnlyFile("custom/sub", "clean.exe", "another clean program")
        Dim folder As String = Path.GetDirectoryName(eicarFile)
        ' The path is set before the dialog opens, so the OK given by the waiter returns this
        ' folder. The waiter must already run, because the click's Invoke waits while the modal
        ' dialog is up.
        Ui(Sub() Window.folderBrowserDialog1.SelectedPath = folder)
        AnswerSystemDialog(DialogResult.OK)
        ' The count is taken before the scan so it can be compared afterwards.
        Dim queues As Integer = MessageQueues()
        Raise(Window.linkLabel1Custom, "Click")
        WaitForScan()
        ' The scan's thread read none of X's events.
        Assert.Equal(queues, MessageQueues())
        Assert.Equal(folder, CustomDirectory)
        Assert.Equal("Found !", Window.label51.Text)
        Assert.Equal(38, Window.panel11.Height)
        ' The two clean read-only files are not detected; only the EICAR file is.
        Assert.Equal({eicarFile}, DetectedFilesArray.Cast(Of String)().ToArray())
        Assert.Contains(eicarFile, File.ReadAllLines(LogFile))
        ' View Threat lists it, Check All Files ticks it and Delete removes it.
        Raise(Window.selraTorS7AntivirusToolStripMenuItem, "Click")
        Raise(Window.linkLabel1, "Click")
        Assert.True(Ui(Function() Window.panelResultt.Visible))
        Assert.Equal({"File|(Signature)|" & eicarFile}, Rows())
        Raise(Window.linkLabel13CheckFiles, "Click")
        Raise(Window.button1DelThr, "Click")
        ' Delete works off the UI call, so the test waits for the list to empty and for label25 to
        ' show "0".
        WaitUntil(Function() Rows().Length = 0 AndAlso Window.label25.Text = "0")
        Assert.False(File.Exists(eicarFile))
        ' With no threat left, no log lists it.
        WaitUntil(Function() Not File.Exists(LogFile))
    End Sub

    <Fact>
    Public Sub SmartScanOfCleanFilesDetectsNothing()
        Dim root As String = Path.GetDirectoryName(ReadOnlyFile("smart", "clean.dll", "clean"))
        ' The smart scan root is pointed at the scratch folder and then put back for later tests.
        Dim drive As String = SmartScanDirectory
        SmartScanDirectory = root
        Raise(Window.linkLabel1SmarScan, "Click")
        WaitForScan()
        SmartScanDirectory = drive
        Assert.Equal("No Detected", Window.label51.Text)
        Assert.Equal(0, DetectedFilesArray.Count)
        Assert.Equal("0", Window.label10Found.Text)
        ' Once the scan is done, Scan PC from Home opens the scan page again.
        Raise(Window.linkLabel4Home, "Click")
        Raise(Window.linkLabel2Smart, "Click")
        Assert.True(Ui(Function() Window.panel14.Visible AndAlso Not Window.panel13.Visible))
    End Sub

    <Fact>
    Public Sub NewDrivePromptIgnoresADeclinedDriveUntilCleared()
        Dim drive As String = Window.FindDriver()
        ' The fixture ignores every drive at start, so the list is cleared for the prompt to
        ' appear. Its Cancel answer is waiting before the watch thread starts.
        IgnoredDriver.Clear()
        AnswerWith(Of FormDRVMessage)(DialogResult.Cancel)
        ' While DriverSert is True, CallbackDriver keeps watching. Setting it to False and then
        ' joining the thread ends the watch.
        DriverSert = True
        threadDriver = New Thread(AddressOf Window.CallbackDriver)
        threadDriver.Start()
        ' The decline adds the drive, then sets DriverSert back to True to go on watching, so the
        ' watch is stopped only after that.
        WaitUntil(Function() IgnoredDriver.Contains(drive) AndAlso DriverSert)
        DriverSert = False
        threadDriver.Join()
        Assert.Equal("Ignored 1", Window.label35.Text)
        Assert.Equal("Scan This Driver " & drive & " ?", FormDRVMessage1.label1.Text)
        ' linkLabel20 clears the ignored list.
        Raise(Window.linkLabel20, "Click")
        Assert.Equal("Ignored 0", Window.label35.Text)
        ' The drive is ignored again so that later tests get no prompt.
        IgnoredDriver.Add(drive)
    End Sub

    <Fact>
    Public Sub AcceptedDriveIsScannedAndStopEndsTheScan()
        Dim drive As String = Window.FindDriver()
        IgnoredDriver.Clear()
        AnswerWith(Of FormDRVMessage)(DialogResult.OK)
        DriverSert = True
        threadDriver = New Thread(AddressOf Window.CallbackDriver)
        threadDriver.Start()
        ' The Join runs with DriverSert still True, so the thread must end by itself once the
        ' accepted drive's scan has started.
        threadDriver.Join()
        Assert.Equal(drive, SmartDirectory.Name)
        Assert.True(AnalyzeStarted)
        Assert.True(Ui(Function() Window.Visible))
        ' Within 5 seconds the elapsed-time label must move off zero, which shows the scan is
        ' running.
        WaitUntil(Function() Window.label15.Text <> "00:00:00", 5)
        Raise(Window.button1StopScan, "Click")
        Assert.True(threadAnalyzer.Join(30000))
        Assert.False(AnalyzeStarted)
        ' Stopping resets the three counters to "0" and empties ArrayListFL.
        Assert.Equal({"0", "0", "0"}, {Window.TotalCount.Text, Window.ScannedCount.Text, Window.label10Found.Text})
        Assert.Equal(0, ArrayListFL.Count)
        DriverSert = False
        Raise(Window.button1exit, "Click")
    End Sub

    <Fact>
    Public Sub HeuristicsFindsAThreatsPartsAndDeleteRemovesThem()
        Dim threatFile As String = NewFile("heuristic", "dropper.exe", "x")
        Dim threatDir As String = Path.GetDirectoryName(NewFile("heuristic/folder", "payload.dll", "y"))
        Registry.CurrentUser.CreateSubKey("Software\SecurityTestThreat").Close()
        ' A path long enough that the tray's text cuts it.
        Dim program As String = Path.Combine(Path.GetDirectoryName(NewFile("heuristic/a program folder with quite a long name", "readme", "")), "thrproc")
        ' /bin/sleep is copied under the name thrproc, so the running process matches the threat's
        ' THRProcess entry. The argument 60 keeps it alive through the scan.
        File.Copy("/bin/sleep", program, True)
        Dim running As Process = StartProcess(program, "60")
        ' Process.Start returns before the new process runs the program, and until then it is not
        ' found under the program's name.
        WaitUntil(Function() Process.GetProcessesByName("thrproc").Length > 0)
        Dim threat As New egThreatUP With {.THRObjectName = "Test.Threat", .THRDirectory = {threatDir}, .THRFiles = {threatFile},
                                           .THRRegistry = {"HKEY_CURRENT_USER\Software\SecurityTestThreat"}, .THRProcess = {"thrproc"}}
        ' The threat is in THRLIST only for this scan and is removed once ThreadThreats has ended.
        THRLIST.Add(threat)
        ' Zeroing the height lets the later assert show that the scan set it to 38.
        Ui(Sub() Window.panel11.Height = 0)
        Dim queues As Integer = MessageQueues()
        Raise(Window.linkLabel4FastScan, "Click")
        ThreadThreats.Join()
        THRLIST.Remove(threat)
        Assert.Equal(38, Window.panel11.Height)
        ' Without the scan the process would sleep for 60 seconds, so an exit within 5 shows the
        ' scan ended it.
        Assert.True(running.WaitForExit(5000))
        Dim found As String() = Rows()
        Assert.Contains("Directory|Test.Threat|" & threatDir, found)
        Assert.Contains("File|Test.Threat|" & Path.Combine(threatDir, "payload.dll"), found)
        Assert.Contains("File|Test.Threat|" & threatFile, found)
        Assert.Contains("Registry|Test.Threat|HKEY_CURRENT_USER\Software\SecurityTestThreat", found)
        ' THRLISTTMP holds one entry per listed row.
        Assert.Equal(found.Length, THRLISTTMP.Count)
        Ui(Sub()
               ' Every row is ticked on the UI thread, so Delete removes every part of the threat.
               For Each row As ListViewItem In Window.listViewThrats.Items
                   row.Checked = True
               Next
           End Sub)
        Raise(Window.button1DelThr, "Click")
        WaitUntil(Function() Rows().Length = 0)
        ' Neither the scan's thread nor the delete's read X's events.
        Assert.Equal(queues, MessageQueues())
        Assert.False(File.Exists(threatFile))
        Assert.False(Directory.Exists(threatDir))
        Assert.Null(Registry.CurrentUser.OpenSubKey("Software\SecurityTestThreat"))
    End Sub

    <Fact>
    Public Sub ScanToDayMatchesWarnedFilesWithProgramsOfTheRegistry()
        Dim warned As String = NewFile("today", "setup.exe", "z")
        Dim policy As String = "SOFTWARE\Microsoft\Internet Explorer\Low Rights\ElevationPolicy\{5EC7E4E1-0000-4000-8000-000000000001}"
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(policy)
            key.SetValue("AppPath", Path.GetDirectoryName(warned))
            key.SetValue("AppName", "setup.exe")
        End Using
        ' The list and THRLISTTMP are cleared so that only this scan's rows remain.
        Ui(Sub() Window.listViewThrats.Items.Clear())
        THRLISTTMP.Clear()
        ' The warned file is listed here and paired with the registry key's AppPath and AppName,
        ' which point at its folder and name.
        str_Log_ListTMP.Add(warned)
        Raise(Window.linkLabel18, "Click")
        ThreadThreats.Join()
        str_Log_ListTMP.Remove(warned)
        Registry.LocalMachine.DeleteSubKeyTree(policy)
        ' The comparison ignores case, as registry paths may come back in a different case.
        Assert.Equal({"File|(Today Created)|" & warned, "Registry|(Today Created)|HKEY_LOCAL_MACHINE\" & policy}, Rows(), StringComparer.OrdinalIgnoreCase)
        ' label51 shows the number of rows found, here 2.
        Assert.Equal("2", Window.label51.Text)
    End Sub

    <Fact>
    Public Sub DetectionLogDeletesTheCheckedFilesAndRewritesTheLog()
        Dim logged As String = NewFile("log", "logged.com", "x")
        Dim kept As String = NewFile("log", "kept.com", "y")
        Window.AddDetectedLog(logged)
        Window.AddDetectedLog(kept)
        Answer(Function(f) TypeOf f Is Form1Log,
               Sub(f)
                   ' The log window fills its list on LogThread, so the waiter waits for that
                   ' thread before ticking a row.
                   LoadLog.LoadLog.LogThread.Join()
                   OnForm(f, Sub()
                                 Dim logWindow As Form1Log = CType(f, Form1Log)
                                 logWindow.listView1.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = logged).Checked = True
                                 logWindow.button1Delete.PerformClick()
                                 logWindow.Close()
                             End Sub)
               End Sub)
        ' The log window is modal, so this click returns only after the waiter has closed it.
        Raise(Window.linkLabel2, "Click")
        ' Rows that are ready only once the window is closed end its thread quietly.
        LogForm1.LoadLogLines()
        Assert.False(File.Exists(logged))
        Assert.True(File.Exists(kept))
        Dim lines As String() = File.ReadAllLines(LogFile)
        Assert.DoesNotContain(logged, lines)
        Assert.Contains(kept, lines)
        ' label52 shows the line count of the rewritten log.
        Assert.Equal(lines.Length.ToString(), Window.label52.Text)
        Assert.True(Window.label52.Height >= Window.label52.Font.Height + 6, "a lower label draws no text")
    End Sub
End Class
