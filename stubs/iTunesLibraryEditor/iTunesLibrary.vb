' Stand-in for iTunesLibraryEditor (skeleton; to be filled).
Namespace iTunesLibraryEditor
    Public Class iTunesLibrary
    End Class
End Namespace
