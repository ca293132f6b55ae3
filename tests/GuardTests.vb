Imports DriverMessage

''' <summary>
''' The process guard, the authorization lists and the tray menu. The guard ends
''' every process that is not authorized, so these tests run only in a PID namespace of their own
''' (the README's test command), and they authorize what runs there before switching it on.
''' </summary>
<Collection("Program")>
Public Class GuardTests

    Private Shared Sub AuthorizeRunningProcesses()
        For Each p As Process In Process.GetProcesses()
            If Not AuthorizedArray.Contains(p.ProcessName) Then AuthorizedArray.Add(p.ProcessName)
        Next
    End Sub

    ''' <summary>
    ''' A program of that name (a copy of sleep) started for a minute. Until the new process runs
    ''' the program, Mono names it by mono-sgen's or the program's full path; the guard ticks on the
    ''' window's thread, so the program is started there and found under its name before the guard
    ''' can meet it.
    ''' </summary>
    Private Shared Function StartProgram(name As String) As Process
        Dim file As String = Path.Combine(Scratch, name)
        IO.File.Copy("/bin/sleep", file, True)
        Return Ui(Function()
                      Dim started As Process = StartProcess(file, "60")
                      WaitUntil(Function() Process.GetProcessesByName(name).Any(Function(p) p.Id = started.Id))
                      Return started
                  End Function)
    End Function

    Private Shared Function Names(list As ListView) As String()
        Return Ui(Function() list.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray())
    End Function

    Private Shared Sub Check(list As ListView, ParamArray names As String())
        Ui(Sub()
               For Each row As ListViewItem In list.Items
                   row.Checked = names.Contains(row.Text)
               Next
           End Sub)
    End Sub

    <Fact>
    Public Sub GuardEndsUnknownProgramsAndItsPromptBlocksOrAuthorizesThem()
        AuthorizeRunningProcesses()
        AnswerWith(Of FormDRVMessage)(DialogResult.Cancel)
        Ui(Sub() Window.checkBox2GuardProcess.Checked = True)
        Assert.Equal("Verifier process before Blocker ?", FormDRVMessage1.label1.Text)
        Assert.Equal("OK", Window.label18.Text)
        ' A scan pauses the guard and switches it on again when it ends.
        Dim drive As String = SmartScanDirectory
        SmartScanDirectory = Path.GetDirectoryName(NewFile("guard", "clean.dll", "clean"))
        Raise(Window.linkLabel1SmarScan, "Click")
        WaitUntil(Function() Not AnalyzeStarted AndAlso Not threadAnalyzer.IsAlive, 120)
        SmartScanDirectory = drive
        ' Authorizer: one click closes the prompt.
        Dim visitor As Process = StartProgram("visitor")
        WaitUntil(Function() frmGuard.Visible)
        Assert.True(visitor.WaitForExit(5000))
        Assert.Equal(Path.Combine(Scratch, "visitor"), Label3Guard.Text)
        OnForm(frmGuard, Sub()
                             RadioButton1Guard.Checked = True
                             Button1Guard.PerformClick()
                         End Sub)
        WaitUntil(Function() Names(Window.listView1Authorizated).Contains("visitor"))
        Assert.Contains("visitor", AuthorizedArray.Cast(Of String)())
        ' Block: while the prompt is open, every other unknown program is ended and blocked.
        Dim intruder As Process = StartProgram("intruder")
        WaitUntil(Function() frmGuard.Visible)
        Dim second As Process = StartProgram("second")
        WaitUntil(Function() Names(Window.listView1Blocked).Contains("second"))
        Assert.True(second.WaitForExit(5000))
        OnForm(frmGuard, Sub()
                             RadioButton2Guard.Checked = True
                             Button1Guard.PerformClick()
                         End Sub)
        WaitUntil(Function() Names(Window.listView1Blocked).Contains("intruder"))
        Assert.True(intruder.WaitForExit(5000))
        ' A blocked program is ended again without a second prompt.
        intruder = StartProgram("intruder")
        Assert.True(intruder.WaitForExit(5000))
        Assert.False(frmGuard.Visible)
        Ui(Sub() Window.checkBox2GuardProcess.Checked = False)
        Assert.Equal("No", Window.label18.Text)
    End Sub

    <Fact>
    Public Sub BlockAuthorizeAndClearCheckedMoveNamesBetweenTheLists()
        Ui(Sub()
               Window.AddInList(True, False, "alpha", "/opt/alpha")
               Window.AddInList(True, False, "beta", "/opt/beta")
           End Sub)
        Check(Window.listView1Authorizated, "alpha")
        Raise(Window.button1Block, "Click")
        Assert.DoesNotContain("alpha", Names(Window.listView1Authorizated))
        Assert.Contains("alpha", Names(Window.listView1Blocked))
        Assert.Contains("alpha", BlockedArray.Cast(Of String)())
        Check(Window.listView1Blocked, "alpha")
        Raise(Window.button2Authorizer, "Click")
        Assert.DoesNotContain("alpha", Names(Window.listView1Blocked))
        Assert.Contains("alpha", AuthorizedArray.Cast(Of String)())
        Check(Window.listView1Authorizated, "alpha", "beta")
        Raise(Window.linkLabel9Clear, "Click")
        Assert.Empty(Names(Window.listView1Authorizated).Intersect({"alpha", "beta"}))
        Assert.Empty(AuthorizedArray.Cast(Of String)().Intersect({"alpha", "beta"}))
        Ui(Sub() Window.AddInList(False, True, "gamma", "/opt/gamma"))
        Check(Window.listView1Blocked, "gamma")
        Raise(Window.linkLabel9ClearBlocked, "Click")
        Assert.DoesNotContain("gamma", Names(Window.listView1Blocked))
        Check(Window.listView1Blocked)
        Check(Window.listView1Authorizated)
        ' A list saved empty leaves no file to bring its old names back.
        Ui(Sub()
               Dim rows As ListViewItem() = Window.listView1Authorizated.Items.Cast(Of ListViewItem)().ToArray()
               Window.listView1Authorizated.Items.Clear()
               Window.SaveGuard()
               Window.listView1Authorizated.Items.AddRange(rows)
           End Sub)
        Assert.False(File.Exists(AuthorizedListFile))
    End Sub

    <Fact>
    Public Sub VerifyBeforeBlockListsTheProcessesAndBlocksTheChecked()
        Dim suspect As Process = StartProgram("suspect")
        Dim status As String = ""
        Answer(Function(f) f Is frmProcessAddAB AndAlso ListviewGuardProcess.Items.Cast(Of ListViewItem)().Any(Function(i) i.Text = "suspect"),
               Sub(f) OnForm(f, Sub()
                                    Dim row As ListViewItem = ListviewGuardProcess.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "suspect")
                                    status = row.SubItems(4).Text
                                    row.Checked = True
                                    RadioButton2aGuard.Checked = True
                                    Button1GuardAddAB.PerformClick()
                                    Button1GuardABExit.PerformClick()
                                End Sub))
        Raise(Window.linkLabel17AddProcees, "Click")
        Assert.Equal("Ignored", status)
        Assert.True(suspect.WaitForExit(5000))
        Assert.Contains("suspect", Names(Window.listView1Blocked))
    End Sub

    <Fact>
    Public Sub TrayEnableAndDisableSwitchTheGuardAndTheProtection()
        AuthorizeRunningProcesses()
        AnswerWith(Of FormDRVMessage)(DialogResult.Cancel)
        Raise(Window.enableToolStripMenuItem, "Click")
        Assert.True(Window.checkBox2GuardProcess.Checked AndAlso Window.checkBoxRealTimeProtect.Checked)
        Assert.Equal({"OK", "Protected"}, {Window.label18.Text, Window.labelRealTime.Text})
        Raise(Window.disableToolStripMenuItem, "Click")
        Assert.False(Window.checkBox2GuardProcess.Checked OrElse Window.checkBoxRealTimeProtect.Checked)
        Assert.Equal({"No", "Alert"}, {Window.label18.Text, Window.labelRealTime.Text})
    End Sub

    <Fact>
    Public Sub ExitSavesTheListsAndSettingsAndEndsTheProgram()
        Ui(Sub()
               Window.AddInList(True, False, "keeper", "/opt/keeper")
               Window.checkBox1Topmost.Checked = True
           End Sub)
        ' The exit's balloon closes the one before it, which the window's thread paints, so that
        ' thread shows it. Mono keeps the last balloon in its theme until the icon is hidden.
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.Static Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic
        Dim theme As Object = GetType(Form).Assembly.GetType("System.Windows.Forms.ThemeEngine").GetProperty("Current", flags).GetValue(Nothing)
        Dim balloonField As Reflection.FieldInfo = GetType(Form).Assembly.GetType("System.Windows.Forms.ThemeWin32Classic").GetField("balloon_window", flags)
        Dim balloonThread As String = "not shown"
        Dim watcher As New Threading.Thread(
            Sub()
                Dim balloon As Form = Nothing
                While balloon Is Nothing OrElse balloon.Text <> "Antivirus Stoped !"
                    Threading.Thread.Sleep(20)
                    balloon = CType(balloonField.GetValue(theme), Form)
                End While
                balloonThread = If(Ui(Function() balloon.InvokeRequired), "another", "the window's")
            End Sub)
        watcher.IsBackground = True
        watcher.Start()
        ' The program ends itself by its name, App.
        Dim program As Process = StartProgram("App")
        Raise(Window.exitToolStripMenuItem, "Click")
        Assert.True(program.WaitForExit(5000))
        Assert.Equal("the window's", balloonThread)
        Assert.Equal({"", "Stoped", "Saved", "Saved", "Exit"}, RunSplachForm.StepStates.Select(Function(l) l.Text).ToArray())
        Dim decode As Func(Of String, String) = Function(line) Text.Encoding.Default.GetString(Convert.FromBase64String(line))
        Assert.Contains("keeper;/opt/keeper", File.ReadAllLines(AuthorizedListFile).Select(decode))
        Assert.Contains("banned;/bin/false", File.ReadAllLines(BlockedListFile).Select(decode))
        Dim settings As String() = File.ReadAllLines(SettingsFile)
        Assert.Equal(7, settings.Length)
        Assert.Equal({"True", "True"}, {settings(3), settings(6)})
        Assert.False(Window.notifyIcon1.Visible)
        Ui(Sub() Window.checkBox1Topmost.Checked = False)
    End Sub
End Class
