' Stand-in for CrashReporter.NET (skeleton; to be filled).
Namespace CrashReporterDotNET
    Public Class ReportCrash
    End Class
End Namespace
