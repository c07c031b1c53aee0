' Stand-in for CrashReporter.NET: Send writes the report to standard error and mails nothing.
Namespace CrashReporterDotNET
    Public Class ReportCrash
        Public DebugLogFile, FromEmail, ToEmail, SmtpHost, UserName, Password As String
        Public Port As Integer
        Public EnableSSL As Boolean

        Public Sub Send(ByVal ex As Exception)
            Dim w As IO.TextWriter = Console.Error
            w.WriteLine("Crash report (not sent)")
            w.WriteLine("From: " & FromEmail & "  To: " & ToEmail)
            w.WriteLine("SMTP: " & SmtpHost & ":" & Port & "  SSL: " & EnableSSL & "  User: " & UserName)
            w.WriteLine("Debug log: " & DebugLogFile)
            w.WriteLine(ex)
            w.Flush()
        End Sub
    End Class
End Namespace
