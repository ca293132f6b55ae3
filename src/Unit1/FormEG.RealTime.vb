' Handles change notifications from a file monitor and acts on any file whose MD5 hash is in the
' loaded signature list, by quarantining it, deleting it or warning about it according to three
' check boxes. The rest of the partial form supports this: gradient painting for panels and
' labels, hover-to-click navigation, dragging the borderless window, collapsing and expanding the
' settings panels, and saving the signature text. A background scan matches warned file paths
' against programs listed under the Internet Explorer elevation policy key. It reports each match
' as both a file and a registry threat. The three action check boxes exclude one another through
' their CheckedChanged handlers.
Imports System.IO
Imports System.Threading
Imports System.ServiceProcess
Imports Microsoft.Win32
Imports System.Reflection
Imports System.ComponentModel.Design
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports WAMFTQ2015
Namespace Unit1
Partial Public Class FormEG
    Inherits System.Windows.Forms.Form
    Implements egMonitoring.EventsList

    ''' <summary>
    ''' Runs once per change notification. It filters on the name and lowercased extension before
    ''' hashing, so "Report.LOG" and "x.TMP" are skipped and a file with no extension is never
    ''' hashed.
    ''' </summary>
    Public Sub OnChanged(source As Object, e As FileSystemEventArgs) Implements egMonitoring.EventsList.OnChanged

        Dim fi As New System.IO.FileInfo(e.FullPath)

        Dim sEXT As String = fi.Extension.ToLower()


        If fi.Name <> "AETLControllWin32.dll" And fi.Name <> "BETLControllWin32.dll" And fi.Name <> "LogDetected.txt" Then
            If sEXT <> "" And sEXT <> ".tmp" And sEXT <> ".pf" And sEXT <> ".lnk" And sEXT <> ".log" And sEXT <> ".dat" Then


                ' An empty or missing hash ends the handling, so a file that could not be hashed
                ' is left alone.
                Dim MD5 As String = FileHasher.GetMD5(e.FullPath)
                If String.IsNullOrEmpty(MD5) = False Then
                    If DatabaseArrayCRC.Contains(MD5) Then
                        ' Through the CheckedChanged handlers below, at most one of the three
                        ' actions is checked, so a matching file is normally quarantined, deleted
                        ' or warned about, not several at once.
                        If checkBox1.Checked Then

                            Try
                                ' If the file has already gone by the time the event is handled,
                                ' nothing is moved and nothing is logged.
                                If fi.Exists Then
                                    ' Every occurrence of the extension text, as the name writes it,
                                    ' is replaced with "0", e.g. "setup.exe" becomes "setup0" and
                                    ' "SETUP.EXE" becomes "SETUP0".
                                    QuarantineFiles.MoveToQuarantine(e.FullPath, "C:\PABCWork.NET\Antivirus EG\Quarantine\" & fi.Name.Replace(fi.Extension, "0"), True, False)
                                    ListboxMonitor.Items.Add(String.Format("{0}         {1}      {2}", "Quarantine", DateTime.Now.ToString(), e.FullPath))

                                End If
                            Catch
                                ' Any exception from the move lands here, so the file stays where
                                ' it was and only this line is logged.
                                ListboxMonitor.Items.Add(String.Format("{0}         {1}      {2}", "Not Quarantined", DateTime.Now.ToString(), e.FullPath))
                            End Try
                        End If
                        If checkBox3.Checked Then
                            ' A failed delete, for example on a locked file, is logged as "Not
                            ' Deleted" rather than raised.
                            If fi.Exists Then
                                Try
                                    fi.Delete()
                                    ListboxMonitor.Items.Add(String.Format("{0}         {1}      {2}", "Deleted ", DateTime.Now.ToString(), e.FullPath))
                                Catch
                                    ListboxMonitor.Items.Add(String.Format("{0}         {1}      {2}", "Not Deleted", DateTime.Now.ToString(), e.FullPath))
                                End Try
                            End If
                        End If
                        If checkBox2.Checked Then


                            ' A failure to queue the warning is swallowed, but the "Warning ! "
                            ' line has already been added by then.
                            Try
                                ListboxMonitor.Items.Add(String.Format("{0}         {1}      {2}", "Warning ! ", DateTime.Now.ToString(), e.FullPath))
                                ' BeginInvoke returns at once and runs the warning later on the
                                ' thread that owns the form's handle; both fields are set there,
                                ' just before ShowWarningMessage lists them, so a later change
                                ' does not overwrite them first.
                                Me.BeginInvoke(New MethodInvoker(Sub()
                                                                     Wilcard1.WarningFile = fi.FullName
                                                                     Wilcard1.WarningFileMD5 = MD5
                                                                     ShowWarningMessage()
                                                                 End Sub))
                            Catch
                            End Try

                        End If





                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Renames are ignored, so a flagged file renamed in place raises no action from this handler.
    ''' </summary>
    Public Sub OnRenamed(source As Object, e As RenamedEventArgs) Implements egMonitoring.EventsList.OnRenamed

    End Sub
    ''' <summary>
    ''' Sized from label60 rather than panel30. The gradient runs from the top to one pixel below
    ''' the label's height, and the rectangle overshoots by 20 pixels, so the whole visible area is
    ''' filled.
    ''' </summary>
    Public Sub panel30_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs)
        Dim Point1 As New Point(0, 0)
        Dim Point2 As New Point(0, label60.Height + 1)
        Dim b As Brush = New Drawing2D.LinearGradientBrush(Point1, Point2, Color.LightSeaGreen, Color.Black)
        e.Graphics.FillRectangle(b, New Rectangle(0, 0, label60.Width + 20, label60.Height + 20))
        b.Dispose()
    End Sub

    Public Sub linkLabel14_Click(sender As System.Object, e As System.EventArgs)
        frmProcessMonitoring.Visible = True
    End Sub
    Public Sub linkLabel17AddProcees_Click(sender As System.Object, e As System.EventArgs)
        frmProcessAddAB.ShowDialog()
    End Sub

    Public Sub panel3_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs)
        Dim Point1 As New Point(0, 0)
        Dim Point2 As New Point(0, panel3.Height + 1)
        Dim b As Brush = New Drawing2D.LinearGradientBrush(Point1, Point2, Color.Black, Color.Crimson)
        e.Graphics.FillRectangle(b, New Rectangle(0, 0, panel3.Width + 20, panel3.Height + 20))
        b.Dispose()
    End Sub

    ''' <summary>
    ''' With auto-click on, hovering acts as clicking. The handlers below pass Nothing for sender
    ''' and e, so the click handlers they reach must not use either argument.
    ''' </summary>
    Public Sub linkLabel9_MouseEnter(sender As System.Object, e As System.EventArgs)
        If checkBox1AutoClick.Checked Then
            linkLabel9_Click(Nothing, Nothing)

        End If
    End Sub

    Public Sub linkLabel14_MouseEnter(sender As System.Object, e As System.EventArgs)

        If checkBox1AutoClick.Checked Then
            linkLabel14_Click(Nothing, Nothing)

        End If

    End Sub

    ''' <summary>
    ''' Hovering linkLabel17 runs linkLabel6's click, and linkLabel16 and linkLabel15 likewise run
    ''' linkLabel7 and linkLabel5.
    ''' </summary>
    Public Sub linkLabel17_MouseEnter(sender As System.Object, e As System.EventArgs)
        If checkBox1AutoClick.Checked Then
            linkLabel6_Click(Nothing, Nothing)

        End If
    End Sub
    Public Sub linkLabel16_MouseEnter(sender As System.Object, e As System.EventArgs)
        If checkBox1AutoClick.Checked Then
            linkLabel7_Click(Nothing, Nothing)

        End If
    End Sub
    Public Sub linkLabel15_MouseEnter(sender As System.Object, e As System.EventArgs)
        If checkBox1AutoClick.Checked Then
            linkLabel5_Click(Nothing, Nothing)

        End If
    End Sub
    Public Sub linkLabel8_MouseEnter(sender As System.Object, e As System.EventArgs)
        If checkBox1AutoClick.Checked Then
            linkLabel8_Click(Nothing, Nothing)

        End If
    End Sub
    Public Sub linkLabel2Smart_MouseEnter(sender As System.Object, e As System.EventArgs)
        If checkBox1AutoClick.Checked Then
            linkLabel2Smart_Click(Nothing, Nothing)

        End If
    End Sub
    Public Sub linkLabel4Home_MouseEnter(sender As System.Object, e As System.EventArgs)
        If checkBox1AutoClick.Checked Then
            linkLabel4Home_Click(Nothing, Nothing)

        End If
    End Sub

    ''' <summary>
    ''' With auto-click on, merely hovering the exit button runs its click handler.
    ''' </summary>
    Public Sub button1exit_MouseEnter(sender As System.Object, e As System.EventArgs)
        If checkBox1AutoClick.Checked Then
            button1exit_Click(Nothing, Nothing)

        End If
    End Sub



    ''' <summary>
    ''' Runs on the background thread started by linkLabel18_Click. Nothing happens when
    ''' str_Log_ListTMP is empty.
    ''' </summary>
    Public Sub ScanTodayAll()



        If str_Log_ListTMP.Count > 0 Then

            Dim regKeyToMonitor As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Internet Explorer\Low Rights\ElevationPolicy" ' Registry to Modify

            ' Splits at the first backslash, giving the hive name "HKEY_LOCAL_MACHINE" for
            ' GetHeader and the rest as the path below it.
            Dim p As Integer = regKeyToMonitor.IndexOf("\"c)
            'The registry key to monitor
            Dim HKEY As String = regKeyToMonitor.Substring(0, p)


            Dim SubPath As String = regKeyToMonitor.Substring(p + 1)


            Dim RegKEY As RegistryKey = GetHeader(HKEY)
            ' An empty list when the policy key is missing, so the inner loop finds no matches.
            Dim ALimport As ArrayList = GetPathFromRegistry(RegKEY, SubPath)


            For Each warnedPath As String In str_Log_ListTMP

                Dim warnedFile As New FileInfo(warnedPath)
                Dim warnedDay As String = GetCreatedTime(warnedFile.CreationTime.ToString())




                For Each entry As String In ALimport

                    ' Every entry from GetPathFromRegistry has the form "path;key", so the text
                    ' before the semicolon is the program path and the text after it is the policy
                    ' subkey.
                    Dim valPos As Integer = entry.IndexOf(";"c)
                    Dim legalProgram As String = entry.Substring(0, valPos)

                    Dim programFile As New FileInfo(legalProgram)

                    Dim programDay As String = GetCreatedTime(programFile.CreationTime.ToString())
                    ' The comparison ignores case, so "C:\Tools\A.exe" matches "c:\tools\a.exe". A
                    ' match is reported twice, once as the file and once as its policy key.
                    If warnedFile.FullName.ToLower = programFile.FullName.ToLower Then
                        If warnedDay = programDay Then

                            DetectedThreatAdd("(Today Created)", "File", "", warnedFile.FullName, "", "")
                            Dim RegistryEvent As String = entry.Substring(valPos + 1)
                            DetectedThreatAdd("(Today Created)", "Registry", "", "", RegistryEvent, "")

                        End If

                    End If

                Next

            Next

            If THRLISTTMP.Count = 0 Then
            End If
            If THRLISTTMP.Count > 0 Then
                ' Only a nonzero count is written, so an empty result leaves the previous label
                ' text in place.
                ' Set on the window's thread, as panel6 lays out its link labels when it changes.
                Invoke(New MethodInvoker(Sub() label51.Text = THRLISTTMP.Count.ToString()))
            End If


        End If
    End Sub
    ''' <summary>
    ''' The day of a time given as text, so that two times of the same day give the same text.
    ''' </summary>
    Public Function GetCreatedTime(DateText As String) As String
        ' The text is parsed with the current culture, the same one ToString used, and only the
        ' short date part is kept, so times on the same day compare equal.
        Return DateTime.Parse(DateText).ToShortDateString()
    End Function

    ''' <summary>
    ''' One "programPath;registryKey" entry for each program that a subkey of SubPath names by its
    ''' AppPath and AppName values, as the elevation policies do; the registry part is that subkey.
    ''' </summary>
    Public Function GetPathFromRegistry(RootKey As RegistryKey, SubPath As String) As ArrayList
        Dim programs As New ArrayList
        ' Nothing when the subkey does not exist, which leaves the list empty.
        Dim parentKey As RegistryKey = RootKey.OpenSubKey(SubPath)
        If parentKey IsNot Nothing Then
            For Each name As String In parentKey.GetSubKeyNames()
                Dim programKey As RegistryKey = parentKey.OpenSubKey(name)
                Dim appPath As Object = programKey.GetValue("AppPath")
                Dim appName As Object = programKey.GetValue("AppName")
                If appPath IsNot Nothing AndAlso appName IsNot Nothing Then
                    ' The two values are combined as text, so an AppPath of "C:\Tools" and an
                    ' AppName of "a.exe" give "C:\Tools\a.exe". programKey.Name is the full key
                    ' path, including the hive.
                    programs.Add(Path.Combine(appPath, appName) & ";" & programKey.Name)
                End If
            Next
        End If
        Return programs
    End Function

    Public Sub linkLabel18_Click(sender As System.Object, e As System.EventArgs)

        ' Each click starts a new scan thread and overwrites the field. As a background thread, it
        ' does not keep the process alive when the form closes.
        ThreadThreats = New Thread(AddressOf ScanTodayAll)
        ThreadThreats.IsBackground = True
        ThreadThreats.Priority = ThreadPriority.Normal
        ThreadThreats.Start()
    End Sub



    Public Sub linkLabel19_Click(sender As System.Object, e As System.EventArgs)

        ' Toggles panel31 between a collapsed height of 23 and an expanded height of 500; any
        ' other height leaves everything unchanged.
        If panel31.Height = 23 Then
            panel10.Height = 23
            panel12.Height = 23
            panel15.Height = 23
            panel21.Height = 23

            ' Stacks the panels with 5-pixel gaps. With panel10 at top T and all heights at 23,
            ' panel12 goes to T+28, panel15 to T+56, panel21 to T+84 and panel31 to T+112.
            panel12.Top = panel10.Height + panel10.Top + 5
            panel15.Top = panel12.Height + panel12.Top + 5

            panel21.Top = panel15.Height + panel15.Top + 5

            panel31.Top = panel21.Height + panel21.Top + 5

            panel31.Height = 500
            ' Saving signatures is possible only while the editor panel is expanded, and the two
            ' other buttons are disabled for that time.
            button2Sgnat.Enabled = True
            button1AddThr.Enabled = False
            button1.Enabled = False
        ElseIf panel31.Height = 500 Then
            ' Restacks from panel15 down without changing any heights, so the other panels stay
            ' collapsed.
            panel15.Top = panel12.Height + panel12.Top + 5

            panel21.Top = panel15.Height + panel15.Top + 5

            panel31.Top = panel21.Height + panel21.Top + 5

            panel31.Height = 23
            button2Sgnat.Enabled = False
            button1AddThr.Enabled = True
            button1.Enabled = True

        End If


    End Sub

    Public Sub button2Sgnat_Click(sender As System.Object, e As System.EventArgs)
        ' Overwrites the whole signature file that the start reads with the editor's lines, and no
        ' exception is caught here.
        System.IO.File.WriteAllLines(Path.GetDirectoryName(Application.ExecutablePath) + "\Data\" + "cinki.txt", textBox7.Lines)
    End Sub

    ''' <summary>
    ''' Stores the grab point relative to the form. MouseMove then shifts the form by the cursor's
    ''' offset from that point, so the window follows the mouse.
    ''' </summary>
    Public Sub FormEG_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs)
        MoveMouseDown = True
        MoveX = e.X
        MoveY = e.Y
    End Sub

    Public Sub FormEG_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs)
        ' The flag is cleared only in panel1_MouseUp, so dragging continues until the button is
        ' released over panel1.
        If MoveMouseDown Then

            Me.Left += e.X - MoveX
            Me.Top += e.Y - MoveY
        End If
    End Sub
    Public Sub panel25_MouseEnter(sender As System.Object, e As System.EventArgs)
        If checkBox1AutoClick.Checked Then
            panel25_Click(Nothing, Nothing)

        End If
    End Sub
    Public Sub panel24_MouseEnter(sender As System.Object, e As System.EventArgs)
        If checkBox1AutoClick.Checked Then
            panel24_Click(Nothing, Nothing)

        End If
    End Sub
    Public Sub linkLabel20PRT_Click(sender As System.Object, e As System.EventArgs)

        ' The three settings links each show exactly one of the protection, detected and advanced
        ' panels and hide the other two.
        panel30ProtectionST.Visible = True
        panel30DetectedST.Visible = False
        panel32AdwancedST.Visible = False
    End Sub

    Public Sub linkLabel22DT_Click(sender As System.Object, e As System.EventArgs)
        panel30ProtectionST.Visible = False
        panel30DetectedST.Visible = True
        panel32AdwancedST.Visible = False
    End Sub

    Public Sub linkLabel21AD_Click(sender As System.Object, e As System.EventArgs)
        panel30ProtectionST.Visible = False
        panel30DetectedST.Visible = False
        panel32AdwancedST.Visible = True
    End Sub

    Public Sub panel29_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs)
        'Black -> Crimson
        Dim Point1 As New Point(0, 0)
        Dim Point2 As New Point(0, panel29.Height + 1)
        Dim b As Brush = New Drawing2D.LinearGradientBrush(Point1, Point2, Color.Black, Color.Crimson)
        e.Graphics.FillRectangle(b, New Rectangle(0, 0, panel29.Width + 20, panel29.Height + 20))
        b.Dispose()
    End Sub
    Public Sub linkLabel20_Click(sender As System.Object, e As System.EventArgs)
        ' The label is refreshed after clearing, so it reads "Ignored 0".
        IgnoredDriver.Clear()
        label35.Text = "Ignored " + IgnoredDriver.Count.ToString()
    End Sub

    Public Sub panel1_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs)

        MoveMouseDown = False
    End Sub
    Public Sub label61_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs)
        Dim Point1 As New Point(0, 0)
        Dim Point2 As New Point(0, label61.Height + 1)
        Dim b As Brush = New Drawing2D.LinearGradientBrush(Point1, Point2, Color.Red, Color.Black)
        e.Graphics.FillRectangle(b, New Rectangle(0, 0, label61.Width + 20, label61.Height + 20))
        b.Dispose()
    End Sub


    ''' <summary>
    ''' Checking any of the three action boxes unchecks the other two. The CheckedChanged events
    ''' this raises do nothing, because those boxes are then unchecked, so the handlers do not loop.
    ''' </summary>
    Public Sub checkBox3_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If checkBox3.Checked Then

            checkBox1.Checked = False
            checkBox2.Checked = False
        End If
    End Sub
    Public Sub checkBox1_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If checkBox1.Checked Then

            checkBox2.Checked = False
            checkBox3.Checked = False
        End If
    End Sub
    Public Sub checkBox2_CheckedChanged(sender As System.Object, e As System.EventArgs)

        If checkBox2.Checked Then
            checkBox1.Checked = False
            checkBox3.Checked = False

        End If
    End Sub


End Class
End Namespace
