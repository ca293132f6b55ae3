Namespace egThreatResult
    ''' <summary>
    ''' One threat of the database: its name and the folders, files, registry keys and processes
    ''' that make it up. Data\ETLVTH.db holds a List(Of egThreatUP) written by BinaryFormatter.
    ''' </summary>
    <Serializable>
    Public Class egThreatUP
        Public THRObjectName As String = ""
        Public THRDirectory() As String = {}
        Public THRFiles() As String = {}
        Public THRRegistry() As String = {}
        Public THRProcess() As String = {}
    End Class
End Namespace
