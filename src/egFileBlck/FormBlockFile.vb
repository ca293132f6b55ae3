Imports System.Security.AccessControl
Imports System.Security.Principal

Namespace egFileBlck
''' <summary>
''' Blocks a chosen file for the current account by denying it every right, and unblocks it by
''' allowing them again; FormEG.SetRule replaces the account's rule on the file.
''' </summary>
Public Class FormBlockFile

    Public Sub New()
        InitializeComponent()
    End Sub

    Friend Sub button1Browse_Click(sender As Object, e As EventArgs)
        If openFileDialog1.ShowDialog() = DialogResult.OK Then
            textBox1.Text = openFileDialog1.FileName
        End If
    End Sub

    Friend Sub button1Block_Click(sender As Object, e As EventArgs)
        ApplyRule(AccessControlType.Deny, "Blocked")
    End Sub

    Friend Sub button2Unblock_Click(sender As Object, e As EventArgs)
        ApplyRule(AccessControlType.Allow, "Unblocked")
    End Sub

    ''' <summary>
    ''' Where the file's access rules cannot be changed, the reason is shown instead.
    ''' </summary>
    Friend Sub ApplyRule(controlType As AccessControlType, done As String)
        Try
            Unit1.FormEG.SetRule(textBox1.Text, WindowsIdentity.GetCurrent().Name, FileSystemRights.FullControl, controlType)
            label2.Text = done
        Catch ex As Exception
            label2.Text = ex.Message
        End Try
    End Sub

    Friend Sub panel1_Paint(sender As Object, e As PaintEventArgs)
        Dim topPoint As New Point(0, 0)
        Dim bottomPoint As New Point(0, panel1.Height + 1)
        Dim topBrush As Brush = New System.Drawing.Drawing2D.LinearGradientBrush(topPoint, bottomPoint, Color.Crimson, Color.Black)
        e.Graphics.FillRectangle(topBrush, New Rectangle(0, 0, panel1.Width + 20, panel1.Height + 20))
    End Sub
End Class
End Namespace
