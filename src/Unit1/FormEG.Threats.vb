' Scans the system for each threat in THRLIST on a background thread, and also drives the window's
' threat editor, results list, menu animation and warning list. linkLabel4FastScan_Click clears
' the results, sets AnalyzeStarted and starts FastScan on ThreadThreats. For each threat, FastScan
' kills matching processes, then checks folders, files and registry keys, and reports each hit
' through DetectedThreatAdd, which fills both THRLISTTMP and listViewThrats. The scan thread hands
' its label, list and progress-bar changes to the window's thread through Invoke. The editor
' builds threats from five text boxes into THRLIST and comboBox1, which keep one shared order, and
' button1_Click writes THRLIST to ThreatDatabaseFile.
Imports System.IO
Imports System.Security.AccessControl
Imports System.Threading
Imports System.Threading.Thread
Imports egThreatResult
Imports System.Drawing.Drawing2D
Imports egMonitoring
Imports Microsoft.Win32

Namespace Unit1
Partial Public Class FormEG

    Inherits Form
    Implements EventsList

    'classic scan 
    Friend Sub FastScan()

        ' The base folders below are joined to each folder entry with a "\", but file entries are
        ' joined with no separator, so a file entry must start with "\" to land inside the folder.
        Dim localAppData As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        Dim localCommonPrograms As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonPrograms)
        Dim localStartMenu As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonStartMenu)
        Dim localCommonAppesData As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        Dim localAppesData As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        Dim localProgramFiles As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
        Dim localWindow As String = Environment.GetFolderPath(Environment.SpecialFolder.Windows)
        Dim Desktop As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        ' Each threat is handled in four passes in a fixed order: processes, folders, files,
        ' registry. The form fields set next hold the current threat, and AnalyzeStarted keeps the
        ' start link from launching a second scan that would overwrite them.
        For Each t As egThreatUP In THRLIST ' NATIVEROOTKIT

            ThreatObjectName = t.THRObjectName
            ThreatDirectory = t.THRDirectory
            ThreatFiles = t.THRFiles
            ThreatRegistry = t.THRRegistry
            ThreatProcess = t.THRProcess

            ' As in Searching, the window's thread sets the texts and the progress bar. With a
            ' String operand, + converts the label text to Double and adds numerically, so "3" + 1
            ' gives "4". This counter relies on the reset to "0" at the end of the previous scan.
            Invoke(New MethodInvoker(Sub()
                                         TotalCount.Text = THRLIST.Count
                                         ScannedCount.Text = ScannedCount.Text + 1
                                     End Sub))
            For Each thrProcessName As String In ThreatProcess

                ' The outer Try skips a name whose process listing fails. The inner Try skips a
                ' single process that cannot be read or killed, so the other processes with that
                ' name are still handled.
                Try
                    Dim allProcessi As System.Diagnostics.Process() = Diagnostics.Process.GetProcessesByName(thrProcessName)
                    For Each oneProcess As Diagnostics.Process In allProcessi
                        Try
                            ' GetProcessesByName has already filtered by name, and this case-blind
                            ' test repeats that check before anything is killed.
                            If oneProcess.ProcessName.ToUpper() = thrProcessName.ToUpper() Then

                                notifyIcon1.BalloonTipIcon = ToolTipIcon.Warning
                                notifyIcon1.BalloonTipTitle = "Detected Process"
                                ' The tray text holds at most 63 characters. If reading MainModule
                                ' throws, the process is still killed, and the inner Catch then
                                ' moves on to the next one.
                                Try
                                    notifyIcon1.Text = Strings.Left("Killing threat " & oneProcess.ProcessName & _
                                        Environment.NewLine & oneProcess.MainModule.FileName, 63)

                                    ' A new balloon closes the one before, which the window's thread
                                    ' may be closing at the same time, so that thread shows it.
                                    Invoke(New MethodInvoker(Sub() notifyIcon1.ShowBalloonTip(100)))
                                Finally
                                    oneProcess.Kill()
                                End Try
                            End If
                        Catch
                        End Try
                    Next
                Catch
                End Try
            Next

            For Each thrdir As String In ThreatDirectory

                ' Each folder entry is tried as given and then under seven base folders. For
                ' example, entry "Foo" under LocalApplicationData "C:\Users\U\AppData\Local" is
                ' checked as "C:\Users\U\AppData\Local\Foo". A found folder gives one "Directory"
                ' row plus a "File" row for each file beneath it.
                If System.IO.Directory.Exists(thrdir) Then
                    DetectedThreatAdd(ThreatObjectName, "Directory", thrdir, "", "", "")
                    EnumThreatFiles(ThreatObjectName, thrdir, True)
                End If

                If System.IO.Directory.Exists(localAppData & "\" & thrdir) Then
                    DetectedThreatAdd(ThreatObjectName, "Directory", localAppData & "\" & thrdir, "", "", "")
                    EnumThreatFiles(ThreatObjectName, localAppData & "\" & thrdir, True)
                End If

                If System.IO.Directory.Exists(localCommonPrograms & "\" & thrdir) Then
                    DetectedThreatAdd(ThreatObjectName, "Directory", localCommonPrograms & "\" & thrdir, "", "", "")
                    EnumThreatFiles(ThreatObjectName, localCommonPrograms & "\" & thrdir, True)

                End If

                If System.IO.Directory.Exists(localStartMenu & "\" & thrdir) Then
                    DetectedThreatAdd(ThreatObjectName, "Directory", localStartMenu & "\" & thrdir, "", "", "")
                    EnumThreatFiles(ThreatObjectName, localStartMenu & "\" & thrdir, True)

                End If

                If System.IO.Directory.Exists(localCommonAppesData & "\" & thrdir) Then
                    DetectedThreatAdd(ThreatObjectName, "Directory", localCommonAppesData & "\" & thrdir, "", "", "")
                    EnumThreatFiles(ThreatObjectName, localCommonAppesData & "\" & thrdir, True)

                End If

                If System.IO.Directory.Exists(localAppesData & "\" & thrdir) Then
                    DetectedThreatAdd(ThreatObjectName, "Directory", localAppesData & "\" & thrdir, "", "", "")
                    EnumThreatFiles(ThreatObjectName, localAppesData & "\" & thrdir, True)

                End If

                If System.IO.Directory.Exists(localProgramFiles & "\" & thrdir) Then
                    DetectedThreatAdd(ThreatObjectName, "Directory", localProgramFiles & "\" & thrdir, "", "", "")
                    EnumThreatFiles(ThreatObjectName, localProgramFiles & "\" & thrdir, True)

                End If

                If System.IO.Directory.Exists(localWindow & "\" & thrdir) Then
                    DetectedThreatAdd(ThreatObjectName, "Directory", localWindow & "\" & thrdir, "", "", "")
                    EnumThreatFiles(ThreatObjectName, localWindow & "\" & thrdir, True)

                End If

            Next

            For Each thr As String In ThreatFiles

                ' Entries starting with "C:\" are taken as full paths and skip the profile search
                ' below. Any other entry is also looked for by file name in the profiles.
                Dim strC As String = "C:\"
                If System.IO.File.Exists(thr) Then
                    DetectedThreatAdd(ThreatObjectName, "File", "", thr, "", "")
                    AddDetectedLog(thr)
                End If

                ' No separator is added here. "\tool.exe" under ApplicationData
                ' "C:\Users\U\AppData\Roaming" becomes "C:\Users\U\AppData\Roaming\tool.exe",
                ' while "tool.exe" would become "...Roamingtool.exe".
                If System.IO.File.Exists(localAppesData & thr) Then
                    DetectedThreatAdd(ThreatObjectName, "File", "", localAppesData & thr, "", "")
                    AddDetectedLog(localAppesData & thr)
                End If

                If System.IO.File.Exists(localAppData & thr) Then
                    DetectedThreatAdd(ThreatObjectName, "File", "", localAppData & thr, "", "")
                    AddDetectedLog(localAppData & thr)
                End If

                'Firefox 

                If thr.StartsWith(strC) = False Then

                    ' Walks two folder levels under the Profiles folder of ApplicationData and
                    ' compares each file name with the whole entry, ignoring case. A file name has
                    ' no "\", so only a bare entry such as "x.dll" can match. A missing folder
                    ' throws into the Catch, which ends the search for this entry.
                    Dim di As New System.IO.DirectoryInfo(localAppesData & "\Mozilla\Firefox\Profiles")
                    Try
                        For Each rDir As System.IO.DirectoryInfo In di.EnumerateDirectories
                            For Each rDirD As System.IO.DirectoryInfo In rDir.EnumerateDirectories
                                For Each rFile As System.IO.FileInfo In rDirD.EnumerateFiles
                                    ' The 30 ms pause is taken for each file visited: with 200
                                    ' files across the two levels, this entry adds about 6 seconds
                                    ' to the scan.
                                    Threading.Thread.Sleep(30)
                                    If rFile.Name.ToLower() = thr.ToLower() Then
                                        DetectedThreatAdd(ThreatObjectName, "File", "", rFile.FullName, "", "")
                                        AddDetectedLog(rFile.FullName)

                                    End If
                                Next
                            Next
                        Next
                    Catch
                    End Try
                End If
            Next

            For Each thrReg As String In ThreatRegistry


                Try
                    ' Entries look like "HKEY_CURRENT_USER\Software\Foo", optionally followed by
                    ' ";ValueName". An entry with no "\" gives sp = -1, so Substring throws and
                    ' the Catch skips it. A root name that GetHeader does not know gives Nothing,
                    ' and the OpenSubKey call on it also lands in the Catch.
                    Dim sp As Integer = thrReg.IndexOf("\"c)
                    Dim header As String = thrReg.Substring(0, sp) 'root key name, up to the first '\'
                    Dim subKeys As String = thrReg.Substring(sp + 1) 'the path after the root key
                    Dim hkroot As RegistryKey = Me.GetHeader(header)
                    ' The whole remainder, including any ";" part, is opened as one key path.
                    Dim foundKey As RegistryKey = hkroot.OpenSubKey(subKeys, RegistryKeyPermissionCheck.ReadWriteSubTree, RegistryRights.ReadPermissions)

                    ' The key handle is closed right after its row is added. When the key is
                    ' missing, foundKey is Nothing and only the value check below can still match.
                    If foundKey IsNot Nothing Then
                        DetectedThreatAdd(ThreatObjectName, "Registry", "", "", header & "\" & subKeys, "")
                        foundKey.Close()
                    End If

                    'se o subkey contiver ";" entao a key possui value verificar
                    If subKeys.Contains(";") Then ' se o subkey tem ";" entao verifica se tem o valor no reg

                        ' Worked through: "HKEY_CURRENT_USER\Software\Foo;Run" gives header
                        ' "HKEY_CURRENT_USER", getsubKeyses "Software\Foo" and remValue "Run". A
                        ' value named run, RUN or Run in that key makes a row, written back in the
                        ' entry's own form.
                        sp = subKeys.IndexOf(";"c)
                        Dim getsubKeyses As String = subKeys.Substring(0, sp)

                        Dim remValue As String = subKeys.Substring(sp + 1)
                        ' Only the value names are read, so the key is opened read-only.
                        Dim subkeyRem As RegistryKey = hkroot.OpenSubKey(getsubKeyses)

                        If subkeyRem IsNot Nothing Then

                            For Each v As String In subkeyRem.GetValueNames

                                ' A value matches when its name is remValue, ignoring case, as the
                                ' delete removes the value named remValue.
                                If String.Equals(remValue, v, StringComparison.OrdinalIgnoreCase) Then
                                    DetectedThreatAdd(ThreatObjectName, "Registry", "", "", header & "\" & getsubKeyses & ";" & remValue, "")
                                End If
                            Next
                            subkeyRem.Close()

                        End If

                    End If

                Catch
                End Try

            Next

            ' Percentage of threats done so far, taken from the two label texts converted to
            ' numbers. After 3 of 12 threats, 3 / 12 * 100 = 25, shown as "25 %".
            Invoke(New MethodInvoker(Sub()
                                         progressBar1.Value = Math.Round((ScannedCount.Text / TotalCount.Text * 100))
                                         label42.Text = progressBar1.Value.ToString() & " %"
                                     End Sub))
        Next
        ' Stop followed by Reset zeroes the elapsed time, so the next start begins at 00:00:00,
        ' matching the label15 text set below.
        ScanStopwatch.Stop()
        ScanStopwatch.Reset()
        ' As in Searching, the window's thread switches the timer off, makes the changes that
        ' lay out link labels and sets the texts.
        Invoke(New MethodInvoker(Sub()
                                     timer1.Enabled = False
                                     panel22.Visible = False
                                     progressBar1.Value = 0
                                     TotalCount.Text = "0"
                                     ScannedCount.Text = "0"
                                     label23.Text = ""
                                     label42.Text = ""
                                     label15.Text = "00:00:00"
                                 End Sub))

        Invoke(New MethodInvoker(Sub()
                                     linkLabel13.Visible = False
                                     linkLabel13CheckFiles.Visible = True
                                     button1DelThr.Visible = True
                                     button1StopScan.Visible = True
                                 End Sub))
        ' Cleared only after the controls are restored, so the start link and the menu opener
        ' accept a new request from here on.
        AnalyzeStarted = False


        ' With no hits panel11 is hidden; with hits it is shown 38 pixels tall. In both cases the
        ' result text stays 1.5 seconds. Sleep blocks only the scan thread, and a later Invoke
        ' clears the text.
        If THRLISTTMP.Count = 0 Then
            Invoke(New MethodInvoker(Sub()
                                         panel11.Visible = False
                                         label51.Text = "No Detected"
                                     End Sub))
            Sleep(1500)
            Invoke(New MethodInvoker(Sub() label51.Text = ""))
        End If

        If THRLISTTMP.Count > 0 Then
            Invoke(New MethodInvoker(Sub()
                                         panel11.Visible = True
                                         panel11.Height = 38
                                         label51.Text = "Found !"
                                     End Sub))
            Sleep(1500)
            Invoke(New MethodInvoker(Sub() label51.Text = ""))
        End If

        GC.Collect()


    End Sub

    ''' <summary>
    ''' A threat's part as a row of the results, its kind first ("File", "Directory" or "Registry"),
    ''' then the threat's name and the path or key; each row is also a threat in THRLISTTMP.
    ''' </summary>
    Friend Sub DetectedThreatAdd(ThreatName As String, Kind As String, DirectoryPath As String, FilePath As String, RegistryPath As String, ProcessName As String)
        ' The row text is the kind, which linkLabel13CheckFiles_Click tests for "File". The third
        ' column joins the four path arguments; each call in this class passes just one of them
        ' non-empty.
        Dim row As New ListViewItem(Kind)
        row.SubItems.Add(ThreatName)
        row.SubItems.Add(DirectoryPath & FilePath & RegistryPath & ProcessName)
        ' Each hit is stored as its own one-element threat, so THRLISTTMP gains one entry per row.
        ' FastScan reads its Count to choose between the "No Detected" and "Found !" texts.
        Dim threat As New egThreatUP
        threat.THRObjectName = ThreatName
        threat.THRDirectory = {DirectoryPath}
        threat.THRFiles = {FilePath}
        threat.THRRegistry = {RegistryPath}
        threat.THRProcess = {ProcessName}
        THRLISTTMP.Add(threat)
        ' The scans call this from their threads. The window's thread, which paints the list, adds
        ' the row and sets the count, as panelResultt lays out its link labels when it changes.
        Invoke(New MethodInvoker(Sub()
                                     listViewThrats.Items.Add(row)
                                     label25.Text = listViewThrats.Items.Count.ToString
                                 End Sub))
    End Sub

    ''' <summary>
    ''' Every file of a found threat folder, and of its subfolders when IncludeSub is set, is a
    ''' "File" row of that threat and a line of the log.
    ''' </summary>
    Friend Sub EnumThreatFiles(ThreatName As String, Folder As String, IncludeSub As Boolean)
        Try
            ' IncludeSub selects all nested folders or only the top one. GetFiles builds the full
            ' list before the loop starts, so a failure while listing, such as a denied subfolder,
            ' adds no row at all for this folder.
            For Each f As String In Directory.GetFiles(Folder, "*", If(IncludeSub, SearchOption.AllDirectories, SearchOption.TopDirectoryOnly))
                DetectedThreatAdd(ThreatName, "File", "", f, "", "")
                AddDetectedLog(f)
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The root key of a registry path's first part, such as HKEY_CURRENT_USER; Nothing for any
    ''' other name.
    ''' </summary>
    Friend Function GetHeader(RootName As String) As RegistryKey
        ' Names are matched exactly, case included, so "hkey_current_user" gives Nothing.
        Select Case RootName
            Case "HKEY_CLASSES_ROOT"
                Return Registry.ClassesRoot
            Case "HKEY_CURRENT_USER"
                Return Registry.CurrentUser
            Case "HKEY_LOCAL_MACHINE"
                Return Registry.LocalMachine
            Case "HKEY_USERS"
                Return Registry.Users
            Case "HKEY_CURRENT_CONFIG"
                Return Registry.CurrentConfig
        End Select
        Return Nothing
    End Function

    Friend Sub linkLabel4FastScan_Click(sender As Object, e As EventArgs)


        ' While a scan runs, the splash dialog is shown modally instead, so no second FastScan
        ' thread shares the scan fields.
        If AnalyzeStarted Then
            RunSplachForm.UpdateContentStp("Please wait to terminate !")
            RunSplachForm.ShowDialog()

        Else
            ' Results, THRLISTTMP and the status texts are cleared before AnalyzeStarted is set
            ' and the thread starts, so the counts FastScan reports cover only this run.
            listViewThrats.Items.Clear()
            THRLISTTMP.Clear()
            label38.Text = ""
            label51.Text = ""

            panel22.Visible = True
            AnalyzeStarted = True

            ' During the scan only linkLabel13 is offered; FastScan swaps these four back when it
            ' ends.
            linkLabel13.Visible = True
            linkLabel13CheckFiles.Visible = False
            button1DelThr.Visible = False
            button1StopScan.Visible = False


            ScanStopwatch.Start()
            timer1.Enabled = True
            ' IsBackground lets the program exit while a scan still runs. timer1 is started here
            ' with the stopwatch, and FastScan switches it off when it ends.
            ThreadThreats = New Thread(AddressOf FastScan)
            ThreadThreats.IsBackground = True
            ThreadThreats.Priority = ThreadPriority.Normal
            ThreadThreats.Start()
        End If
    End Sub

    ''' <summary>
    ''' Appends to textBox3, one per line, the full path of each file in DInfo that IsAttr accepts,
    ''' then walks the subfolders when IncludeSub is True. A folder whose files cannot be listed
    ''' adds nothing, but its subfolders are still visited, and the Try around each child keeps one
    ''' failing subfolder from stopping its siblings.
    ''' </summary>
    Friend Sub AutoAddDirFiles(ByVal DInfo As System.IO.DirectoryInfo, ByVal IncludeSub As Boolean)


        Try
            For Each File As System.IO.FileInfo In DInfo.GetFiles
                ' Try the Code, if it Fail, just go ahead
                Dim FullPath As String = File.FullName
                If IsAttr(File) Then

                    textBox3.AppendText(FullPath & Environment.NewLine)

                End If


            Next
        Catch

        End Try

        If IncludeSub = True Then
            For Each Dir As System.IO.DirectoryInfo In DInfo.GetDirectories
                Try
                    AutoAddDirFiles(Dir, True)
                Catch
                End Try

            Next
        End If

    End Sub

    Friend Sub linkLabel4AutoGet_Click(sender As Object, e As EventArgs)

        folderBrowserDialog1.Description = "Auto Get Files"

        folderBrowserDialog1.ShowNewFolderButton = False
        folderBrowserDialog1.RootFolder = Environment.SpecialFolder.Desktop

        Dim results As DialogResult
        results = folderBrowserDialog1.ShowDialog

        If results = DialogResult.OK Then

            Dim myPath As String
            myPath = folderBrowserDialog1.SelectedPath

            ' Only the last part of the chosen path goes into the Directory box: "D:\Tools\Kit"
            ' gives "Kit". The files found anywhere beneath it go into the Files box.
            Dim position2 As Integer = myPath.LastIndexOf("\"c)
            Dim nDName As String = myPath.Substring(position2 + 1)

            textBox2.AppendText(nDName)

            Dim DirInfo As New System.IO.DirectoryInfo(myPath)
            AutoAddDirFiles(DirInfo, True)

        End If
    End Sub

    ''' <summary>
    ''' Empties the five editor boxes; THRLIST and comboBox1 are left unchanged.
    ''' </summary>
    Friend Sub linkLabel4Clear_Click(sender As Object, e As EventArgs)

        textBox5.Text = ""
        textBox2.Text = ""
        textBox3.Text = ""
        textBox4.Text = ""
        textBox6.Text = ""

    End Sub

    ''' <summary>
    ''' Vertical gradient from the top edge to one pixel past the bottom. The rectangle reaches 20
    ''' pixels past the panel's width and height, so the whole panel is covered. The other paint
    ''' handlers below repeat this pattern with their own colours.
    ''' </summary>
    Friend Sub panel2_Paint(sender As Object, e As PaintEventArgs)

        Dim p1 As New Point(0, 0)
        Dim p2 As New Point(0, panel2.Height + 1)
        Dim proTit1 As Brush = New LinearGradientBrush(p1, p2, Color.Crimson, Color.Black)
        ' Erase the Background and Draws the Paint
        e.Graphics.FillRectangle(proTit1, New Rectangle(0, 0, panel2.Width + 20, panel2.Height + 20))
        ' The brush wraps a GDI+ object, so each paint disposes the one it created.
        proTit1.Dispose()
    End Sub

    Friend Sub comboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Fills the five editor boxes from the threat whose name is the selected item. Is compares
        ' references, so the match is the very string that button1AddThr_Click added to comboBox1
        ' from that threat. Lines shows each array entry on its own line.
        For Each t As egThreatUP In THRLIST

            If comboBox1.SelectedItem Is t.THRObjectName Then
                textBox5.Text = t.THRObjectName
                textBox2.Lines = t.THRDirectory
                textBox3.Lines = t.THRFiles
                textBox4.Lines = t.THRRegistry
                textBox6.Lines = t.THRProcess
            End If
        Next

    End Sub

    Friend Sub linkLabel4_Click(sender As Object, e As EventArgs)
        'expander
        If panel21.Height = 23 Then
            panel10.Height = 23
            panel12.Height = 23
            panel15.Height = 23
            panel31.Height = 23

            panel12.Top = panel10.Height + panel10.Top + 5
            panel15.Top = panel12.Height + panel12.Top + 5
            panel21.Top = panel15.Height + panel15.Top + 5
            panel21.Height = 175

            panel31.Top = panel21.Height + panel21.Top + 5
            button2Sgnat.Enabled = False

        ElseIf panel21.Height = 175 Then

            panel15.Top = panel12.Height + panel12.Top + 5
            panel21.Top = panel15.Height + panel15.Top + 5
            panel21.Height = 23
            panel31.Top = panel21.Height + panel21.Top + 5

        End If
    End Sub

    ''' <summary>
    ''' The Directory, Files and Registry sections of a threat: the section's own link expands it
    ''' and collapses the others, or collapses it when it is open, as linkLabel4_Click does for
    ''' Process.
    ''' </summary>
    Friend Sub ExpandThreatSection(section As Panel)
        ' Whether to open is read before all sections are collapsed, so a click on an already open
        ' section just closes it.
        Dim expand As Boolean = section.Height = 23
        For Each p As Panel In New Panel() {panel10, panel12, panel15, panel21, panel31}
            p.Height = 23
        Next
        If expand Then
            section.Height = 175
            button2Sgnat.Enabled = False
        End If
        ' Restacks the tops from panel10 down after the height change, using the same 5-pixel gap
        ' as linkLabel4_Click.
        panel12.Top = panel10.Height + panel10.Top + 5
        panel15.Top = panel12.Height + panel12.Top + 5
        panel21.Top = panel15.Height + panel15.Top + 5
        panel31.Top = panel21.Height + panel21.Top + 5
    End Sub

    Friend Sub linkLabel10_Click(sender As Object, e As EventArgs)
        ExpandThreatSection(panel10)
    End Sub

    Friend Sub linkLabel11_Click(sender As Object, e As EventArgs)
        ExpandThreatSection(panel12)
    End Sub

    Friend Sub linkLabel12_Click(sender As Object, e As EventArgs)
        ExpandThreatSection(panel15)
    End Sub

    ''' <summary>
    ''' Add Threat: the name of textBox5 with the lines of the four sections, listed in comboBox1
    ''' under the same name string, so that picking it finds it.
    ''' </summary>
    Friend Sub button1AddThr_Click(sender As Object, e As EventArgs)
        ' A fresh object is assigned each time, so the threat already stored in THRLIST keeps its
        ' own entries. Each array is the box's Lines, one entry per line.
        NewTHR = New egThreatUP
        NewTHR.THRObjectName = textBox5.Text
        NewTHR.THRDirectory = textBox2.Lines
        NewTHR.THRFiles = textBox3.Lines
        NewTHR.THRRegistry = textBox4.Lines
        NewTHR.THRProcess = textBox6.Lines
        THRLIST.Add(NewTHR)
        comboBox1.Items.Add(NewTHR.THRObjectName)
        label45.Text = THRLIST.Count.ToString
    End Sub

    ''' <summary>
    ''' comboBox1 lists THRLIST in its order, so the picked index is the threat's index.
    ''' </summary>
    Friend Sub linkLabel13RemoveThrData_Click(sender As Object, e As EventArgs)
        ' With nothing picked, SelectedIndex is -1 and nothing is removed. The same index is
        ' removed from both lists so their orders stay aligned.
        Dim picked As Integer = comboBox1.SelectedIndex
        If picked >= 0 Then
            THRLIST.RemoveAt(picked)
            comboBox1.Items.RemoveAt(picked)
            label45.Text = THRLIST.Count.ToString
        End If
    End Sub

    ''' <summary>
    ''' Save Database: THRLIST written as the start reads it.
    ''' </summary>
    Friend Sub button1_Click(sender As Object, e As EventArgs)
        ' File.Create truncates any existing database before the single Serialize call writes the
        ' whole list.
        Dim DatabaseStream As FileStream = File.Create(ThreatDatabaseFile)
        Dim Writer As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Writer.Serialize(DatabaseStream, THRLIST)
        DatabaseStream.Close()
    End Sub

    Friend Sub panel6SmartScan_Paint(sender As Object, e As PaintEventArgs)
        Dim p1 As New Point(0, 0)
        Dim p2 As New Point(0, panel6SmartScan.Height + 1)
        Dim proTit1 As Brush = New LinearGradientBrush(p1, p2, Color.LightSeaGreen, Color.Black)
        ' Erase the Background and Draws the Paint
        e.Graphics.FillRectangle(proTit1, New Rectangle(0, 0, panel6SmartScan.Width + 20, panel6SmartScan.Height + 20))
        proTit1.Dispose()

    End Sub

    Friend Sub panel6CustomScan_Paint(sender As Object, e As PaintEventArgs)
        Dim p1 As New Point(0, 0)
        Dim p2 As New Point(0, panel6CustomScan.Height + 1)
        Dim proTit1 As Brush = New LinearGradientBrush(p1, p2, Color.LightSeaGreen, Color.Black)
        ' Erase the Background and Draws the Paint
        e.Graphics.FillRectangle(proTit1, New Rectangle(0, 0, panel6CustomScan.Width + 20, panel6CustomScan.Height + 20))
        proTit1.Dispose()

    End Sub

    Friend Sub panel7_Paint(sender As Object, e As PaintEventArgs)
        Dim p1 As New Point(0, 0)
        Dim p2 As New Point(0, panel7.Height + 1)
        Dim proTit1 As Brush = New LinearGradientBrush(p1, p2, Color.LightSeaGreen, Color.Black)
        ' Erase the Background and Draws the Paint
        e.Graphics.FillRectangle(proTit1, New Rectangle(0, 0, panel7.Width + 20, panel7.Height + 20))
        proTit1.Dispose()
    End Sub

    Friend Sub panel11_Paint(sender As Object, e As PaintEventArgs)
        Dim p1 As New Point(0, 0)
        Dim p2 As New Point(0, panel11.Height + 1)
        Dim proTit1 As Brush = New LinearGradientBrush(p1, p2, Color.Red, Color.Black)
        ' Erase the Background and Draws the Paint
        e.Graphics.FillRectangle(proTit1, New Rectangle(0, 0, panel11.Width + 20, panel11.Height + 20))
        proTit1.Dispose()
    End Sub

    Friend Sub panel1_Paint(sender As Object, e As PaintEventArgs)
        Dim p1 As New Point(0, 0)
        Dim p2 As New Point(0, panel1.Height + 1)
        Dim proTit1 As Brush = New LinearGradientBrush(p1, p2, Color.Red, Color.Black)
        ' Erase the Background and Draws the Paint
        e.Graphics.FillRectangle(proTit1, New Rectangle(0, 0, panel1.Width + 20, panel1.Height + 20))
        proTit1.Dispose()
    End Sub

    Friend Sub panel8_Paint(sender As Object, e As PaintEventArgs)
        Dim p1 As New Point(0, 0)
        Dim p2 As New Point(0, panel8.Height + 1)
        Dim proTit1 As Brush = New LinearGradientBrush(p1, p2, Color.AliceBlue, Color.White)
        ' Erase the Background and Draws the Paint
        e.Graphics.FillRectangle(proTit1, New Rectangle(0, 0, panel8.Width + 20, panel8.Height + 20))
        proTit1.Dispose()

    End Sub

    Friend Sub panel9_Paint(sender As Object, e As PaintEventArgs)
        Dim p1 As New Point(0, 0)
        Dim p2 As New Point(0, panel9.Height + 1)
        Dim proTit1 As Brush = New LinearGradientBrush(p1, p2, Color.Red, Color.Black)
        ' Erase the Background and Draws the Paint
        e.Graphics.FillRectangle(proTit1, New Rectangle(0, 0, panel9.Width + 20, panel9.Height + 20))
        proTit1.Dispose()
    End Sub

    Friend Sub checkBox1ForceProtect_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Friend Sub button2BlockFile_Click(sender As Object, e As EventArgs)
        ' The main window is hidden while the modal dialog is open and shown again when it closes;
        ' button2RunService_Click works the same way.
        Me.Hide()
        FileBlockForce.ShowDialog()
        Me.Show()
    End Sub

    ''' <summary>
    ''' Delete tool: the chosen file is deleted as the threat delete does it, or queued for the
    ''' next restart when it stays.
    ''' </summary>
    Friend Sub button2RunFile_Click(sender As Object, e As EventArgs)
        If openFileDialog1.ShowDialog() = DialogResult.OK Then
            DeleteThrFile(openFileDialog1.FileName)
            If File.Exists(openFileDialog1.FileName) Then
                DeleteAtRestart(openFileDialog1.FileName)
            End If
            ' The flag is cleared after the message so the next delete does not repeat it.
            If RedemareWindows = True Then
                MessageBox.Show("Please restart windows to complete delete threats", "Redemarre to delete", MessageBoxButtons.OK, MessageBoxIcon.Information)
                RedemareWindows = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' View Log: the detection log window; its deletes change the log, so the count is read again.
    ''' </summary>
    Friend Sub linkLabel2_Click(sender As Object, e As EventArgs)
        LogForm1.ShowDialog()
        ' The log holds one detection per line, so the line count is the number shown. Without a
        ' log file, label52 keeps its last text.
        If File.Exists(LogFile) Then
            label52.Text = File.ReadAllLines(LogFile).Length.ToString
        End If
    End Sub

    Friend Sub checkBox1Topmost_CheckedChanged(sender As Object, e As EventArgs)
        Me.TopMost = checkBox1Topmost.Checked
    End Sub

    ''' <summary>
    ''' Startup: the program is named under the current user's Run key, which starts it at logon.
    ''' </summary>
    Friend Sub checkBox1Startup_CheckedChanged(sender As Object, e As EventArgs)
        ' CreateSubKey opens the Run key, or creates it, with write access for both branches.
        Dim runKey As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
        If checkBox1Startup.Checked = True Then
            runKey.SetValue("Antivirus EG", Application.ExecutablePath)
        Else
            ' Passing False makes removing an absent value a no-op instead of an error.
            runKey.DeleteValue("Antivirus EG", False)
        End If
        runKey.Close()
    End Sub

    Friend Sub button2RunService_Click(sender As Object, e As EventArgs)
        Me.Hide()
        ETLServiceCNR.ShowDialog()
        Me.Show()
    End Sub

    Friend Sub linkLabel13CheckFiles_Click(sender As Object, e As EventArgs)

        ' Ticks every row whose text is "File", the kind DetectedThreatAdd writes there; folder
        ' and registry rows are left as they are.
        For Each thr As ListViewItem In listViewThrats.Items

            If thr.Text = "File" Then
                thr.Checked = True
            End If

        Next
    End Sub

    Friend Sub FormEG_Paint(sender As Object, e As PaintEventArgs)
    End Sub

    Friend Sub panel22_Paint(sender As Object, e As PaintEventArgs)
        'proc bar
        Dim p1 As New Point(0, 0)
        Dim p2 As New Point(0, panel22.Height + 1)
        Dim proTit1 As Brush = New LinearGradientBrush(p1, p2, Color.White, Color.WhiteSmoke)
        e.Graphics.FillRectangle(proTit1, New Rectangle(0, 0, panel22.Width + 20, panel22.Height + 20))
        proTit1.Dispose()
    End Sub

    Friend Sub panel23_Paint(sender As Object, e As PaintEventArgs)
        Dim p1 As New Point(0, 0)
        Dim p2 As New Point(0, panel23.Height + 1)
        Dim proTit1 As Brush = New LinearGradientBrush(p1, p2, Color.AliceBlue, Color.White)
        ' Erase the Background and Draws the Paint
        e.Graphics.FillRectangle(proTit1, New Rectangle(0, 0, panel23.Width + 20, panel23.Height + 20))
        proTit1.Dispose()
    End Sub

    Friend Sub panel24_Paint(sender As Object, e As PaintEventArgs)
        Dim p1 As New Point(0, 0)
        Dim p2 As New Point(0, panel24.Height + 1)
        Dim proTit1 As Brush = New LinearGradientBrush(p1, p2, Color.Black, Color.LightSeaGreen)
        ' Erase the Background and Draws the Paint
        e.Graphics.FillRectangle(proTit1, New Rectangle(0, 0, panel24.Width + 20, panel24.Height + 20))
        proTit1.Dispose()
    End Sub

    Friend Sub panel25_Paint(sender As Object, e As PaintEventArgs)
        Dim p1 As New Point(0, 0)
        Dim p2 As New Point(0, panel25.Height + 1)
        Dim proTit1 As Brush = New LinearGradientBrush(p1, p2, Color.Black, Color.Red)
        ' Erase the Background and Draws the Paint
        e.Graphics.FillRectangle(proTit1, New Rectangle(0, 0, panel25.Width + 20, panel25.Height + 20))
        proTit1.Dispose()

    End Sub

    Friend Sub RestorePanelMain()

        ' Shrinks panel1 from 70 to 25 one pixel per pass inside this single call. Trace: i runs
        ' 70, 69, ... 26, setting each as the height; then i = 25 sets the final height, shows
        ' label53 as the handle for reopening and exits.
        If panel1.Height = 70 Then
            Dim y As Integer = 25
            Dim i As Integer
            i = panel1.Height
            If i >= y Then
                While (True)
                    If i > 25 Then
                        panel1.Height = i
                    End If
                    If i = 25 Then
                        panel1.Height = 25
                        label53.Visible = True
                    End If
                    If i <= y Then
                        Exit While
                    End If
                    i = i - 1
                End While

            End If
        End If
    End Sub

    Friend Sub AutoScrollPanelMain()

        ' While a scan runs, the menu stays closed and the splash dialog asks to stop the scan
        ' first.
        If AnalyzeStarted Then
            RunSplachForm.UpdateContentStp("Please Stop Analyzer !")
            RunSplachForm.ShowDialog()

        ElseIf AnalyzeStarted = False Then 'scale UP

            ' Grows panel1 from 25 to 70 one pixel per pass. The tests read the real height, so
            ' the last pass (i = 70, height 69) sets 70, hides label53 and exits.
            If panel1.Height = 25 Then
                Dim y As Integer = 70
                Dim i As Integer
                i = panel1.Height

                If i <= y Then

                    While (True)
                        If panel1.Height < 70 Then
                            panel1.Height = i
                        End If
                        If panel1.Height = 70 Then
                            panel1.Height = 70
                            label53.Visible = False
                        End If
                        If i >= y Then
                            Exit While
                        End If
                        i = i + 1
                    End While

                End If
            End If

        End If
    End Sub

    Friend Sub panel1_MouseEnter(sender As Object, e As EventArgs)
        ' Entering panel1 opens the menu only when checkBox1AutoScrollMenu is ticked. Entering
        ' label53 or calling Panel1ScrollDown opens it either way, and entering panels 2, 3, 4 or
        ' 13 closes it.
        If checkBox1AutoScrollMenu.Checked Then
            AutoScrollPanelMain()
        End If
    End Sub

    Friend Sub panel3_MouseEnter(sender As Object, e As EventArgs)
        RestorePanelMain()
    End Sub

    Friend Sub panel13_MouseEnter(sender As Object, e As EventArgs)
        RestorePanelMain()

    End Sub

    Friend Sub panel2_MouseEnter(sender As Object, e As EventArgs)
        RestorePanelMain()

    End Sub

    Friend Sub label53_MouseEnter(sender As Object, e As EventArgs)
        AutoScrollPanelMain()
    End Sub

    Friend Sub panel4_MouseEnter(sender As Object, e As EventArgs)
        RestorePanelMain()
    End Sub

    Friend Sub linkLabel13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Switches the main area to panel14 and hides the other pages and the results panel. This
        ' link is the one left visible while FastScan runs.
        panel13.Visible = False
        panel14.Visible = True

        panel5.Visible = False

        panel16.Visible = False

        panel17.Visible = False
        panel18.Visible = False
        panel19.Visible = False

        panelResultt.Visible = False

    End Sub

    Friend Sub Panel1ScrollDown(sender As Object, e As EventArgs)
        AutoScrollPanelMain()

    End Sub

    Friend Sub panel24_Click(sender As Object, e As EventArgs)
        ' Two-tab switch: panel24 shows panel26 and panel25 shows panel27. The chosen tab's label
        ' turns black and the other turns white.
        panel26.Visible = True
        label26.ForeColor = Color.Black
        panel27.Visible = False
        label20.ForeColor = Color.White
    End Sub

    Friend Sub panel25_Click(sender As Object, e As EventArgs)
        panel26.Visible = False
        label26.ForeColor = Color.White
        panel27.Visible = True
        label20.ForeColor = Color.Black
    End Sub

    Friend Sub ShowWarningMessage()
        ' One row per warning: the path, then the hash text, both read from Wilcard1. The same
        ' path is added to str_Log_ListTMP under its lock, so code taking the same lock never sees
        ' a half-done add.
        Dim item As New ListViewItem(Wilcard1.WarningFile)
        item.SubItems.Add(Wilcard1.WarningFileMD5)
        ListviewGuWarning.Items.Add(item)


        ' The window is shown only when hidden, so repeated warnings reuse the one window.
        If frmProcessWARNING.Visible = False Then
            frmProcessWARNING.Show()
        End If
        SyncLock str_Log_ListTMP
            str_Log_ListTMP.Add(Wilcard1.WarningFile)
        End SyncLock
    End Sub

    Friend Sub frmProcessWARNING_FormClosing(sender As Object, e As FormClosingEventArgs)
        ' Closing is cancelled and the window hidden instead, so the same instance survives for
        ' ShowWarningMessage to show again.
        e.Cancel = True
        frmProcessWARNING.Hide()
    End Sub

    Friend Sub frmProcessWARNING_Load(sender As Object, e As EventArgs)

        ' Clips the window to a rectangle whose corners are rounded by a 10 by 10 ellipse. False
        ' skips an immediate redraw, since Load runs before the window is first shown.
        Dim region As Integer = CreateRoundRectRgn(0, 0, frmProcessWARNING.Width, frmProcessWARNING.Height, 10, 10)
        SetWindowRgn(frmProcessWARNING.Handle,
     region,
     False)
    End Sub

    Friend Sub Button1WarningDel_Click(sender As Object, e As EventArgs)
        ' Each warning path is deleted as a file, queued for restart if it is still there, and
        ' removed as a folder tree if it names one; its row is then dropped.
        For Each warningRes As ListViewItem In ListviewGuWarning.Items
            Dim fi As New IO.FileInfo(warningRes.Text)

            DeleteThrFile(warningRes.Text)

            ' fi.Exists is first read here, after DeleteThrFile, because FileInfo loads its state
            ' lazily. So DeleteAtRestart runs only when that first attempt left the file in place.
            If fi.Exists Then
                DeleteAtRestart(warningRes.Text)
            End If

            ' A path that names a folder is removed with all its contents. If that fails, the
            ' folder stays but the row is still dropped.
            If System.IO.Directory.Exists(warningRes.Text) Then
                Try
                    Directory.Delete(warningRes.Text, True)
                Catch
                End Try
            End If
            warningRes.Remove()
        Next

        ' Same restart notice as the delete tool, shown once for the whole batch.
        If RedemareWindows Then
            MessageBox.Show("Please restart windows to complete delete threats",
                            "Redemarre to delete", MessageBoxButtons.OK, MessageBoxIcon.Information)
            RedemareWindows = False
        End If

    End Sub

End Class
End Namespace
