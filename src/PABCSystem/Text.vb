Imports System.IO

Namespace PABCSystem
''' <summary>
''' Cannot be inherited; holds a text reader, a text writer and their file's info.
''' </summary>
Public NotInheritable Class Text

    Friend Writer As StreamWriter
    Friend Reader As StreamReader
    Friend SourceFile As FileInfo

End Class


End Namespace
