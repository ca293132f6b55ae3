Imports System.Runtime.InteropServices

Namespace Unit1_implementation______
    Public Class Unit1_implementation______
        ''' <summary>
        ''' X3 and Y3 give the corner ellipse width and height; 0 means the region was not created.
        ''' </summary>
        <DllImport("gdi32.dll", EntryPoint:="CreateRoundRectRgn", CharSet:=CharSet.Ansi)>
        Public Shared Function CreateRoundRectRgn(X1 As Integer, Y1 As Integer, X2 As Integer, Y2 As Integer, X3 As Integer, Y3 As Integer) As Integer
        End Function

        ''' <summary>
        ''' After SetWindowRgn succeeds the system owns the region, so it must not be deleted or
        ''' reused.
        ''' </summary>
        <DllImport("user32.dll", EntryPoint:="SetWindowRgn", CharSet:=CharSet.Ansi)>
        Public Shared Function SetWindowRgn(hwnd As IntPtr, hRgn As Integer, bRedraw As Boolean) As Integer
        End Function

        ''' <summary>
        ''' Returns 0 on failure; with flag 4 and a Nothing new name the file is deleted at the next
        ''' restart.
        ''' </summary>
        <DllImport("kernel32.dll", EntryPoint:="MoveFileEx", CharSet:=CharSet.Ansi)>
        Public Shared Function MoveFileEx(lpExistingFileName As String, lpNewFileName As String, dwFlags As Integer) As Integer
        End Function

        ''' <summary>
        ''' Opens the subkey of a root key; phkResult receives the handle, 0 is returned on success.
        ''' </summary>
        <DllImport("advapi32.dll", EntryPoint:="RegOpenKey", CharSet:=CharSet.Ansi)>
        Public Shared Function RegOpenKey(hKey As Unit1.Unit1.ROOT_KEYS, lpSubKey As String, ByRef phkResult As Integer) As Integer
        End Function

        ''' <summary>
        ''' With a zero event and fAsynchronous False the call returns only once the key changes.
        ''' </summary>
        <DllImport("advapi32.dll", EntryPoint:="RegNotifyChangeKeyValue", CharSet:=CharSet.Ansi)>
        Public Shared Function RegNotifyChangeKeyValue(hKey As Integer, bWatchSubtree As Boolean, dwNotifyFilter As Unit1.Unit1.NOTIFY_EVENTS, hEvent As Integer, fAsynchronous As Boolean) As Integer
        End Function

        <DllImport("advapi32.dll", EntryPoint:="RegCloseKey", CharSet:=CharSet.Ansi)>
        Public Shared Function RegCloseKey(hKey As Integer) As Integer
        End Function
    End Class
End Namespace
