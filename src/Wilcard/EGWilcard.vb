Namespace Wilcard
    ''' <summary>
    ''' The file and hash of the last real-time match, which OnChanged sets and
    ''' ShowWarningMessage lists.
    ''' </summary>
    Public Class EGWilcard
        Public WarningFile As String = ""
        Public WarningFileMD5 As String = ""
    End Class
End Namespace
