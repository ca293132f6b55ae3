Imports System.IO

Namespace egMonitoring
    ''' <summary>
    ''' What the real-time engine hands its changes to; FormEG implements it.
    ''' </summary>
    Public Interface EventsList
        Sub EoEvent()
        Sub OnChanged(source As Object, e As FileSystemEventArgs)
        Sub OnRenamed(source As Object, e As RenamedEventArgs)
    End Interface
End Namespace
