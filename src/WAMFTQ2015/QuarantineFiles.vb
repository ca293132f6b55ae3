Imports System.IO

Namespace WAMFTQ2015
    Public Class QuarantineFiles
        ''' <summary>
        ''' Moves SourceFile to TargetFile, replacing a file already there. CreateDirectory makes the
        ''' target's folder when it is missing; KeepSource copies and leaves the source in place.
        ''' </summary>
        Public Shared Sub MoveToQuarantine(SourceFile As String, TargetFile As String, CreateDirectory As Boolean, KeepSource As Boolean)
            If CreateDirectory Then Directory.CreateDirectory(Path.GetDirectoryName(TargetFile))
            File.Copy(SourceFile, TargetFile, True)
            If Not KeepSource Then File.Delete(SourceFile)
        End Sub
    End Class
End Namespace
