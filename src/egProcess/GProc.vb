Namespace egProcess
    ''' <summary>
    ''' The process guard's own part: the names that must never be ended, and ending a process by
    ''' name.
    ''' </summary>
    Public Class GProc
        Public CriticalList As New ArrayList From {"System", "Idle", "smss", "csrss", "wininit", "winlogon", "services", "lsass", "svchost", "explorer", "dwm"}

        ''' <summary>
        ''' Ends every running process of that name; one that cannot be ended is left as it is.
        ''' </summary>
        Public Sub EndProcess(ProcessName As String)
            For Each p As Process In Process.GetProcessesByName(ProcessName)
                Try
                    p.Kill()
                Catch
                End Try
            Next
        End Sub
    End Class
End Namespace
