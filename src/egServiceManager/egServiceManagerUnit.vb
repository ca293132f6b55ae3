' Holds a shared thread, and declares the advapi32 calls that open the service control manager,
' open a service, delete it and close the handles, plus MoveFileEx. A service handle comes from
' OpenService on a manager handle from OpenSCManager, and both handles are closed with
' CloseServiceHandle.
Imports System.Runtime.InteropServices

Namespace egServiceManager
    Public Class egServiceManager
        Public Shared threadService As System.Threading.Thread
    End Class
End Namespace

Namespace egServiceManager_implementation______
    Public Class egServiceManager_implementation______
        ''' <summary>
        ''' With CharSet.Ansi the runtime binds to the ANSI entry point and passes strings as ANSI.
        ''' Nothing for both names means the local machine and its active database, and failure
        ''' returns IntPtr.Zero.
        ''' </summary>
        <DllImport("advapi32.dll", EntryPoint:="OpenSCManager", CharSet:=CharSet.Ansi)>
        Public Shared Function OpenSCManager(machineName As String, databaseName As String, access As Integer) As IntPtr
        End Function

        ''' <summary>
        ''' The second argument is taken as the service's name, whatever the parameter is called.
        ''' </summary>
        <DllImport("advapi32.dll", EntryPoint:="OpenService", CharSet:=CharSet.Ansi)>
        Public Shared Function OpenService(databaseHandle As IntPtr, databaseName As String, access As Integer) As IntPtr
        End Function

        ''' <summary>
        ''' Only marks the service for deletion; it is removed once every handle to it is closed.
        ''' </summary>
        <DllImport("advapi32.dll", EntryPoint:="DeleteService", CharSet:=CharSet.Ansi)>
        Public Shared Function DeleteService(serviceHandle As IntPtr) As Boolean
        End Function

        <DllImport("advapi32.dll", EntryPoint:="CloseServiceHandle", CharSet:=CharSet.Ansi)>
        Public Shared Function CloseServiceHandle(handle As IntPtr) As Boolean
        End Function

        <DllImport("kernel32.dll", EntryPoint:="MoveFileEx", CharSet:=CharSet.Ansi)>
        Public Shared Function MoveFileEx(lpExistingFileName As String, lpNewFileName As String, dwFlags As Integer) As Integer
        End Function
    End Class
End Namespace
