Imports egFileBlck
Imports egServiceManager
Imports Microsoft.Win32
Imports RalviVan

''' <summary>The tools, from Tools and from the tray, and the options.</summary>
<Collection("Program")>
Public Class ToolTests

    ''' <summary>Closes the next window of that kind and tells whether it was shown.</summary>
    Private Shared Function CloseWhenShown(Of TForm As Form)() As Func(Of Boolean)
        ' The flag is captured by both lambdas: the Answer handler sets it when a matching window
        ' appears, and the returned function reads it later, so callers must raise the opening
        ' click between the two.
        Dim shown As Boolean = False
        Answer(Function(f) TypeOf f Is TForm, Sub(f)
                                                  shown = True
                                                  OnForm(f, AddressOf f.Close)
                                              End Sub)
        Return Function() shown
    End Function

    <Fact>
    Public Sub ServiceManagerListsTheServicesAndSavesTheirLog()
        ' The log folder is removed first, so its existence at the end can only come from the save
        ' link.
        Dim logDir As String = Path.Combine(ProgramDir, "ETLS7 LOG")
        If Directory.Exists(logDir) Then Directory.Delete(logDir, True)
        ' Stays -1 if the manager never opened, and the line-count check at the end is then
        ' skipped like an empty list.
        Dim listed As Integer = -1
        ' The list is changed, and so laid out, only on the window's thread.
        Dim offThread As Boolean = False
        ' OrElse keeps the flag latched: a single layout from another thread fails the test even
        ' if later ones run on the window's thread.
        Dim layout As LayoutEventHandler = Sub(s, e) offThread = offThread OrElse ETLServiceCNR.listView1.InvokeRequired
        ' Attached before the click and detached right after it, so later tests' layouts are not
        ' counted.
        AddHandler ETLServiceCNR.listView1.Layout, layout
        Answer(Function(f) TypeOf f Is Form1ServiceMNG,
               Sub(f)
                   ' Waits for the service thread so the count is read from a fully filled list;
                   ' the OK answer is readied before the save link is clicked.
                   egServiceManager.egServiceManager.threadService.Join()
                   AnswerSystemDialog(DialogResult.OK)
                   OnForm(f, Sub()
                                 Dim manager As Form1ServiceMNG = CType(f, Form1ServiceMNG)
                                 listed = manager.listView1.Items.Count
                                 manager.linkLabel1SaveServiceLog_Click(manager.linkLabel1SaveServiceLog, EventArgs.Empty)
                                 manager.Close()
                             End Sub)
               End Sub)
        Raise(Window.button2RunService, "Click")
        RemoveHandler ETLServiceCNR.listView1.Layout, layout
        Assert.False(offThread)
        Assert.True(Directory.Exists(logDir))
        ' One log line is expected per listed service.
        If listed > 0 Then Assert.Equal(listed, File.ReadAllLines(Path.Combine(logDir, "S7Service.log")).Length)
    End Sub

    <Fact>
    Public Sub ProcessToolEndsACheckedProgramAndOpensFromTheTray()
        ' A renamed copy of sleep gets its own row text, "victim", distinct from the other sleep
        ' processes.
        Dim file As String = Path.Combine(Scratch, "victim")
        IO.File.Copy("/bin/sleep", file, True)
        Dim victim As Process = StartProcess(file, "60")
        ' More processes than the list shows, so that it scrolls.
        Dim others As Process() = Enumerable.Range(1, 30).Select(Function(n) StartProcess("/bin/sleep", "60")).ToArray()
        Dim listedId As String = ""
        Dim barOnWindowThread As Boolean = False
        Answer(Function(f) TypeOf f Is egProcessContr.Form1,
               Sub(f)
                   ' Joined so the list is complete before the victim's row is searched for.
                   egProcessContr.egProcessContr.ThreadProcess.Join()
                   OnForm(f, Sub()
                                 Dim tool As egProcessContr.Form1 = CType(f, egProcessContr.Form1)
                                 Dim row As ListViewItem = tool.listView1.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "victim")
                                 ' The second column holds the process id, compared with the real
                                 ' one after the tool closes.
                                 listedId = row.SubItems(1).Text
                                 ' True only if the list scrolls and its bar was created on the
                                 ' window's thread.
                                 barOnWindowThread = ScrollBarOf(tool.listView1).Visible AndAlso Not ScrollBarOf(tool.listView1).InvokeRequired
                                 row.Checked = True
                                 tool.button1EndProcess.PerformClick()
                                 tool.Close()
                             End Sub)
               End Sub)
        Raise(Window.button1RunProcess, "Click")
        ' The helper processes are killed before any assertion, so a failure does not leave them
        ' running.
        Array.ForEach(others, Sub(p) p.Kill())
        Assert.Equal(victim.Id.ToString(), listedId)
        Assert.True(barOnWindowThread)
        Assert.True(victim.WaitForExit(5000))
        ' The ended program's path must be recorded in FileDebugged.
        Assert.Contains(file, egProcessContr.egProcessContr.FileDebugged.Cast(Of String)())
        ' The closer is registered before the tray click; shown() is checked after it.
        Dim shown As Func(Of Boolean) = CloseWhenShown(Of egProcessContr.Form1)()
        Raise(Window.KillProcToolStripMenuItem, "Click")
        Assert.True(shown())
        ' Rows that are ready only once the tool is closed end its thread quietly.
        Form1Proc.RefreshProcess()
    End Sub

    <Fact>
    Public Sub CleanerDeletesTheTickedCategoriesAndEmptiesTheTrash()
        ' Enough files that the cleaner's list scrolls.
        Dim temporary As New List(Of String)
        ' n Mod 6 spreads the 30 files over session0 to session5, and the final check expects
        ' those folders gone too.
        For n As Integer = 1 To 30
            temporary.Add(NewFile("xdg/Temp/session" & n Mod 6, "cache" & n & ".tmp", "x"))
            ' Read-only, so the cleaner must delete files whose attribute would otherwise refuse
            ' it.
            IO.File.SetAttributes(temporary.Last(), FileAttributes.ReadOnly)
        Next
        Dim trashed As String = NewFile("xdg/Trash/files", "old.txt", "y")
        Dim clean As Threading.Thread = Nothing
        Answer(Function(f) TypeOf f Is FormCleaner,
               Sub(f)
                   Dim cleaner As FormCleaner = CType(f, FormCleaner)
                   OnForm(f, Sub()
                                 cleaner.checkBoxTemporary.Checked = True
                                 cleaner.checkBox2Recycl.Checked = True
                                 cleaner.button1CL.PerformClick()
                                 ' The thread of the first click is kept; the later Assert.Same
                                 ' shows the second click replaced it with no new one.
                                 clean = RalviVan.RalviVan.thread1
                                 ' A second click while the clean runs starts no second clean.
                                 cleaner.button1CL.PerformClick()
                             End Sub)
                   ' Joined in the answer handler, off the window's thread, so the window keeps
                   ' handling messages while the clean runs.
                   RalviVan.RalviVan.thread1.Join()
                   OnForm(f, AddressOf f.Close)
               End Sub)
        ' Counted before the clean and compared after it.
        Dim queues As Integer = MessageQueues()
        ' A cleaner that hangs keeps its window open: the wait for it is bounded.
        Dim closed As IAsyncResult = Window.BeginInvoke(New Action(Sub() Raise(Window.button1Clieaner, "Click")))
        Assert.True(closed.AsyncWaitHandle.WaitOne(60000), "the cleaner did not finish")
        Window.EndInvoke(closed)
        Assert.Same(clean, RalviVan.RalviVan.thread1)
        ' The clean's thread read none of X's events.
        Assert.Equal(queues, MessageQueues())
        Assert.False(temporary.Any(Function(t) File.Exists(t) OrElse Directory.Exists(Path.GetDirectoryName(t))))
        Assert.False(File.Exists(trashed))
        ' Opened from the tray and closed as it starts, the cleaner goes on cleaning.
        Dim late As String = ReadOnlyFile("xdg/Temp/late", "late.tmp", "x")
        ' The clean is started and the window closed in the same call, so the thread must outlive
        ' its window.
        Answer(Function(f) TypeOf f Is FormCleaner, Sub(f) OnForm(f, Sub()
                                                                      CType(f, FormCleaner).button1CL.PerformClick()
                                                                      f.Close()
                                                                  End Sub))
        Raise(Window.deleteFileToolStripMenuItem1, "Click")
        ' The join proves the thread finishes after the close, and the file check that it still
        ' cleaned.
        RalviVan.RalviVan.thread1.Join()
        Assert.False(File.Exists(late))
    End Sub

    <Fact>
    Public Sub BlockFileAppliesTheRuleToTheChosenFileOrTellsWhyNot()
        Dim target As String = NewFile("block", "secret.txt", "x")
        Dim expected As String = "Blocked"
        ' The expected label follows the platform: "Blocked" when reading the file's access
        ' control works, otherwise the message that call throws.
        Try
            File.GetAccessControl(target)
        Catch ex As Exception
            expected = ex.Message
        End Try
        Dim shown As String = ""
        Answer(Function(f) TypeOf f Is FormBlockFile,
               Sub(f)
                   Dim tool As FormBlockFile = CType(f, FormBlockFile)
                   ' The dialog's FileName is set and its answer readied before Browse is clicked,
                   ' so the dialog returns the target and the text box must show it.
                   OnForm(f, Sub() tool.openFileDialog1.FileName = target)
                   AnswerFileDialog()
                   OnForm(f, AddressOf tool.button1Browse.PerformClick)
                   OnForm(f, Sub()
                                 Assert.Equal(target, tool.textBox1.Text)
                                 tool.button1Block.PerformClick()
                                 shown = tool.label2.Text
                                 tool.Close()
                             End Sub)
               End Sub)
        Raise(Window.button2BlockFile, "Click")
        Assert.Equal(expected, shown)
    End Sub

    <Fact>
    Public Sub DeleteToolDeletesTheChosenFile()
        Dim doomed As String = NewFile("delete", "doomed.exe", "x")
        ' The same pattern as the block tool: the chosen name is preset, then the dialog is
        ' answered.
        Ui(Sub() Window.openFileDialog1.FileName = doomed)
        AnswerFileDialog()
        Raise(Window.button2RunFile, "Click")
        Assert.False(File.Exists(doomed))
    End Sub

    <Fact>
    Public Sub TopMostAndStartupTakeEffect()
        ' TopMost is checked in both directions, so the checkbox must clear it as well as set it.
        Ui(Sub() Window.checkBox1Topmost.Checked = True)
        Assert.True(Ui(Function() Window.TopMost))
        Ui(Sub() Window.checkBox1Topmost.Checked = False)
        Assert.False(Ui(Function() Window.TopMost))
        ' The per-user Run key, read straight from the registry after each toggle.
        Dim run As String = "Software\Microsoft\Windows\CurrentVersion\Run"
        Ui(Sub() Window.checkBox1Startup.Checked = True)
        ' Checking startup writes "Antivirus EG" pointing at App.exe in the program folder;
        ' unchecking must remove the value, not blank it.
        Assert.Equal(Path.Combine(ProgramDir, "App.exe"), Registry.CurrentUser.OpenSubKey(run).GetValue("Antivirus EG"))
        Ui(Sub() Window.checkBox1Startup.Checked = False)
        Assert.Null(Registry.CurrentUser.OpenSubKey(run).GetValue("Antivirus EG"))
    End Sub
End Class
