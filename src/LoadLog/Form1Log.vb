Imports System.IO
Imports System.Threading

Namespace LoadLog
''' <summary>
''' The detection log window: the files of LogDetected.txt, the checked ones deleted.
''' </summary>
Public Class Form1Log

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>A control made on the window's thread at its first open, for LogThread's rows.</summary>
    Private ReadOnly WindowThread As New Control

    Friend Sub Form1Log_Load(sender As Object, e As EventArgs)
        LoadLog.dir = New DirectoryInfo(Path.GetDirectoryName(Application.ExecutablePath))
        LoadLog.LogFile = LoadLog.dir.FullName + "\" + "LogDetected.txt"
        WindowThread.CreateControl()
        LoadLog.LogThread = New Thread(AddressOf LoadLogLines)
        LoadLog.LogThread.IsBackground = True
        LoadLog.LogThread.Start()
    End Sub

    ''' <summary>
    ''' Runs on LogThread; LoadLogFile tells whether there was a log to read.
    ''' </summary>
    Friend Sub LoadLogLines()
        LoadLog.LoadLogFile = File.Exists(LoadLog.LogFile)
        Dim lines As String() = If(LoadLog.LoadLogFile, File.ReadAllLines(LoadLog.LogFile), New String() {})
        ' The rows are added on the window's thread: the list lays itself out as they come, and the
        ' window's thread walks its controls as it shows the window. They go through a control made
        ' there, whose handle lives on: Mono destroys the window's own handle when it is closed, and
        ' rows handed to it then throw or never come. A closed window takes them with no handle.
        WindowThread.Invoke(New MethodInvoker(Sub()
                                                    listView1.Items.Clear()
                                                    For Each line As String In lines
                                                        listView1.Items.Add(line)
                                                    Next
                                                End Sub))
    End Sub

    ''' <summary>
    ''' A checked file that is gone leaves the list; one that stays is queued for deletion at the
    ''' next restart and keeps its row. The log is then rewritten from the rows left.
    ''' </summary>
    Friend Sub button1Delete_Click(sender As Object, e As EventArgs)
        For Each item As ListViewItem In listView1.CheckedItems
            Try
                File.SetAttributes(item.Text, FileAttributes.Normal)
                File.Delete(item.Text)
            Catch
            End Try
            If Not File.Exists(item.Text) Then
                item.Remove()
            ElseIf LoadLog_implementation______.LoadLog_implementation______.MoveFileEx(item.Text, Nothing, LoadLog.MOVEFILE_DELAY_UNTIL_REBOOT) > 0 Then
                LoadLog.RedemareWindows = True
            End If
        Next
        Dim lines As New List(Of String)
        For Each item As ListViewItem In listView1.Items
            lines.Add(item.Text)
        Next
        File.WriteAllLines(LoadLog.LogFile, lines)
        If LoadLog.RedemareWindows = True Then
            MessageBox.Show("Please restart windows to complete delete threats", "Redemarre to delete", MessageBoxButtons.OK, MessageBoxIcon.Information)
            LoadLog.RedemareWindows = False
        End If
    End Sub

    Friend Sub panel1_Paint(sender As Object, e As PaintEventArgs)
        Dim topPoint As New Point(0, 0)
        Dim bottomPoint As New Point(0, panel1.Height + 1)
        Dim topBrush As Brush = New System.Drawing.Drawing2D.LinearGradientBrush(topPoint, bottomPoint, Color.Crimson, Color.Black)
        e.Graphics.FillRectangle(topBrush, New Rectangle(0, 0, panel1.Width + 20, panel1.Height + 20))
    End Sub
End Class
End Namespace
