' Holds a shared flag and thread, and declares the same rounded-region window calls as
' DriverMessage_implementation______.
Imports System.Runtime.InteropServices

Namespace egSPL
    Public Class egSPL
        Public Shared flag As Boolean = False
        Public Shared FlagThread As System.Threading.Thread
    End Class
End Namespace

Namespace egSPL_implementation______
    Public Class egSPL_implementation______
        ''' <summary>
        ''' The returned region handle becomes the window's shape once it is passed to SetWindowRgn.
        ''' </summary>
        <DllImport("gdi32.dll", EntryPoint:="CreateRoundRectRgn", CharSet:=CharSet.Ansi)>
        Public Shared Function CreateRoundRectRgn(X1 As Integer, Y1 As Integer, X2 As Integer, Y2 As Integer, X3 As Integer, Y3 As Integer) As Integer
        End Function

        <DllImport("user32.dll", EntryPoint:="SetWindowRgn", CharSet:=CharSet.Ansi)>
        Public Shared Function SetWindowRgn(hwnd As IntPtr, hRgn As Integer, bRedraw As Boolean) As Integer
        End Function
    End Class
End Namespace
