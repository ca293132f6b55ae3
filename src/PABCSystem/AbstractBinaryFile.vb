Imports System.IO

Namespace PABCSystem
''' <summary>
''' Groups a file's info, stream, and binary reader and writer as assembly-visible fields.
''' </summary>
Public Class AbstractBinaryFile

    Friend SourceFile As FileInfo
    Friend Stream As FileStream
    Friend Reader As BinaryReader
    Friend Writer As BinaryWriter

End Class


End Namespace
