Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Text
Imports System.IO
Imports System.Security.Cryptography
Imports System.ServiceProcess
Imports System.Threading
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports egMonitoring
Imports egThreatResult

Namespace Unit1
Public Partial Class FormEG
    Inherits System.Windows.Forms.Form
    Implements egMonitoring.EventsList

    Friend panel2 As System.Windows.Forms.Panel
    Friend panel3 As System.Windows.Forms.Panel
    Friend label2 As System.Windows.Forms.Label
    Friend label5 As System.Windows.Forms.Label
    Friend label4 As System.Windows.Forms.Label
    Friend label3 As System.Windows.Forms.Label
    Friend linkLabel1SmarScan As System.Windows.Forms.LinkLabel
    Friend panel6SmartScan As System.Windows.Forms.Panel
    Friend button1StopScan As System.Windows.Forms.Button
    Friend label7 As System.Windows.Forms.Label
    Friend panel6CustomScan As System.Windows.Forms.Panel
    Friend label8 As System.Windows.Forms.Label
    Friend linkLabel1Custom As System.Windows.Forms.LinkLabel
    Friend label11 As System.Windows.Forms.Label
    ''' <summary>
    ''' Shows the DetectedFilesArray count, refreshed after each listed file the scan checks.
    ''' </summary>
    Friend label10Found As System.Windows.Forms.Label
    Friend label9 As System.Windows.Forms.Label
    Friend imageList1 As System.Windows.Forms.ImageList
    Friend components As System.ComponentModel.IContainer
    Friend label15 As System.Windows.Forms.Label
    Friend label14 As System.Windows.Forms.Label
    Friend label16 As System.Windows.Forms.Label
    Friend label18 As System.Windows.Forms.Label
    ''' <summary>
    ''' Second line of the settings file.
    ''' </summary>
    Friend checkBox2GuardProcess As System.Windows.Forms.CheckBox
    Friend label17 As System.Windows.Forms.Label
    ''' <summary>
    ''' First line of the settings file, read by CBool as True or False.
    ''' </summary>
    Friend checkBoxRealTimeProtect As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Third line of the settings file.
    ''' </summary>
    Friend checkBox3 As System.Windows.Forms.CheckBox
    Friend label19 As System.Windows.Forms.Label
    ''' <summary>
    ''' Shows the number of viruslist.txt entries, or No Found when that file is missing.
    ''' </summary>
    Friend labelTotalDB As System.Windows.Forms.Label
    Friend label21 As System.Windows.Forms.Label
    Friend labelRealTime As System.Windows.Forms.Label
    ''' <summary>
    ''' Shows the TemporaryFilesArray count and the ArrayListFL count while a scan runs.
    ''' </summary>
    Friend label23 As System.Windows.Forms.Label
    Friend label22 As System.Windows.Forms.Label
    Friend button1DelThr As System.Windows.Forms.Button
    Friend listViewThrats As System.Windows.Forms.ListView
    Friend columnHeader1 As System.Windows.Forms.ColumnHeader
    Friend label25 As System.Windows.Forms.Label
    Friend label24 As System.Windows.Forms.Label
    Friend timer1 As System.Windows.Forms.Timer
    Friend linkLabel2Smart As System.Windows.Forms.LinkLabel
    Friend linkLabel2 As System.Windows.Forms.LinkLabel
    Friend linkLabel4Home As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' Set during a scan to the scanned share of TotalCount, in percent.
    ''' </summary>
    Friend progressBar1 As System.Windows.Forms.ProgressBar
    Friend panel6 As System.Windows.Forms.Panel
    Friend panel7 As System.Windows.Forms.Panel
    Friend label6 As System.Windows.Forms.Label
    Friend linkLabel4FastScan As System.Windows.Forms.LinkLabel
    Friend label26 As System.Windows.Forms.Label
    ''' <summary>
    ''' One row per authorized entry, with the name in the first column and the path, or an empty
    ''' text, in the second.
    ''' </summary>
    Friend listView1Authorizated As System.Windows.Forms.ListView
    Friend columnHeader2 As System.Windows.Forms.ColumnHeader
    Friend columnHeader3 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' One row per blocked entry, in the same name and path layout as the authorized list.
    ''' </summary>
    Friend listView1Blocked As System.Windows.Forms.ListView
    Friend columnHeader4 As System.Windows.Forms.ColumnHeader
    Friend columnHeader5 As System.Windows.Forms.ColumnHeader
    Friend label20 As System.Windows.Forms.Label
    Friend button2Authorizer As System.Windows.Forms.Button
    Friend button1Block As System.Windows.Forms.Button
    Friend timer2 As System.Windows.Forms.Timer
    Friend timer3 As System.Windows.Forms.Timer
    Friend contextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend selraTorS7AntivirusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend ProtectProcessToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend enableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend disableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend KillProcToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend deleteFileToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend exitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend button1RunProcess As System.Windows.Forms.Button
    Friend label28 As System.Windows.Forms.Label
    Friend label29 As System.Windows.Forms.Label
    Friend button2RunFile As System.Windows.Forms.Button
    Friend notifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend openFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend folderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    ''' <summary>
    ''' Opened to a height of 80 when the detection log has lines, and collapsed to 0 otherwise.
    ''' </summary>
    Friend panel9 As System.Windows.Forms.Panel
    Friend panel8 As System.Windows.Forms.Panel
    ''' <summary>
    ''' The found strip, which grows to a height of 38 on the first detection of a scan.
    ''' </summary>
    Friend panel11 As System.Windows.Forms.Panel
    Friend linkLabel1 As System.Windows.Forms.LinkLabel
    Friend authorizatedProcessToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend label31 As System.Windows.Forms.Label
    Friend label30 As System.Windows.Forms.Label
    Friend linkLabel8 As System.Windows.Forms.LinkLabel
    Friend linkLabel7 As System.Windows.Forms.LinkLabel
    Friend linkLabel6 As System.Windows.Forms.LinkLabel
    Friend linkLabel5 As System.Windows.Forms.LinkLabel
    Friend linkLabel3 As System.Windows.Forms.LinkLabel
    Friend button1Clieaner As System.Windows.Forms.Button
    Friend label32 As System.Windows.Forms.Label
    Friend button1exit As System.Windows.Forms.Button
    ''' <summary>
    ''' Fifth line of the settings file.
    ''' </summary>
    Friend checkBox1Startup As System.Windows.Forms.CheckBox
    Friend label34 As System.Windows.Forms.Label
    Friend label33 As System.Windows.Forms.Label
    ''' <summary>
    ''' Fourth line of the settings file.
    ''' </summary>
    Friend checkBox1Topmost As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Sixth line of the settings file.
    ''' </summary>
    Friend checkBox1Access As System.Windows.Forms.CheckBox
    Friend label37 As System.Windows.Forms.Label
    Friend label36 As System.Windows.Forms.Label
    Friend label41 As System.Windows.Forms.Label
    Friend label40 As System.Windows.Forms.Label
    Friend label39 As System.Windows.Forms.Label
    Friend trackBar1 As System.Windows.Forms.TrackBar
    Friend groupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Holds the count of listed files scanned as text; EnumDirectories adds 1 per file and divides
    ''' it by TotalCount.
    ''' </summary>
    Friend ScannedCount As System.Windows.Forms.Label
    ''' <summary>
    ''' Holds the size of ArrayListFL as text, set at the start of each directory call.
    ''' </summary>
    Friend TotalCount As System.Windows.Forms.Label
    Friend linkLabel9Clear As System.Windows.Forms.LinkLabel
    Friend linkLabel9ClearBlocked As System.Windows.Forms.LinkLabel
    Friend label38 As System.Windows.Forms.Label
    ''' <summary>
    ''' Shows the progress bar value followed by a percent sign.
    ''' </summary>
    Friend label42 As System.Windows.Forms.Label
    Friend panel13 As System.Windows.Forms.Panel
    Friend panel14 As System.Windows.Forms.Panel
    Friend panel16 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Hidden at startup together with five other panels.
    ''' </summary>
    Friend panelResultt As Panel
    Friend panel17 As System.Windows.Forms.Panel
    Friend panel18 As System.Windows.Forms.Panel
    Friend panel19 As System.Windows.Forms.Panel
    Friend panel5 As System.Windows.Forms.Panel
    Friend linkLabel9 As System.Windows.Forms.LinkLabel
    Friend textBox4 As System.Windows.Forms.TextBox
    Friend textBox3 As System.Windows.Forms.TextBox
    Friend textBox2 As System.Windows.Forms.TextBox
    Friend label43 As System.Windows.Forms.Label
    Friend panel12 As System.Windows.Forms.Panel
    Friend panel10 As System.Windows.Forms.Panel
    Friend linkLabel10 As System.Windows.Forms.LinkLabel
    Friend linkLabel11 As System.Windows.Forms.LinkLabel
    Friend panel15 As System.Windows.Forms.Panel
    Friend linkLabel12 As System.Windows.Forms.LinkLabel
    Friend textBox5 As System.Windows.Forms.TextBox
    Friend label44 As System.Windows.Forms.Label
    Friend panel20 As System.Windows.Forms.Panel
    Friend button1AddThr As System.Windows.Forms.Button
    Friend button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' Shows how many threats the threat database held.
    ''' </summary>
    Friend label45 As System.Windows.Forms.Label
    Friend linkLabel4AutoGet As System.Windows.Forms.LinkLabel
    Friend linkLabel4Clear As System.Windows.Forms.LinkLabel
    Friend columnHeader6 As System.Windows.Forms.ColumnHeader
    Friend columnHeader7 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' Holds the THRObjectName of each threat read from the threat database, in stored order.
    ''' </summary>
    Friend comboBox1 As System.Windows.Forms.ComboBox
    Friend panel21 As System.Windows.Forms.Panel
    Friend textBox6 As System.Windows.Forms.TextBox
    Friend linkLabel4 As System.Windows.Forms.LinkLabel
    Friend label46 As System.Windows.Forms.Label
    Friend label47 As System.Windows.Forms.Label
    Friend checkBox1ForceProtect As System.Windows.Forms.CheckBox
    Friend label48 As System.Windows.Forms.Label
    Friend label49 As System.Windows.Forms.Label
    Friend button2BlockFile As System.Windows.Forms.Button
    Friend button2RunService As Button
    Friend label50 As Label
    Friend linkLabel13RemoveThrData As LinkLabel
    Friend linkLabel13CheckFiles As LinkLabel
    Friend label51 As Label
    ''' <summary>
    ''' Kept just under panel11 while that strip grows, then placed at a fixed top.
    ''' </summary>
    Friend panel22 As Panel
    Friend label10 As Label
    Friend label27 As Label
    ''' <summary>
    ''' Shows the number of lines in the detection log.
    ''' </summary>
    Friend label52 As Label
    Friend panel25 As Panel
    Friend panel24 As Panel
    Friend label53 As Label
    Friend imageList2 As ImageList
    Friend linkLabel13 As LinkLabel
    Friend panel27 As Panel
    Friend panel26 As Panel
    Friend linkLabel14 As LinkLabel
    Friend groupBox2 As GroupBox
    Friend panel4 As Panel
    Friend linkLabel16 As LinkLabel
    Friend label1 As Label
    Friend linkLabel17AddProcees As LinkLabel
    Friend imageList3 As ImageList
    Friend linkLabel15 As LinkLabel
    Friend label56 As Label
    Friend label55 As Label
    Friend label13 As Label
    Friend label12 As Label
    Friend label54 As Label
    Friend linkLabel17 As LinkLabel
    Friend panel23 As Panel
    ''' <summary>
    ''' Seventh and last line of the settings file.
    ''' </summary>
    Friend checkBox1AutoScrollMenu As CheckBox
    Friend checkBox1AutoClick As CheckBox
    Friend linkLabel18 As LinkLabel
    Friend panel28 As Panel
    Friend panel31 As Panel
    ''' <summary>
    ''' Holds the lines of cinki.txt; the loader reads signatures back out of this box.
    ''' </summary>
    Friend textBox7 As TextBox
    Friend linkLabel19 As LinkLabel
    Friend button2Sgnat As Button
    Friend label58 As Label
    Friend panel29 As Panel
    Friend panel30DetectedST As Panel
    Friend panel32AdwancedST As Panel
    Friend panel30ProtectionST As Panel
    Friend label59 As Label
    Friend linkLabel22DT As LinkLabel
    Friend linkLabel21AD As LinkLabel
    Friend linkLabel20PRT As LinkLabel
    Friend checkBox1 As CheckBox
    Friend linkLabel20 As LinkLabel
    Friend label35 As Label
    Friend label61 As Label
    Friend label60 As Label
    Friend label62 As Label
    Friend label57 As Label
    Friend checkBox2 As CheckBox
    ''' <summary>
    ''' Gets panel1_Paint attached when the found strip reaches its full height.
    ''' </summary>
    Friend panel1 As Panel

    ''' <summary>
    ''' Implements the EoEvent member of the egMonitoring.EventsList interface with an empty body,
    ''' so a call to it on this form has no effect.
    ''' </summary>
    Public Sub DoNothing() Implements egMonitoring.EventsList.EoEvent
    End Sub


    ''' <summary>
    ''' Builds a closed outline of four straight edges and four quarter arcs, each arc drawn in a
    ''' square whose side is radius * 2. It fills the bounding rectangle and then strokes the
    ''' outline with the given pen. The path and the brush are created and disposed here, while g
    ''' and p stay with the caller.
    ''' </summary>
    Friend Sub DrawRoundedRectangle(g As Graphics, p As Pen, X As Integer, Y As Integer, width As Integer, height As Integer, radius As Integer)
        Dim gp As New Drawing2D.GraphicsPath
        gp.AddLine(X + radius, Y, X + width - (radius * 2), Y)
        ' Arcs go clockwise by start angle: 270 for the top-right corner, then 0 bottom-right, 90
        ' bottom-left and 180 top-left, each sweeping 90 degrees; with radius 5, each arc sits in
        ' a 10 by 10 square at its corner.
        gp.AddArc(X + width - (radius * 2), Y, radius * 2, radius * 2, 270, 90)
        gp.AddLine(X + width, Y + radius, X + width, Y + height - (radius * 2))
        gp.AddArc(X + width - (radius * 2), Y + height - (radius * 2), radius * 2, radius * 2, 0, 90)
        gp.AddLine(X + width - (radius * 2), Y + height, X + radius, Y + height)
        gp.AddArc(X, Y + height - (radius * 2), radius * 2, radius * 2, 90, 90)
        gp.AddLine(X, Y + height - (radius * 2), X, Y + radius)
        gp.AddArc(X, Y, radius * 2, radius * 2, 180, 90)
        ' CloseFigure joins the last point back to the first, so the pen draws one closed shape.
        gp.CloseFigure()
        Dim MainRect As New Rectangle(X, Y, width, height)
        Dim gb As New Drawing2D.LinearGradientBrush(MainRect, Color.White, Color.White, 45)
        ' Both gradient colors are white, so the fill is plain white, and FillRectangle covers the
        ' full rectangle with its square corners; only the stroked outline follows the rounded
        ' shape.
        g.FillRectangle(gb, X, Y, width, height)
        g.DrawPath(p, gp)
        gp.Dispose()
        gb.Dispose()
    End Sub

    ''' <summary>
    ''' Runs on the background thread that FormEG_Load starts, while that method waits in the
    ''' splash's ShowDialog. It works through the startup stages in order and reports each one to
    ''' the splash with UpdateContent. Every change to the window's controls is handed over with
    ''' EndInvoke(BeginInvoke(...)), which holds this thread until the step is done. The file paths
    ''' are set first because each later stage reads one of them. The method ends by closing the
    ''' splash, which lets FormEG_Load continue, and then starts the driver thread.
    ''' </summary>
    Friend Sub FirstLoadingThreadStart()
        RunSplachForm.UpdateContent("Initialization...", "", 0)
        Application.DoEvents()
        ' All data files are found from the folder of the running executable, not the working
        ' directory: five sit in its Data subfolder and the detection log sits beside the
        ' executable.
        Dim DirectoriApp As String = Path.GetDirectoryName(Application.ExecutablePath)
        AuthorizedListFile = DirectoriApp + "\Data\" + "AETLControllWin32.dll"
        BlockedListFile = DirectoriApp + "\Data\" + "BETLControllWin32.dll"
        ThreatDatabaseFile = DirectoriApp + "\Data\" + "ETLVTH.db"
        DbFile = DirectoriApp + "\Data\" + "viruslist.txt"
        LogFile = DirectoriApp + "\" + "LogDetected.txt"
        SettingsFile = DirectoriApp + "\Data\" + "settings.dll"
        ' What this thread puts into the window, the window's thread does, in the splash's ShowDialog
        ' meanwhile: a list makes its scroll bar on the thread that adds its rows. BeginInvoke queues it
        ' there even while the window's first Load is still going on.
        EndInvoke(BeginInvoke(New MethodInvoker(Sub()
                                                    ' The region handle from CreateRoundRectRgn, built
                                                    ' from the form's current Width and Height with 10
                                                    ' for both corner values, is passed to SetWindowRgn
                                                    ' together with the window's Handle.
                                                    Dim r As Integer = Unit1_implementation______.Unit1_implementation______.CreateRoundRectRgn(0, 0, Width, Height, 10, 10)
                                                    Unit1_implementation______.Unit1_implementation______.SetWindowRgn(Handle, r, False)
                                                    panel14.Visible = False
                                                    panel16.Visible = False
                                                    panel17.Visible = False
                                                    panel18.Visible = False
                                                    panel19.Visible = False
                                                    panelResultt.Visible = False
                                                End Sub)))
        ' Both shared values get their starting state before the four INIT calls below.
        ScrollSize = 0
        GuardProtectProcessForce = False
        INITGuard()
        INITShowProcessGuard()
        INITShowMonitoring()
        INITShowMonitoringWarning()
        ' The four SystemEvents handlers are attached only after the INIT calls, and of the four
        ' only the SessionEnding handler has a body.
        AddHandler SystemEvents.EventsThreadShutdown, AddressOf SystemEvents_EventsThreadShutdown
        AddHandler Microsoft.Win32.SystemEvents.SessionEnding, AddressOf SystemEvents_SessionEnding
        AddHandler Microsoft.Win32.SystemEvents.PowerModeChanged, AddressOf SystemEvents_PowerModeChanged
        AddHandler Microsoft.Win32.SystemEvents.TimerElapsed, AddressOf SystemEvents_TimerElapsed
        RunSplachForm.UpdateContent("Creating Self Protection...", "", 1)
        Application.DoEvents()
        ' The program's own name is the executable file name without its extension, so a program
        ' at C:\Apps\guard.exe gives guard; that name is appended to AuthorizedArray after the
        ' entries taken from GuardProcess.CriticalList.
        OwnProcessName = Path.GetFileNameWithoutExtension(Application.ExecutablePath)
        AuthorizedArray = GuardProcess.CriticalList
        AuthorizedArray.Add(OwnProcessName)
        RunSplachForm.UpdateContent("", "Protected", 1)
        Application.DoEvents()
        ' There are eight one-second pauses between stages, so startup lasts at least eight
        ' seconds.
        Thread.Sleep(1000)

        RunSplachForm.UpdateContent("Loading Authorization List", "", 2)
        ' A missing list file is created empty, and in that case AuthorizedArray keeps only the
        ' names it already held.
        If Not File.Exists(AuthorizedListFile) Then
            Dim Create As IO.FileStream
            Create = File.Create(AuthorizedListFile)
            Create.Close()
        Else
            Dim Listt() As String
            Listt = File.ReadAllLines(AuthorizedListFile)
            EndInvoke(BeginInvoke(New MethodInvoker(Sub()
                                                        ' Each line is Base64 text whose bytes decode, with
                                                        ' the system's default encoding, into either
                                                        ' name;path or a bare name. The split falls at the
                                                        ' first semicolon, so app;C:\a;b\x.exe gives app and
                                                        ' C:\a;b\x.exe. An entry with a path is kept only if
                                                        ' that file exists now. A name already in
                                                        ' AuthorizedArray, this program's own name included,
                                                        ' is skipped, so no name is listed twice.
                                                        For Each contentt As String In Listt
                                                            Dim myss() As Byte = Convert.FromBase64String(contentt)
                                                            Dim myst As String = System.Text.Encoding.Default.GetString(myss)
                                                            ' A blank line decodes to no bytes and so to an
                                                            ' empty string, which is skipped here.
                                                            If Not String.IsNullOrEmpty(myst) Then
                                                                If myst.Contains(";") Then
                                                                    Dim index As Integer = myst.IndexOf(";"C)
                                                                    Dim BuildInPart As String = myst.Substring(0, index)
                                                                    Dim ContentPart As String = myst.Substring(index + 1)
                                                                    If File.Exists(ContentPart) Then
                                                                        If Not AuthorizedArray.Contains(BuildInPart) Then
                                                                            AuthorizedArray.Add(BuildInPart)
                                                                            Dim listviewITE As New ListViewItem(BuildInPart)
                                                                            listviewITE.SubItems.Add(ContentPart)
                                                                            listView1Authorizated.Items.Add(listviewITE)
                                                                        End If
                                                                    End If
                                                                Else
                                                                    If Not AuthorizedArray.Contains(myst) Then
                                                                        AuthorizedArray.Add(myst)
                                                                        Dim listItem As New ListViewItem(myst)
                                                                        ' A bare name gets an empty second column, so every
                                                                        ' row has the same two columns as a name;path row.
                                                                        listItem.SubItems.Add("")
                                                                        listView1Authorizated.Items.Add(listItem)
                                                                    End If
                                                                End If
                                                            End If
                                                        Next
                                                    End Sub)))
        End If
        Application.DoEvents()
        Thread.Sleep(1000)
        ' As with the authorized list, a missing blocked list file is created empty.
        If Not File.Exists(BlockedListFile) Then
            Dim Create As IO.FileStream
            Create = File.Create(BlockedListFile)
            Create.Close()
        Else
            Dim Listtt() As String
            Listtt = File.ReadAllLines(BlockedListFile)
            EndInvoke(BeginInvoke(New MethodInvoker(Sub()
                                                        ' Blocked lines use the same Base64 name;path or
                                                        ' bare-name format and the same file-exists rule,
                                                        ' but duplicates are found with IsBlocked instead of
                                                        ' a Contains check.
                                                        For Each contentt As String In Listtt
                                                            Dim myss() As Byte = Convert.FromBase64String(contentt)
                                                            Dim myst As String = System.Text.Encoding.Default.GetString(myss)
                                                            If myst.Contains(";") Then
                                                                Dim index As Integer = myst.IndexOf(";"C)
                                                                Dim BuildInPart As String = myst.Substring(0, index)
                                                                Dim ContentPart As String = myst.Substring(index + 1)
                                                                If File.Exists(ContentPart) Then
                                                                    If IsBlocked(BuildInPart) = False Then
                                                                        BlockedArray.Add(BuildInPart)
                                                                        Dim listviewITE As New ListViewItem(BuildInPart)
                                                                        listviewITE.SubItems.Add(ContentPart)
                                                                        listView1Blocked.Items.Add(listviewITE)
                                                                    End If
                                                                End If
                                                            Else
                                                                If IsBlocked(myst) = False Then
                                                                    BlockedArray.Add(myst)
                                                                    Dim listt As New ListViewItem(myst)
                                                                    listt.SubItems.Add("")
                                                                    listView1Blocked.Items.Add(listt)
                                                                End If
                                                            End If
                                                        Next
                                                    End Sub)))
        End If
        RunSplachForm.UpdateContent("", "Loaded", 2)
        Application.DoEvents()
        Thread.Sleep(1000)

        RunSplachForm.UpdateContent("Loading Database Creator", "", 0)
        ' This stage is skipped when the threat database file is missing, which leaves comboBox1
        ' empty and label45 unchanged.
        If File.Exists(ThreatDatabaseFile) Then
            Using DatabaseStream As FileStream = File.OpenRead(ThreatDatabaseFile)
                Dim Reader As New BinaryFormatter
                ' The file is a BinaryFormatter stream holding a List(Of egThreatUP); TryCast
                ' gives Nothing instead of throwing when the stream holds some other type.
                THRLIST = TryCast(Reader.Deserialize(DatabaseStream), List(Of egThreatUP))
                ' The Using block keeps the stream open until the window's thread has filled the
                ' combo box, because EndInvoke waits for that step to finish.
                EndInvoke(BeginInvoke(New MethodInvoker(Sub()
                                                            For Each Threat As egThreatUP In THRLIST
                                                                comboBox1.Items.Add(Threat.THRObjectName)
                                                            Next
                                                            label45.Text = THRLIST.Count.ToString
                                                        End Sub)))
            End Using
        End If
        Application.DoEvents()
        Thread.Sleep(1000)

        RunSplachForm.UpdateContent("Loading Antivirus Setings", "", 3)
        Dim LiInnn() As String
        EndInvoke(BeginInvoke(New MethodInvoker(Sub()
                                                    If System.IO.File.Exists(SettingsFile) Then
                                                        LiInnn = File.ReadAllLines(SettingsFile)
                                                        ' Any line count other than seven leaves all seven
                                                        ' check boxes as the designer set them; each line
                                                        ' must be text CBool accepts, such as True or False.
                                                        If LiInnn.Length = 7 Then
                                                            checkBoxRealTimeProtect.Checked = CBool(LiInnn(0))
                                                            checkBox2GuardProcess.Checked = CBool(LiInnn(1))
                                                            checkBox3.Checked = CBool(LiInnn(2))
                                                            checkBox1Topmost.Checked = CBool(LiInnn(3))
                                                            checkBox1Startup.Checked = CBool(LiInnn(4))
                                                            checkBox1Access.Checked = CBool(LiInnn(5))
                                                            checkBox1AutoScrollMenu.Checked = CBool(LiInnn(6))
                                                        End If
                                                    End If
                                                    If File.Exists(LogFile) Then
                                                        ' With at least one log line, label52 shows the
                                                        ' count and panel9 opens, so a three-line log shows
                                                        ' 3 at a height of 80; an empty or missing log
                                                        ' collapses panel9 to 0.
                                                        str_Log_List = File.ReadAllLines(LogFile)
                                                        If str_Log_List.Length = 0 Then
                                                            panel9.Height = 0
                                                        End If
                                                        If str_Log_List.Length > 0 Then
                                                            label52.Text = str_Log_List.Length.ToString
                                                            panel9.Height = 80
                                                        End If
                                                    End If
                                                    If Not File.Exists(LogFile) Then
                                                        panel9.Height = 0
                                                    End If
                                                End Sub)))
        RunSplachForm.UpdateContent("", "Loaded", 3)
        Application.DoEvents()
        Thread.Sleep(1000)

        RunSplachForm.UpdateContent("Loading Antivirus Database", "", 0)
        EndInvoke(BeginInvoke(New MethodInvoker(Sub()
                                                    ' DatabaseArrayCRC first gets every line of
                                                    ' viruslist.txt whole. labelTotalDB counts only
                                                    ' those lines, taken before the cinki.txt entries
                                                    ' are added, and keeps its designer text when
                                                    ' viruslist.txt exists but is empty. LoadDbFile
                                                    ' records whether viruslist.txt was found.
                                                    If File.Exists(DbFile) Then
                                                        LoadDbFile = True
                                                        DatabaseArrayCRC.AddRange(System.IO.File.ReadAllLines(DbFile))
                                                        Dim cnt As Integer = DatabaseArrayCRC.Count
                                                        If cnt > 0 Then
                                                            labelTotalDB.Text = cnt.ToString
                                                        End If
                                                        RunSplachForm.UpdateContent("Antivirus Database OK", "", 0)
                                                    Else
                                                        LoadDbFile = False
                                                        labelTotalDB.Text = "No Found"
                                                        RunSplachForm.UpdateContent("Antivirus Database No Found !", "", 0)
                                                    End If
                                                    ' cinki.txt is shown whole in textBox7 and read back
                                                    ' from there, so a line such as abc123|Name adds
                                                    ' abc123 to the signatures.
                                                    textBox7.Lines = IO.File.ReadAllLines(DirectoriApp + "\Data\" + "cinki.txt")
                                                    Dim stri As String = ""
                                                    For Each stri In textBox7.Lines
                                                        ' A line with no "|", such as a blank last line, holds no signature.
                                                        Dim indexss As Integer = stri.IndexOf("|"c)
                                                        If indexss < 0 Then Continue For
                                                        Dim objl As String = stri.Substring(0, indexss)
                                                        DatabaseArrayCRC.Add(objl)
                                                    Next
                                                End Sub)))
        Application.DoEvents()
        Thread.Sleep(1000)

        RunSplachForm.UpdateContent("Runing Windows Antivirus Light 2015", "", 4)
        Application.DoEvents()
        Thread.Sleep(1000)
        ' The main window is hidden on its own thread before the tray texts are set and the splash
        ' closes.
        EndInvoke(BeginInvoke(New MethodInvoker(AddressOf Hide)))
        RunSplachForm.UpdateContent("", "Started", 4)
        ' Only the balloon's texts are set here; FormEG_Load makes the tray icon visible and shows
        ' the balloon after the splash dialog returns.
        notifyIcon1.BalloonTipIcon = ToolTipIcon.Info
        notifyIcon1.BalloonTipTitle = "Windows Antivirus Light"
        notifyIcon1.BalloonTipText = "Antivirus Runing"
        notifyIcon1.Text = "Windows Antivirus Light 2015"
        ' LoadFirst, cleared in FormEG_Load, becomes True here, after every loading stage has run.
        LoadFirst = True
        Thread.Sleep(1000)
        ' Closing the splash ends the ShowDialog call in FormEG_Load, which then goes on while
        ' this thread starts the driver thread.
        RunSplachForm.Close()
        RunSplachForm.UpdateContent("", "", 5)

        ' DriverSert is already True when CallbackDriver begins, and because this is a background
        ' thread it does not keep the process alive once the window's thread ends.
        DriverSert = True
        threadDriver = New Thread(AddressOf CallbackDriver)
        threadDriver.Priority = ThreadPriority.Normal
        threadDriver.IsBackground = True
        threadDriver.Start()
    End Sub

    ''' <summary>
    ''' Attached during startup with an empty body, like the PowerModeChanged and TimerElapsed
    ''' handlers below.
    ''' </summary>
    Friend Sub SystemEvents_EventsThreadShutdown(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' The session ends: the lists and settings are saved as Exit saves them.
    ''' </summary>
    Friend Sub SystemEvents_SessionEnding(sender As Object, e As SessionEndingEventArgs)
        ShutDownAntivirus()
    End Sub

    Friend Sub SystemEvents_PowerModeChanged(sender As Object, e As PowerModeChangedEventArgs)
    End Sub

    Friend Sub SystemEvents_TimerElapsed(sender As Object, e As TimerElapsedEventArgs)
    End Sub

    ''' <summary>
    ''' Prepares the startup flags and threads, then blocks in the splash's modal dialog while
    ''' FirstLoadingThreadStart does all the loading, and after that shows the tray icon.
    ''' </summary>
    Friend Sub FormEG_Load(sender As Object, e As EventArgs)
        notifyIcon1.Visible = False
        LoadFirst = False
        ' With the cross-thread check turned off, the loading and scan threads can read and set
        ' controls directly, such as the notifyIcon1 texts and panel11.Height, without the
        ' InvalidOperationException that check raises.
        CheckForIllegalCrossThreadCalls = False
        ' threadAnalyzer is only created here, with Searching as its start method; this method
        ' does not start it.
        threadAnalyzer = New Thread(AddressOf Searching)
        FirstLoadingThread = New Thread(AddressOf FirstLoadingThreadStart)
        ' As a background thread, the loader does not keep the process running if the window's
        ' thread ends first.
        FirstLoadingThread.IsBackground = True
        FirstLoadingThread.Priority = ThreadPriority.Normal
        FirstLoadingThread.Start()
        ' ShowDialog returns only when the loading thread closes the splash.
        RunSplachForm.ShowDialog()
        ' The tray icon and its balloon are shown here, on the window's thread once the splash is
        ' closed: under Mono only the thread that shows them serves their clicks and closes them.
        notifyIcon1.Visible = True
        notifyIcon1.ShowBalloonTip(1000)
        ' The loading thread had the window hidden while Load was still running, and a form is shown
        ' once its Load returns, so the hide is made again after that.
        BeginInvoke(New MethodInvoker(AddressOf Hide))
    End Sub

    ''' <summary>
    ''' Returns True when the file has at least one of Archive, ReadOnly, Hidden or System set. The
    ''' ElseIf chain stops at the first match but gives the same answer as testing all four. A file
    ''' with none of these, such as one marked only Normal, is not scanned by EnumDirectories.
    ''' </summary>
    Friend Function IsAttr(info As FileInfo) As Boolean
        Dim Attr__ As Boolean = False
        If info.Attributes.HasFlag(FileAttributes.Archive) Then
            Attr__ = True
        ElseIf info.Attributes.HasFlag(FileAttributes.ReadOnly) Then
            Attr__ = True
        ElseIf info.Attributes.HasFlag(FileAttributes.Hidden) Then
            Attr__ = True
        ElseIf info.Attributes.HasFlag(FileAttributes.System) Then
            Attr__ = True
        End If
        Return Attr__
    End Function

    ''' <summary>
    ''' Appends the given text and a line break to the detection log; FileMode.Append creates the
    ''' file when it is missing. The startup loader counts these lines to fill label52 and size
    ''' panel9. EnumDirectories calls this on every signature match, even for a path it has already
    ''' detected.
    ''' </summary>
    Friend Sub AddDetectedLog(VRName As String)
        Dim fstream As New FileStream(LogFile, FileMode.Append, FileAccess.Write)
        Try
            Dim Writer As New StreamWriter(fstream)
            Writer.Write(VRName + Environment.NewLine)
            Writer.Close()
        Finally
            fstream.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Checks the files of one directory against the signature list, then, when IncludeSub is True,
    ''' recurses into each subdirectory. Each file with a flagged attribute and a listed extension
    ''' steps the counters and the progress bar and is hashed with MD5. On a match the file is
    ''' logged and added once to the detected threats, and the first detection opens the found
    ''' strip. Control updates go through Invoke, so this thread waits until the window's thread has
    ''' applied each one.
    ''' </summary>
    Friend Sub EnumDirectories(DInfo As System.IO.DirectoryInfo, IncludeSub As Boolean)
        ' As in Searching, the window's thread sets the texts and the progress bar.
        Invoke(New MethodInvoker(Sub() TotalCount.Text = ArrayListFL.Count))
        ' cnt is reset to 0 on every directory call, and TotalCount takes the current size of
        ' ArrayListFL.
        cnt = 0
        ' SmartEnum is a shared field, but subdirectories are entered only after this loop and its
        ' Finally have finished, so a recursive call never replaces the enumerator while this
        ' directory is being read; GetFiles lists only this directory's own files.
        SmartEnum = DInfo.GetFiles.GetEnumerator
        Try
            While SmartEnum.MoveNext
                ' A file that fails is skipped, and the scan goes on with the next one.
                Try
                Dim myFiles As IO.FileInfo = TryCast(SmartEnum.Current, IO.FileInfo)
                Dim curPath As String = myFiles.FullName
                If IsAttr(myFiles) Then
                    Dim UpperSm As String = PABCSystem.PABCSystem.UpperCase(curPath)
                    Dim ExfileX As String = PABCSystem.PABCSystem.ExtractFileExt(UpperSm)
                    ' The extension is upper-cased and looked up as a substring of one string of
                    ' dotted extensions, so a positive Pos result counts as listed; for
                    ' C:\x\lib.dll the text .DLL is found. Files that are not listed are not
                    ' counted, hashed or logged.
                    If PABCSystem.PABCSystem.Pos(ExfileX, ".EXE.DLL.OCX.SCR.COM.INF.PIF.CAB.MP3.SYS.ASF.BAS.JAR.CHM.CPL.HLP.CMD.ASP.BPL.DCP.DOS.DRV.AX.VXD.TSK.MOD.DAT.TSP.FMT.FLL.IME") > 0 Then
                        ' The 10 ms pause per listed file means that 1,000 listed files add at
                        ' least 10 seconds to a scan.
                        Thread.Sleep(10)
                        Invoke(New MethodInvoker(Sub()
                                                     ' Both labels hold numbers as text and VB converts
                                                     ' them for the arithmetic. With 25 scanned of 200,
                                                     ' the ratio is 12.5, which the Integer Value stores
                                                     ' as 12 under VB's round-half-to-even rule. A
                                                     ' failure here, as in any other step, skips only
                                                     ' this file.
                                                     ScannedCount.Text += 1
                                                     progressBar1.Value = ScannedCount.Text / TotalCount.Text * 100
                                                     label42.Text = progressBar1.Value.ToString + " %"
                                                     label11.Text = myFiles.Name
                                                 End Sub))

                        Dim FileMD5 As String = FileHasher.GetMD5(myFiles.FullName)
                        ' When the hash text is null or empty, no lookup is made and the file
                        ' counts as clean.
                        If Not String.IsNullOrEmpty(FileMD5) Then
                            ' IndexOf compares by string equality, so the hash text must match a
                            ' database entry exactly, letter case included, and the entries are
                            ' searched one by one.
                            Dim SignatureIndex As Integer = DatabaseArrayCRC.IndexOf(FileMD5)
                            If SignatureIndex >= 0 Then
                                AddDetectedLog(myFiles.FullName)
                                ' The log gets a line on every match, while DetectedFilesArray
                                ' keeps each path once, so a file found again in a later scan is
                                ' logged again but listed only once.
                                If Not DetectedFilesArray.Contains(myFiles.FullName) Then
                                    DetectedFilesArray.Add(myFiles.FullName)
                                    DetectedThreatAdd("(Signature)", "File", "", myFiles.FullName, "", "")
                                End If
                            End If
                        End If
                        ' panel11 lays out its link label when this text changes, so the window's thread sets it.
                        Invoke(New MethodInvoker(Sub() label10Found.Text = DetectedFilesArray.Count.ToString))

                        ' The found strip opens only while it is shorter than 38, so only the
                        ' first detection runs this block, and later detections skip it.
                        If DetectedFilesArray.Count > 0 Then
                            If panel11.Height < 38 Then

                                Dim ii As Integer
                                Const FoundBarHeight As Integer = 38
                                ' Starting from a height of 0, ii takes the values 0 through 37,
                                ' each one set with a 10 ms pause. On the next step the height
                                ' reaches 38, panel22 moves to the fixed top of 152, panel1_Paint
                                ' is attached and the strip repaints, about 39 steps or 0.4
                                ' seconds in all. While the strip grows, panel22 follows its
                                ' bottom edge.
                                ii = panel11.Height
                                If ii <= FoundBarHeight Then
                                    Do While True
                                        Thread.Sleep(10)
                                        ' Each step is made on the window's thread: from this thread the
                                        ' layout of panel6 could set the strip back to a height not yet
                                        ' updated, and could measure its link labels as the window paints them.
                                        If panel11.Height < FoundBarHeight Then
                                            Invoke(New MethodInvoker(Sub()
                                                                         panel11.Height = ii
                                                                         panel22.Top = panel11.Top + ii
                                                                     End Sub))
                                        End If
                                        If panel11.Height = FoundBarHeight Then
                                            Invoke(New MethodInvoker(Sub()
                                                                         panel11.Height = FoundBarHeight
                                                                         panel22.Top = 152
                                                                         AddHandler panel1.Paint, AddressOf panel1_Paint
                                                                         panel11.Refresh()
                                                                     End Sub))
                                            Exit Do
                                        End If
                                        If Not ii < FoundBarHeight Then Exit Do
                                        ii = ii + 1
                                    Loop
                                End If
                            End If
                        End If
                        ' label23 shows the two counts joined by a dash, such as 3 - 120,
                        ' refreshed after every listed file.
                        Invoke(New MethodInvoker(Sub() label23.Text = String.Concat(TemporaryFilesArray.Count.ToString + " - ", ArrayListFL.Count.ToString)))
                    End If
                End If
                Catch
                End Try
            End While
        Finally
            ' SmartEnum is cleared even when the enumerator itself throws, and always before any
            ' subdirectory is entered.
            SmartEnum = Nothing
        End Try

        ' A failure in one subdirectory, such as a folder that cannot be listed, is caught here so
        ' the other subdirectories are still scanned. A failure while listing this directory's own
        ' files or subdirectories goes up to the caller.
        If IncludeSub = True Then
            For Each DIT As System.IO.DirectoryInfo In DInfo.GetDirectories
                Try
                    ' Subdirectories are always scanned with IncludeSub set to True, so the whole
                    ' tree below DInfo is covered.
                    EnumDirectories(DIT, True)
                Catch
                End Try
            Next
        End If
    End Sub

End Class

End Namespace
