' Stand-in for the PodLib iPod library (skeleton; to be filled).
Namespace PodLib
    Public Class IPod
    End Class
    Public Class DebugLogger
        Public Shared Sub LogUnhandledException(ByVal s As Object)
        End Sub
        Public Shared Sub StartLogging(ByVal f As Object)
        End Sub
        Public Shared Sub StopLogging()
        End Sub
    End Class
End Namespace
Namespace PodLib.Parsers.iTunesDB
    Public Class Track
    End Class
End Namespace
Namespace PodLib.Tools
    Public Class Mem
    End Class
End Namespace
Namespace PodLib.Exceptions
    Public Class IPodNotFoundException
        Inherits Exception
    End Class
End Namespace
