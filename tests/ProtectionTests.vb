Imports System.Threading

''' <summary>Real-time protection, its engine and the actions on a detected file.</summary>
<Collection("Program")>
Public Class ProtectionTests

    <Fact>
    Public Sub ProtectionOnAndOffWithMonitoringWindow()
        Ui(Sub() Window.checkBoxRealTimeProtect.Checked = True)
        Assert.Equal({"Protected", "OK"}, {Window.labelRealTime.Text, Window.label17.Text})
        Assert.True(Window.linkLabel14.Enabled)
        ' The watch of C:\ ends at once where there is no C:\, and the program goes on.
        Assert.True(threadsWatcher.Join(5000))
        Raise(Window.linkLabel14, "Click")
        Assert.True(frmProcessMonitoring.Visible)
        Ui(Sub() ListboxMonitor.Items.Add("entry"))
        Raise(LinkMonitoringClear, "Click")
        Assert.Equal(0, ListboxMonitor.Items.Count)
        Ui(Sub() Button1monitoringExit.PerformClick())
        Assert.False(frmProcessMonitoring.Visible)
        Ui(Sub() Window.checkBoxRealTimeProtect.Checked = False)
        Assert.Equal({"Alert", "NO"}, {Window.labelRealTime.Text, Window.label17.Text})
        Assert.False(Window.linkLabel14.Enabled)
    End Sub

    ''' <summary>
    ''' Watches a new folder through the engine with one Detected action ticked and drops the EICAR
    ''' file into it.
    ''' </summary>
    Private Shared Function DropIntoWatchedFolder(action As CheckBox, folder As String) As String
        Ui(Sub() action.Checked = True)
        Dim watched As String = Path.Combine(Scratch, folder)
        Directory.CreateDirectory(watched)
        WatchScan.WatchOptions(watched, Window)
        WatchScan.StartWTC = True
        Dim watcher As New Thread(AddressOf WatchScan.WatcherFiles)
        watcher.Start()
        ' Under Mono EnableRaisingEvents reads True before the watch is set up; the thread sleeps
        ' in its loop only once the watch is.
        WaitUntil(Function() (watcher.ThreadState And ThreadState.WaitSleepJoin) <> 0)
        Dim dropped As String = Path.Combine(watched, "eicar.com")
        File.WriteAllText(dropped, Eicar)
        Return dropped
    End Function

    Private Shared Function MonitorEntries() As String()
        Return Ui(Function() ListboxMonitor.Items.Cast(Of String)().ToArray())
    End Function

    <Fact>
    Public Sub QuarantineMovesTheDetectedFile()
        Dim dropped As String = DropIntoWatchedFolder(Window.checkBox1, "watch-quarantine")
        Dim quarantined As String = "C:\PABCWork.NET\Antivirus EG\Quarantine\eicar0"
        ' The engine lists the file after it has moved it.
        WaitUntil(Function() MonitorEntries().Any(Function(m) m.StartsWith("Quarantine") AndAlso m.EndsWith(dropped)))
        WatchScan.StopWatcher()
        Assert.False(File.Exists(dropped))
        Assert.Equal(Eicar, File.ReadAllText(quarantined))
        Directory.Delete("C:\PABCWork.NET", True)
        Ui(Sub() Window.checkBox3.Checked = True)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheDetectedFile()
        Dim dropped As String = DropIntoWatchedFolder(Window.checkBox3, "watch-delete")
        WaitUntil(Function() MonitorEntries().Any(Function(m) m.StartsWith("Deleted") AndAlso m.EndsWith(dropped)))
        WatchScan.StopWatcher()
        Assert.False(File.Exists(dropped))
    End Sub

    <Fact>
    Public Sub WarningListsTheFileAndItsDeleteRemovesIt()
        Dim dropped As String = DropIntoWatchedFolder(Window.checkBox2, "watch-warning")
        WaitUntil(Function() Ui(Function() frmProcessWARNING.Visible AndAlso ListviewGuWarning.Items.Count > 0))
        WatchScan.StopWatcher()
        Assert.Equal(dropped, Wilcard1.WarningFile)
        Assert.Equal({dropped, "44d88612fea8a8f36de82e1278abb02f"}, Ui(Function() ListviewGuWarning.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(i) i.Text).ToArray()))
        Assert.Contains(dropped, str_Log_ListTMP.Cast(Of String)())
        Assert.True(File.Exists(dropped))
        Ui(Sub() Button1WarningDel.PerformClick())
        Assert.False(File.Exists(dropped))
        Assert.Equal(0, Ui(Function() ListviewGuWarning.Items.Count))
        Ui(Sub() frmProcessWARNING.Close())
        Assert.False(Ui(Function() frmProcessWARNING.Visible))
        Ui(Sub() Window.checkBox3.Checked = True)
    End Sub
End Class
