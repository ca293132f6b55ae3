Namespace ETLScaning
    ''' <summary>
    ''' The scanning unit's object; Unit1 keeps one instance of it as S7SC.
    ''' </summary>
    Public Class S7Scaning
    End Class
End Namespace
