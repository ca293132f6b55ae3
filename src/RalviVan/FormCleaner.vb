' Collects files from the user-selected cache, cookie, recent, history, temp, recycle-bin and
' crash-dump folders, then deletes them on a background thread while reporting progress on the
' form. A button click starts CalculateFiles on a new thread. CalculateFiles walks each checked
' folder with CollectFiles, which fills the shared RalviVan.ArrayListFiles, and then BeginClean
' deletes every listed path. Later steps empty the recycle bin and remove temp subfolders. Every
' change to a control from that thread goes through the private Invoke, and Form1_Load fills the
' folder paths that CalculateFiles reads.
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Threading
Namespace RalviVan
Public Class FormCleaner

''' <summary>
''' Called from the constructor before InitializeComponent; its body is empty, so nothing runs at
''' that point.
''' </summary>
Sub PreInitialize()

End Sub

    ''' <summary>
    ''' The clean's changes to the window are made on the window's thread, through a control made
    ''' there whose handle lives on. Mono destroys the window's own handle once it is closed, and
    ''' a change handed to it then throws or never runs; closed, the window takes them with no
    ''' handle.
    ''' </summary>
    Private ReadOnly WindowThread As New Control

    ''' <summary>
    ''' Hides the form's own Invoke for calls in this class, so each update runs synchronously on
    ''' the thread that gave WindowThread its handle. The background thread waits until the delegate
    ''' returns.
    ''' </summary>
    Private Overloads Sub Invoke(changes As MethodInvoker)
        WindowThread.Invoke(changes)
    End Sub

    ''' <summary>
    ''' Returns True when the file has any of Archive, ReadOnly, Hidden or System set. A file with
    ''' none of them, for example one marked only Temporary, returns False and CollectFiles skips
    ''' it. Each test masks a single bit, so the ElseIf order does not change the result.
    ''' </summary>
    Function IsAttr(ByVal info As FileInfo) As Boolean
        Dim b As Boolean = False


        If (info.Attributes And FileAttributes.Archive) = FileAttributes.Archive Then
            b = True
        ElseIf (info.Attributes And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
            b = True
        ElseIf (info.Attributes And FileAttributes.Hidden) = FileAttributes.Hidden Then
            b = True
        ElseIf (info.Attributes And FileAttributes.System) = FileAttributes.System Then
            b = True
        End If

        Return b
    End Function

    ''' <summary>
    ''' Lists each qualifying file of rootinfo once and echoes it to textBox1, then recurses into
    ''' subfolders when IncludeSub is True. Contains guards against a path reached through two roots
    ''' that lead to the same folder. If GetFiles or GetDirectories throws, for example on access
    ''' denied or a missing folder, the outer Try ends this folder's scan silently.
    ''' </summary>
    Sub CollectFiles(ByVal rootinfo As System.IO.DirectoryInfo, ByVal IncludeSub As Boolean)
        Try
            For Each fi As FileInfo In rootinfo.GetFiles
                Dim path As String = fi.FullName
                If IsAttr(fi) Then
                    If Not RalviVan.ArrayListFiles.Contains(path) Then
                        RalviVan.ArrayListFiles.Add(path)
                        ' path is declared inside the loop, so each lambda captures that file's
                        ' own path rather than a shared variable.
                        Invoke(New MethodInvoker(Sub() textBox1.AppendText(path & Environment.NewLine)))

                    End If
                End If

            Next
            If IncludeSub = True Then
                Dim folders As System.IO.DirectoryInfo
                ' Each subfolder is scanned with IncludeSub True, so the whole tree below rootinfo
                ' is walked.
                For Each folders In rootinfo.GetDirectories
                    Try
                        CollectFiles(folders, True)
                    Catch
                    End Try
                Next
            End If
        Catch
        End Try

    End Sub
    ''' <summary>Set by BeginClean when a listed file is still there after its delete failed.</summary>
    Private NotDeleted As Boolean

    ''' <summary>
    ''' Resets each file to Normal so ReadOnly files can be deleted, then deletes it.
    ''' ProcessedCountLabel rises once the reset succeeds, before the delete, so a file whose delete
    ''' then throws is still counted. If SetAttributes throws because the file is already gone, the
    ''' file is not counted and NotDeleted stays False.
    ''' </summary>
    Sub BeginClean(ByVal RootFileList As System.Collections.ArrayList)
        NotDeleted = False
        Invoke(New MethodInvoker(Sub() TotalCountLabel.Text = RootFileList.Count))
        Dim strFilename As String
        For Each strFilename In RootFileList
            Try
                File.SetAttributes(strFilename, FileAttributes.Normal)
                Invoke(New MethodInvoker(Sub() ProcessedCountLabel.Text = ProcessedCountLabel.Text + 1))
                ' Adds 10 ms per file, so a list of 500 files spends about 5 seconds sleeping.
                Thread.Sleep(10)
                Dim File1 As New FileInfo(strFilename)
                If File1.Exists Then
                    File1.Delete()
                    ' The label texts are converted to numbers here. For example, 3 processed of
                    ' 12 gives 3 / 12 * 100 = 25. The bar moves only after a successful delete.
                    Invoke(New MethodInvoker(Sub() progressBar1.Value = (ProcessedCountLabel.Text / TotalCountLabel.Text) * 100))
                End If
            Catch
                ' Once any failure leaves its file behind, NotDeleted stays True; File.Exists is
                ' checked only while it is still False.
                NotDeleted = NotDeleted OrElse File.Exists(strFilename)
            End Try

        Next strFilename

    End Sub
    ''' <summary>
    ''' Thread body started by button1CL_Click. For each checked box it shows the box caption in
    ''' label2 and collects that category's folders. The first four roots are not checked with
    ''' Exists, because CollectFiles swallows the error for a missing folder. If anything was found
    ''' it deletes the files and cleans up; otherwise it shows "File not Found" for one second.
    ''' </summary>
    Sub CalculateFiles()
        If checkBoxICache.Checked Then
            Invoke(New MethodInvoker(Sub() label2.Text = checkBoxICache.Text))
            Dim rootinfo As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(RalviVan.InternetCacheDir)
            CollectFiles(rootinfo, True)

        End If
        If checkBoxCookies.Checked Then
            Invoke(New MethodInvoker(Sub() label2.Text = checkBoxCookies.Text))
            Dim rootinfo As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(RalviVan.CookiesDir)
            CollectFiles(rootinfo, True)
        End If
        If checkBoxRecent.Checked Then
            Invoke(New MethodInvoker(Sub() label2.Text = checkBoxRecent.Text))
            Dim rootinfo As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(RalviVan.RecentDir)
            CollectFiles(rootinfo, True)
        End If
        If checkBoxHistory.Checked Then
            Invoke(New MethodInvoker(Sub() label2.Text = checkBoxHistory.Text))
            Dim rootinfo As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(RalviVan.HistoryDir)
            CollectFiles(rootinfo, True)
        End If
        If checkBoxTemporary.Checked Then
            Invoke(New MethodInvoker(Sub() label2.Text = checkBoxTemporary.Text))
            Dim rootinfo3 As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(RalviVan.Temp3)
            If rootinfo3.Exists Then
                CollectFiles(rootinfo3, True)
            End If
            Dim rootinfo1 As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(RalviVan.Temp1)
            If rootinfo1.Exists Then
                CollectFiles(rootinfo1, True)
            End If
            Dim rootinfo2 As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(RalviVan.Temp2)
            If rootinfo2.Exists Then
                CollectFiles(rootinfo2, True)
            End If
        End If
        If checkBox2Recycl.Checked Then
            Invoke(New MethodInvoker(Sub() label2.Text = checkBox2Recycl.Text))
            Dim rootinfo As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(RalviVan.RecycleBinDir)
            If rootinfo.Exists Then
                CollectFiles(rootinfo, True)
            End If
            Dim rootinfo1 As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(RalviVan.RecyclerDir)
            If rootinfo1.Exists Then
                CollectFiles(rootinfo1, True)
            End If
        End If
        If checkBoxError.Checked Then
            Invoke(New MethodInvoker(Sub() label2.Text = checkBoxError.Text))
            Dim rootinfo As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(RalviVan.CrashesDir)
            If rootinfo.Exists Then
                CollectFiles(rootinfo, True)
            End If
        End If

        If checkBoxDump.Checked Then
            Invoke(New MethodInvoker(Sub() label2.Text = checkBoxDump.Text))
            Dim rootinfo As New System.IO.DirectoryInfo(RalviVan.MiniDumpDir)
            If rootinfo.Exists Then
                CollectFiles(rootinfo, True)
            End If
        End If
        ' No DoEvents on this thread: under Mono it handles the window's X events on the calling
        ' thread, which paints the window's controls off the window's thread.
        If RalviVan.ArrayListFiles.Count > 0 Then
            RalviVan.StartClean = True
            Invoke(New MethodInvoker(Sub()
                                         label3.Text = "Found - " & RalviVan.ArrayListFiles.Count.ToString
                                         label2.Text = "Deleting..."
                                     End Sub))
            ' BeginClean gets the shared list itself, which is cleared only after the recycle-bin
            ' and temp-folder steps finish.
            BeginClean(RalviVan.ArrayListFiles)
            If checkBox2Recycl.Checked Then
                Try

                    ' Empty recyle bin

                    SHEmptyRecycleBin(IntPtr.Zero, vbNullString, RecycleFlag.SHERB_NOCONFIRMATION)
                Catch
                End Try
            End If
            ' BeginClean deletes only listed files, so this block removes the subfolders
            ' themselves. Under Temp3 each subfolder is deleted recursively. Under Temp2 a
            ' subfolder's own files are deleted first, and if any of them throws, that subfolder's
            ' Directory.Delete is skipped. Subfolders of Temp1 are left in place.
            If checkBoxTemporary.Checked Then
                Dim rootDI As System.IO.DirectoryInfo
                Dim Mydir As New System.IO.DirectoryInfo(RalviVan.Temp3)
                If Mydir.Exists Then
                    For Each rootDI In Mydir.EnumerateDirectories
                        Try
                            If rootDI.Exists Then
                                Directory.Delete(rootDI.FullName, True)
                            End If

                        Catch
                        End Try
                    Next
                End If
                Dim dir As New System.IO.DirectoryInfo(RalviVan.Temp2)
                Dim sub1 As System.IO.DirectoryInfo
                If dir.Exists Then

                    For Each sub1 In dir.GetDirectories
                        Try
                            Dim fil1 As System.IO.FileInfo
                            For Each fil1 In sub1.GetFiles
                                fil1.Delete()
                            Next
                            If System.IO.Directory.Exists(sub1.FullName) Then
                                System.IO.Directory.Delete(sub1.FullName, True)
                            End If
                        Catch
                        End Try

                    Next
                End If
            End If

            ' Clearing the shared list means the next click starts from an empty list instead of
            ' appending to this run's paths.
            RalviVan.ArrayListFiles.Clear()
            Invoke(New MethodInvoker(Sub()
                                         label2.Text = ""

                                         label3.Text = ""
                                         textBox1.Text = ""
                                         progressBar1.Value = 0
                                         TotalCountLabel.Text = "0"
                                         ProcessedCountLabel.Text = "0"
                                         ' This assignment replaces the empty label2 set earlier
                                         ' in the block, so the user sees only the result of this
                                         ' run.
                                         label2.Text = If(NotDeleted, "Some File(s) could not be deleted !", "All File(s) is deleted !")
                                     End Sub))
            ' The result message stays for one second on this thread before label2 is emptied.
            Thread.Sleep(1000)
            Invoke(New MethodInvoker(Sub() label2.Text = ""))
        Else
            RalviVan.ArrayListFiles.Clear()
            Invoke(New MethodInvoker(Sub() label2.Text = "File not Found"))
            Thread.Sleep(1000)
            Invoke(New MethodInvoker(Sub() label2.Text = ""))
        End If
        GC.Collect()
    End Sub

   
    Sub button1CL_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' A background thread does not keep the process alive after the form is gone. StartClean
        ' is reset here and set only once files are found. A click while a clean runs starts no
        ' second one, which would share its file list.
        If RalviVan.thread1 IsNot Nothing AndAlso RalviVan.thread1.IsAlive Then Return
        ' Gives WindowThread its handle on this UI thread before the worker starts, because Invoke
        ' needs that handle to find the thread to run on. On later clicks the handle already
        ' exists and the call does nothing.
        WindowThread.CreateControl()
        RalviVan.thread1 = New Thread(AddressOf CalculateFiles)
        RalviVan.thread1.IsBackground = True
        RalviVan.StartClean = False
        RalviVan.thread1.Priority = ThreadPriority.AboveNormal
        RalviVan.thread1.Start()
    End Sub

   
    ''' <summary>
    ''' Paints Panel1 top to bottom from crimson to black. The rectangle extends 20 pixels past the
    ''' panel's width and height, and the paint is clipped to the panel's bounds.
    ''' </summary>
    Sub panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim Startpoint As New Point(0, 0)
        Dim point As New Point(0, Panel1.Height + 1)
        Using gradient As Brush = New LinearGradientBrush(Startpoint, point, Color.Crimson, Color.Black)
            e.Graphics.FillRectangle(gradient, New Rectangle(0, 0, Panel1.Width + 20, Panel1.Height + 20))
        End Using

    End Sub

    ''' <summary>
    ''' Closing is always cancelled and the form is only hidden, so the form and its controls are
    ''' not disposed and stay usable by a clean that is still running.
    ''' </summary>
    Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        Hide()
        e.Cancel = True

    End Sub

    ''' <summary>
    ''' Special folders are resolved for the current user. The minidump folder, Windows Temp and
    ''' both recycle-bin roots are fixed paths on drive C. Temp2, Temp3 and CrashesDir are built by
    ''' appending backslash paths, for example LocalApplicationData plus "\Temp".
    ''' </summary>
    Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        RalviVan.InternetCacheDir = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache)
        RalviVan.CookiesDir = Environment.GetFolderPath(Environment.SpecialFolder.Cookies)
        RalviVan.RecentDir = Environment.GetFolderPath(Environment.SpecialFolder.Recent)
        RalviVan.HistoryDir = Environment.GetFolderPath(Environment.SpecialFolder.History)
        RalviVan.MiniDumpDir = "C:\Windows\Minidump"
        RalviVan.Temp1 = "C:\Windows\Temp"
        Dim loc As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        RalviVan.Temp2 = loc + "\Temp"

        Dim loc3 As String = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)
        RalviVan.Temp3 = loc3 + "\Local Settings\Temp"

        RalviVan.CrashesDir = loc + "\Microsoft\Windows\WER"
        RalviVan.RecycleBinDir = "C:\$RECYCLE.BIN"
        RalviVan.RecyclerDir = "C:\RECYCLER"
    End Sub

    ''' <summary>
    ''' PreInitialize runs before InitializeComponent, so any work it did would happen before the
    ''' designer's controls exist.
    ''' </summary>
    Public Sub New()

        PreInitialize()
        InitializeComponent()
    End Sub
End Class
End Namespace
