Namespace PABCSystem
''' <summary>
''' The input system that read_lexem, readln and Read(Char) read through; Peek looks at the next
''' symbol without consuming it and read_symbol consumes it.
''' </summary>
Public MustInherit Class IOSystem
    Public MustOverride Function Peek() As Integer
    Public MustOverride Function read_symbol() As Char
End Class

End Namespace
