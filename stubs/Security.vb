' Stand-in for the outside framework's security types. No user signs in here, so a PermissionInfo
' carries no denial: every field security check is granted.
Namespace Security

    Public Class PermissionInfo
    End Class

End Namespace
