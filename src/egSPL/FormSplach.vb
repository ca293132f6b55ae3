Imports System.Drawing.Drawing2D

Namespace egSPL
''' <summary>
''' The splash and wait window. The loading and exit threads report their steps to it while
''' ShowDialog runs on the UI thread; the same instance is shown again for every step list and
''' message.
''' </summary>
Public Class FormSplach

    Friend StepCaptions() As Label
    Friend StepStates() As Label

    Public Sub New()
        InitializeComponent()
        StepCaptions = New Label() {label2, label4, label6, label8, label10}
        StepStates = New Label() {label3, label5, label7, label9, label11}
    End Sub

    ''' <summary>
    ''' A control made on the window's thread at its first show, for the other threads' changes:
    ''' the window's own handle is destroyed when a ShowDialog ends, and a change handed to it then
    ''' made the window anew on the calling thread, which waited for good.
    ''' </summary>
    Private ReadOnly WindowThread As New Control

    ''' <summary>
    ''' Shows the caption in the row of the step under way and, for steps 0 to 4, that step's
    ''' state; an empty caption keeps the row's caption. Once the window has been shown, the change
    ''' is made on its thread.
    ''' </summary>
    Public Sub UpdateContent(Caption As String, State As String, StepIndex As Integer)
        If WindowThread.IsHandleCreated AndAlso WindowThread.InvokeRequired Then
            WindowThread.Invoke(New Action(Of String, String, Integer)(AddressOf UpdateContent), Caption, State, StepIndex)
        ElseIf StepIndex >= 0 AndAlso StepIndex <= 4 Then
            If Caption <> "" Then StepCaptions(StepIndex).Text = Caption
            StepStates(StepIndex).Text = State
        End If
    End Sub

    ''' <summary>
    ''' The next ShowDialog shows this message with a button that closes it, in place of the steps.
    ''' </summary>
    Public Sub UpdateContentStp(Message As String)
        labelMessage.Text = Message
        egSPL.flag = True
    End Sub

    ''' <summary>
    ''' Ends the dialog from any thread; a window that is not shown stays as it is, so it can be
    ''' shown again.
    ''' </summary>
    Public Shadows Sub Close()
        If WindowThread.IsHandleCreated AndAlso WindowThread.InvokeRequired Then
            WindowThread.Invoke(New MethodInvoker(AddressOf Close))
        ElseIf Visible Then
            MyBase.Close()
        End If
    End Sub

    Friend Sub FormSplach_Load(sender As Object, e As EventArgs)
        WindowThread.CreateControl()
        Dim r As Integer = egSPL_implementation______.egSPL_implementation______.CreateRoundRectRgn(0, 0, Width, Height, 10, 10)
        egSPL_implementation______.egSPL_implementation______.SetWindowRgn(Handle, r, False)
    End Sub

    Friend Sub FormSplach_VisibleChanged(sender As Object, e As EventArgs)
        panelMessage.Visible = egSPL.flag
    End Sub

    Friend Sub button1OK_Click(sender As Object, e As EventArgs)
        egSPL.flag = False
        MyBase.Close()
    End Sub

    Friend Sub panel1_Paint(sender As Object, e As PaintEventArgs)
        Dim p1 As New Point(0, 0)
        Dim p2 As New Point(0, panel1.Height + 1)
        Dim proTit1 As Brush = New LinearGradientBrush(p1, p2, Color.Crimson, Color.Black)
        e.Graphics.FillRectangle(proTit1, New Rectangle(0, 0, panel1.Width + 20, panel1.Height + 20))
    End Sub
End Class
End Namespace
