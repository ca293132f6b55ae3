' Holds shared state for a logging unit: two flags, a directory, a worker thread and the log file
' path. It also declares MoveFileEx, which renames, moves or deletes a file.
Imports System.Runtime.InteropServices

Namespace LoadLog
    Public Class LoadLog
        Public Shared RedemareWindows As Boolean = False
        Public Shared LoadLogFile As Boolean = False
        Public Shared dir As System.IO.DirectoryInfo
        Public Shared LogThread As System.Threading.Thread
        Public Shared LogFile As String = ""
        ''' <summary>
        ''' MoveFileEx flag 4 delays the move or delete until the next restart, so even a file that
        ''' is in use can be handled.
        ''' </summary>
        Public Const MOVEFILE_DELAY_UNTIL_REBOOT As Integer = 4
    End Class
End Namespace

Namespace LoadLog_implementation______
    Public Class LoadLog_implementation______
        <DllImport("kernel32.dll", EntryPoint:="MoveFileEx", CharSet:=CharSet.Ansi)>
        Public Shared Function MoveFileEx(lpExistingFileName As String, lpNewFileName As String, dwFlags As Integer) As Integer
        End Function
    End Class
End Namespace
