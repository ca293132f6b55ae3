Namespace ProcessPrivileges
''' <summary>
''' Declares no members, so it has no state or behaviour.
''' </summary>
Public Class DebugPrivileges

End Class
End Namespace
