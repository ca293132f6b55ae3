Namespace egProcessContr
''' <summary>
''' The process tool: the running processes with their id and file, and the checked ones ended.
''' </summary>
Public Class Form1

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs on ThreadProcess. A process whose module cannot be read is listed without its file.
    ''' The rows are added on the window's thread, as in the log window: the list makes its scroll
    ''' bar on the thread that adds them.
    ''' </summary>
    Friend Sub RefreshProcess()
        Dim items As New List(Of ListViewItem)
        For Each p As Process In Process.GetProcesses()
            Dim item As New ListViewItem(p.ProcessName)
            item.SubItems.Add(p.Id.ToString)
            Try
                item.SubItems.Add(p.MainModule.FileName)
            Catch
                item.SubItems.Add("")
            End Try
            items.Add(item)
        Next
        ' Mono destroys the handle of a tool that is closed, and rows handed to it then throw or never
        ' come; a closed tool takes them with no handle.
        WindowThread.Invoke(New MethodInvoker(Sub()
                                                    listView1.Items.Clear()
                                                    listView1.Items.AddRange(items.ToArray())
                                                End Sub))
    End Sub

    ''' <summary>
    ''' A checked process is ended only when it can be opened for termination; its file goes into
    ''' FileDebugged and its row leaves the list.
    ''' </summary>
    Friend Sub button1EndProcess_Click(sender As Object, e As EventArgs)
        For Each item As ListViewItem In listView1.CheckedItems
            Dim id As Integer = CInt(item.SubItems(1).Text)
            Dim hProcess As IntPtr = egProcessContr_implementation______.egProcessContr_implementation______.OpenProcess(egProcessContr.PROCESS_TERMINATE, False, id)
            If hProcess <> IntPtr.Zero Then
                egProcessContr_implementation______.egProcessContr_implementation______.CloseHandle(hProcess)
                Try
                    Process.GetProcessById(id).Kill()
                    egProcessContr.FileDebugged.Add(item.SubItems(2).Text)
                    item.Remove()
                Catch
                End Try
            End If
        Next
    End Sub

    ''' <summary>A control made on the window's thread at its first open, for ThreadProcess's rows.</summary>
    Private ReadOnly WindowThread As New Control

    Friend Sub Form1_Load(sender As Object, e As EventArgs)
        WindowThread.CreateControl()
        egProcessContr.ThreadProcess = New Threading.Thread(AddressOf RefreshProcess)
        egProcessContr.ThreadProcess.IsBackground = True
        egProcessContr.ThreadProcess.Start()
    End Sub

    Friend Sub panel1_Paint(sender As Object, e As PaintEventArgs)
        Dim topPoint As New Point(0, 0)
        Dim bottomPoint As New Point(0, panel1.Height + 1)
        Dim topBrush As Brush = New System.Drawing.Drawing2D.LinearGradientBrush(topPoint, bottomPoint, Color.Crimson, Color.Black)
        e.Graphics.FillRectangle(topBrush, New Rectangle(0, 0, panel1.Width + 20, panel1.Height + 20))
    End Sub
End Class
End Namespace
