' Holds shared state for process control: a raw security descriptor, a list of files and a thread.
' It also holds access constants and the kernel32 calls that open and close a process handle and
' move files.
Imports System.Runtime.InteropServices

Namespace egProcessContr
    Public Class egProcessContr
        Public Shared dacl As System.Security.AccessControl.RawSecurityDescriptor
        Public Shared FileDebugged As New ArrayList
        Public Shared ThreadProcess As System.Threading.Thread
        ''' <summary>
        ''' Selects the DACL part of a security descriptor when security information is read or set.
        ''' </summary>
        Public Const DACL_SECURITY_INFORMATION As Integer = 4
        ''' <summary>
        ''' 2035711 is &amp;H1F0FFF, which combines every process access right; PROCESS_TERMINATE
        ''' (1) asks only for the right to end the process.
        ''' </summary>
        Public Const PROCESS_ALL_ACCESS As Integer = 2035711
        Public Const PROCESS_TERMINATE As Integer = 1
    End Class
End Namespace

Namespace egProcessContr_implementation______
    Public Class egProcessContr_implementation______
        ''' <summary>
        ''' Returns IntPtr.Zero on failure. A non-zero handle must be released with CloseHandle.
        ''' </summary>
        <DllImport("kernel32.dll", EntryPoint:="OpenProcess", CharSet:=CharSet.Ansi)>
        Public Shared Function OpenProcess(access As Integer, inherit As Boolean, processId As Integer) As IntPtr
        End Function

        <DllImport("kernel32.dll", EntryPoint:="CloseHandle", CharSet:=CharSet.Ansi)>
        Public Shared Function CloseHandle(handle As IntPtr) As Boolean
        End Function

        <DllImport("kernel32.dll", EntryPoint:="MoveFileEx", CharSet:=CharSet.Ansi)>
        Public Shared Function MoveFileEx(lpExistingFileName As String, lpNewFileName As String, dwFlags As Integer) As Integer
        End Function
    End Class
End Namespace
