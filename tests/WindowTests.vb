Imports System.Reflection
Imports egSPL

''' <summary>The start, the tray, the window and its navigation.</summary>
<Collection("Program")>
Public Class WindowTests

    <Fact>
    Public Sub StartLoadsEverythingAndHidesToTheTray()
        Assert.Equal({"", "Protected", "Loaded", "Loaded", "Started"}, StepsAtStart)
        Assert.True(HiddenAtStart)
        Assert.Equal("Antivirus Runing", BalloonAtStart)
        ' The icon's window (and so its menu and balloon) belongs to the window's thread.
        Dim iconWindow As Control = CType(GetType(NotifyIcon).GetField("window", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Window.notifyIcon1), Control)
        Assert.False(Ui(Function() iconWindow.InvokeRequired))
        Assert.Equal({"Show Antivirus", "Protect Process", "Authorizated Process", "Process", "System Cleaner", "Exit"}, Window.contextMenuStrip1.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text).ToArray())
        ' The signature database, the signature file, the threat database and the settings.
        Assert.Equal("1", Window.labelTotalDB.Text)
        Assert.Contains("44d88612fea8a8f36de82e1278abb02f|EICAR-Test-File", Window.textBox7.Lines)
        Assert.Contains("44d88612fea8a8f36de82e1278abb02f", DatabaseArrayCRC.Cast(Of String)())
        Assert.Equal("Saved.Threat", Window.comboBox1.Items(0))
        Assert.True(Window.checkBox3.Checked)
        Assert.True(Window.checkBox1AutoScrollMenu.Checked)
        ' The lists, and its own name authorized.
        Assert.Contains("App", AuthorizedArray.Cast(Of String)())
        Assert.Contains("listed", AuthorizedArray.Cast(Of String)())
        Assert.Equal("/bin/true", Window.listView1Authorizated.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "listed").SubItems(1).Text)
        Assert.Equal("/bin/false", Window.listView1Blocked.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "banned").SubItems(1).Text)
        For Each list As ListView In {Window.listView1Authorizated, Window.listView1Blocked}
            Assert.False(Ui(Function() ScrollBarOf(list).InvokeRequired))
        Next
        Assert.Empty(Errors)
    End Sub

    <Fact>
    Public Sub TrayShowsTheWindowAndTheMenusShowTheirPanels()
        Raise(Window.authorizatedProcessToolStripMenuItem, "Click")
        Assert.True(Ui(Function() Window.Visible))
        Assert.True(Window.panel17.Visible)
        Dim shownBy As New Dictionary(Of LinkLabel, Panel) From {
            {Window.linkLabel3, Window.panel14}, {Window.linkLabel5, Window.panel16}, {Window.linkLabel6, Window.panel17},
            {Window.linkLabel7, Window.panel18}, {Window.linkLabel8, Window.panel19}, {Window.linkLabel9, Window.panel5},
            {Window.linkLabel15, Window.panel16}, {Window.linkLabel16, Window.panel18}, {Window.linkLabel17, Window.panel17},
            {Window.linkLabel4Home, Window.panel13}}
        Dim panels As Panel() = {Window.panel13, Window.panel14, Window.panel5, Window.panel16, Window.panel17, Window.panel18, Window.panel19, Window.panelResultt}
        For Each link As LinkLabel In shownBy.Keys
            Raise(link, "Click")
            Assert.Equal({shownBy(link)}, panels.Where(Function(p) p.Visible).ToArray())
        Next
        ' The Options tabs.
        Raise(Window.linkLabel7, "Click")
        Raise(Window.linkLabel22DT, "Click")
        Assert.True(Window.panel30DetectedST.Visible)
        Assert.False(Window.panel30ProtectionST.Visible)
        Raise(Window.linkLabel21AD, "Click")
        Assert.True(Window.panel32AdwancedST.Visible)
        Raise(Window.linkLabel20PRT, "Click")
        Assert.True(Window.panel30ProtectionST.Visible)
        ' With Auto Click a hover is a click.
        Ui(Sub() Window.checkBox1AutoClick.Checked = True)
        Raise(Window.linkLabel8, "MouseEnter")
        Ui(Sub() Window.checkBox1AutoClick.Checked = False)
        Assert.True(Window.panel19.Visible)
    End Sub

    <Fact>
    Public Sub MenuBarExpandsDragsTheWindowAndXHidesIt()
        ' Xvfb's pointer rests in the middle of the screen, over the content, which collapses the bar
        ' when the window is shown under it; a user hovering the bar has the pointer elsewhere. The
        ' entries into the content that X still holds from the last test's panels are handled first.
        Ui(Sub() Cursor.Position = Point.Empty)
        Ui(AddressOf Application.DoEvents)
        Raise(Window.selraTorS7AntivirusToolStripMenuItem, "Click")
        ' Auto Scroll Menu (loaded from the settings) expands the bar on hover; the content restores it.
        Raise(Window.panel1, "MouseEnter")
        Assert.Equal(70, Window.panel1.Height)
        Assert.False(Window.label53.Visible)
        Raise(Window.panel3, "MouseEnter")
        Assert.Equal(25, Window.panel1.Height)
        Raise(Window.label53, "Click")
        Assert.Equal(70, Window.panel1.Height)
        Raise(Window.panel2, "MouseEnter")
        ' Dragging by the menu bar moves the window by the mouse's offset until the button is up.
        Dim start As Point = Ui(Function() Window.Location)
        Raise(Window.panel1, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
        Raise(Window.panel1, "MouseMove", New MouseEventArgs(MouseButtons.Left, 0, 30, 25, 0))
        Raise(Window.panel1, "MouseUp", New MouseEventArgs(MouseButtons.Left, 1, 30, 25, 0))
        Raise(Window.panel1, "MouseMove", New MouseEventArgs(MouseButtons.None, 0, 90, 90, 0))
        Assert.Equal(New Point(start.X + 20, start.Y + 15), Ui(Function() Window.Location))
        Raise(Window.button1exit, "Click")
        Assert.False(Ui(Function() Window.Visible))
    End Sub

    <Fact>
    Public Sub SecondScanShowsPleaseStopAnalyzerUntilItsButtonIsClicked()
        AnalyzeStarted = True
        Dim message As String = ""
        Answer(Function(f) TypeOf f Is FormSplach,
               Sub(f) OnForm(f, Sub()
                                    Dim splash As FormSplach = CType(f, FormSplach)
                                    If splash.panelMessage.Visible Then message = splash.labelMessage.Text
                                    splash.button1OK.PerformClick()
                                End Sub))
        Ui(Sub() Window.linkLabel1SmarScan_Click(Window.linkLabel1SmarScan, EventArgs.Empty))
        AnalyzeStarted = False
        Assert.Equal("Please Stop Analyzer !", message)
        Assert.False(egSPL.egSPL.flag)
        Assert.False(RunSplachForm.Visible)
    End Sub
End Class
