' Declares the GDI and user32 calls that build a rounded-rectangle region and set it as a window's
' shape, which gives a form rounded corners.
Imports System.Runtime.InteropServices

Namespace DriverMessage_implementation______
    Public Class DriverMessage_implementation______
        ''' <summary>
        ''' X3 and Y3 are the width and height of the ellipse used for each corner.
        ''' </summary>
        <DllImport("gdi32.dll", EntryPoint:="CreateRoundRectRgn", CharSet:=CharSet.Ansi)>
        Public Shared Function CreateRoundRectRgn(X1 As Integer, Y1 As Integer, X2 As Integer, Y2 As Integer, X3 As Integer, Y3 As Integer) As Integer
        End Function

        <DllImport("user32.dll", EntryPoint:="SetWindowRgn", CharSet:=CharSet.Ansi)>
        Public Shared Function SetWindowRgn(hwnd As IntPtr, hRgn As Integer, bRedraw As Boolean) As Integer
        End Function
    End Class
End Namespace
