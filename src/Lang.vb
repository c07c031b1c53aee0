Imports System.Reflection

''' <summary>
''' Messages the SQLite value conversions log when a value cannot be cast.
''' </summary>
Public NotInheritable Class Lang
    Public Const CrexNotCastByteValue As String = "Could not cast the value to a byte array."
    Public Const CrexNotCastFloatValue As String = "Could not cast the value to a floating-point number."
    Public Const CrexNotCastIntValue As String = "Could not cast the value to an integer."
    Public Const CrexNotCastUIntValue As String = "Could not cast the value to an unsigned integer."
    Public Const CrexNotCastBoolValue As String = "Could not cast the value to a boolean."
    Public Const CrexNotCastDateValue As String = "Could not cast the value to a date."
End Class

Public Module Logging
    ''' <summary>
    ''' Writes the failing method, the message and the exception to the debug log.
    ''' </summary>
    Public Sub Log(ByVal method As MethodBase, ByVal message As String, ByVal ex As Exception)
        PodLib.DebugLogger.LogUnhandledException(method.Name & ": " & message & " " & ex.Message)
    End Sub
End Module
