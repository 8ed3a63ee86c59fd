' Stand-in for ComponentAce ZipForge, the maker's zip component: the program only declares a field
' of this type.
Namespace ComponentAce.Compression.ZipForge

    Public Class ZipForge
    End Class

End Namespace
