Imports System.IO
Imports System.Threading

Namespace egMonitoring
    ''' <summary>
    ''' Watches a folder and its subfolders for the real-time protection. WatcherFiles runs on its
    ''' own thread while StartWTC holds and hands every change and rename to the receiver.
    ''' </summary>
    Public Class MonitorEngine
        Public StartWTC As Boolean = False
        Public WatchFolder As String = ""
        Public Receiver As EventsList
        Public Watcher As FileSystemWatcher

        Public Sub WatchOptions(Folder As String, EventsReceiver As EventsList)
            WatchFolder = Folder
            Receiver = EventsReceiver
        End Sub

        ''' <summary>
        ''' A folder that does not exist, such as C:\ off Windows, ends the thread at once.
        ''' </summary>
        Public Sub WatcherFiles()
            Try
                Watcher = New FileSystemWatcher(WatchFolder)
            Catch
                Exit Sub
            End Try
            Watcher.IncludeSubdirectories = True
            AddHandler Watcher.Changed, AddressOf Receiver.OnChanged
            AddHandler Watcher.Renamed, AddressOf Receiver.OnRenamed
            Watcher.EnableRaisingEvents = True
            While StartWTC
                Thread.Sleep(100)
            End While
            Watcher.Dispose()
        End Sub

        Public Sub StopWatcher()
            StartWTC = False
            If Watcher IsNot Nothing Then Watcher.Dispose()
        End Sub
    End Class
End Namespace
