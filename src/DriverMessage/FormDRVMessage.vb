Namespace DriverMessage
''' <summary>
''' A question window: ShowDialog returns OK or Cancel from its two buttons.
''' </summary>
Public Class FormDRVMessage

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub UpdateText(Question As String)
        label1.Text = Question
    End Sub

    Friend Sub FormDRVMessage_Load(sender As Object, e As EventArgs)
        Dim r As Integer = DriverMessage_implementation______.DriverMessage_implementation______.CreateRoundRectRgn(0, 0, Width, Height, 10, 10)
        DriverMessage_implementation______.DriverMessage_implementation______.SetWindowRgn(Handle, r, False)
    End Sub
End Class
End Namespace
