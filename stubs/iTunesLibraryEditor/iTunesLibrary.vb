' Stand-in for iTunesLibraryEditor (editing the PC's iTunes library): licence call and lock release, no library here.
Namespace iTunesLibraryEditor
    Public Class License
        Public Shared Sub [Set](ByVal name As String, ByVal key As String)
        End Sub
    End Class

    Public Class iTunesLibrary
        Public Sub ReleaseLock()
        End Sub
    End Class
End Namespace
