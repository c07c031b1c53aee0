' Turns raw values read from SQLite readers into typed .NET values that never leave a null behind.
' Column lookups give -1 or Nothing instead of throwing. The shared converters map Nothing and
' DBNull to 0, False or a default date, and any failed cast is passed to Log with a Lang message.
' The date converters read the value as seconds since an epoch, 2001-01-01 for GetCocoaDateTime
' and 1970-01-01 for UnixToWinDateTime, treat it as UTC and return local time. GetDateTime and
' GetUnixDateTime hand them the value as text.
Imports System.Data.SQLite
Imports System.Reflection


Partial Public Class frmStart
    Inherits Form

#Region "Helper Methods"

    ''' <summary>
    ''' Any exception from GetOrdinal, such as for an unknown column, is swallowed and gives -1,
    ''' which GetColumnValue turns into Nothing, so the two can be chained without checks.
    ''' </summary>
    Private Function GetColumnOrdinal(ByVal reader As SQLiteDataReader, ByVal columnName As String) As Integer
        Dim ordinal As Integer = -1

        Try
            ordinal = reader.GetOrdinal(columnName)
        Catch ex As Exception
        End Try

        Return ordinal
    End Function

    Private Function GetColumnValue(ByVal reader As SQLiteDataReader, ByVal index As Integer) As Object
        Dim value As Object

        If index >= 0 Then


            value = reader.Item(index)
        Else

            value = Nothing
        End If

        Return value
    End Function

    ''' <summary>
    ''' A missing name gives Nothing only when the reader reports it with IndexOutOfRangeException;
    ''' any other exception reaches the caller.
    ''' </summary>
    Private Function GetColumnValueByName(ByVal reader As SQLiteDataReader, ByVal columnName As String) As Object
        Dim result As Object = Nothing

        Try
            result = reader.Item(columnName)
        Catch ex As IndexOutOfRangeException
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Null and DBNull give Nothing without logging; a value that cannot be cast to a byte array is
    ''' logged and also gives Nothing, so callers cannot tell the two cases apart.
    ''' </summary>
    Public Shared Function PolishRawSQLByte(ByVal value As Object) As Byte()
        Dim result() As Byte = Nothing

        If value IsNot Nothing AndAlso
            value IsNot DBNull.Value Then
            Try
                result = CType(value, Byte())
            Catch ex As Exception
                Log(MethodBase.GetCurrentMethod(), Lang.CrexNotCastByteValue, ex)
                result = Nothing
            End Try
        Else

            result = Nothing
        End If

        Return result
    End Function

    Friend Shared Function GetDouble(ByVal value As Object) As Double
        Dim result As Double

        If value IsNot DBNull.Value AndAlso value IsNot Nothing Then
            ' Preset before the Try so that a failed CDbl, which is logged, still returns 0.0.
            result = 0.0
            Try
                result = CDbl(value)
            Catch ex As Exception
                Log(MethodBase.GetCurrentMethod(), Lang.CrexNotCastFloatValue, ex)
            End Try
        Else

            result = 0.0
        End If

        Return result
    End Function


    Friend Shared Function GetInt32(ByVal value As Object) As Integer
        Dim result As Integer

        If value IsNot DBNull.Value AndAlso value IsNot Nothing Then
            result = 0
            Try
                ' CInt rounds to even, so 2.5 gives 2 and 3.5 gives 4; text that does not parse or
                ' is out of range is logged and leaves 0.
                result = CInt(value)
            Catch ex As Exception
                Log(MethodBase.GetCurrentMethod(), Lang.CrexNotCastIntValue, ex)
            End Try
        Else

            result = 0
        End If

        Return result
    End Function

    Friend Shared Function GetInt64(ByVal value As Object) As Int64
        Dim result As Int64
        If value IsNot DBNull.Value AndAlso value IsNot Nothing Then
            Dim parsed As Int64 = 0
            Try
                ' Whole text first, so "42" gives 42.
                If Long.TryParse(value.ToString, parsed) = True Then
                    result = parsed
                Else
                    ' Fallback cuts the text at the first dot without rounding: "42.9" gives 42.
                    ' Text with no dot, or with an unparsable part before it, gives 0.
                    Dim str As String = value.ToString
                    Dim index As Integer = str.IndexOf(".")
                    If index >= 0 AndAlso Long.TryParse(str.Substring(0, index), parsed) = True Then
                        result = parsed
                    Else
                        result = 0
                    End If
                End If
            Catch ex As Exception
                Log(MethodBase.GetCurrentMethod(), Lang.CrexNotCastIntValue, ex)
                result = parsed
            End Try
        Else

            result = 0
        End If
        Return result
    End Function

    Friend Shared Function NormalizeValue(ByVal value As Object) As Object
        ''' DBNull When SELECT MAX(Itemid) FROM tables
        ''' will throw types mismatch

        Dim result As Object

        If value Is Nothing OrElse
            value Is DBNull.Value Then

            ' Gives a boxed Integer 0, not a Long. Any other value passes through unconverted.
            result = 0
        Else

            result = value
        End If
        Return result
    End Function

    Friend Shared Function GetUInt32(ByVal value As Object) As UInt32
        Dim result As UInt32

        If value IsNot Nothing AndAlso
            value IsNot DBNull.Value Then
            result = 0
            Try
                ' A negative or too-large value throws in CUInt, is logged and gives 0.
                result = CUInt(value)
            Catch ex As Exception
                Log(MethodBase.GetCurrentMethod(), Lang.CrexNotCastUIntValue, ex)
            End Try
        Else

            result = 0
        End If
        Return result
    End Function

    Friend Shared Function GetBoolean(ByVal value As Object) As Boolean
        Dim result As Boolean

        If value IsNot Nothing AndAlso
            value IsNot DBNull.Value Then
            If value.Equals(DBNull.Value) Then
                result = False
            Else
                Try
                    ' Only values that convert to an integer above zero count as true: 1 gives
                    ' True, while 0 and -3 give False.
                    result = (CInt(value) > 0)
                Catch ex As Exception
                    Log(MethodBase.GetCurrentMethod(), Lang.CrexNotCastBoolValue, ex)
                    result = False
                End Try
            End If
        Else

            result = False
        End If

        Return result
    End Function

    Friend Shared Function GetDateTime(ByVal value As Object) As DateTime
        Dim result As DateTime

        If value IsNot Nothing AndAlso
                value IsNot DBNull.Value Then

            ' The value arrives as a string, so CDbl inside GetCocoaDateTime parses it as text.
            result = GetCocoaDateTime(value.ToString)
        Else

            ' An empty value gives DateTime.MinValue, while a failed conversion gives the 2001
            ' epoch, so callers can tell the two apart.
            result = New DateTime
        End If

        Return result
    End Function

    Friend Shared Function GetCocoaDateTime(ByVal value As Object) As DateTime
        Dim result As DateTime
        Dim converted As DateTime

        If value Is Nothing OrElse
            value.Equals(DBNull.Value) Then

            converted = New DateTime(2001, 1, 1, 0, 0, 0)
            result = converted
        Else

            Try

                Dim epoch As DateTime = New DateTime(2001, 1, 1, 0, 0, 0)
                ' Example: 86400 gives 2001-01-02 00:00 UTC, which is then shifted to the
                ' machine's local time.
                converted = DateTime.SpecifyKind(epoch.AddSeconds(CDbl(value)), DateTimeKind.Utc)
                result = converted.ToLocalTime

            Catch ex As Exception
                Log(MethodBase.GetCurrentMethod(), Lang.CrexNotCastDateValue, ex)
                ' The fallback epoch is returned as is, with no UTC marking and no local shift.
                converted = New DateTime(2001, 1, 1, 0, 0, 0)
                result = converted
            End Try
        End If

        Return result
    End Function

    Friend Shared Function GetUnixDateTime(ByVal value As Object) As DateTime
        Dim result As DateTime

        If value IsNot Nothing AndAlso
            value IsNot DBNull.Value Then

            result = UnixToWinDateTime(value.ToString)
        Else

            result = New DateTime
        End If
        Return result
    End Function

    Friend Shared Function UnixToWinDateTime(ByVal value As Object) As DateTime
        Dim result As DateTime
        Dim converted As DateTime

        If value Is Nothing OrElse
            value.Equals(DBNull.Value) Then

            converted = New DateTime(1970, 1, 1, 0, 0, 0)
            result = converted
        Else

            Try
                Dim epoch As DateTime = New DateTime(1970, 1, 1, 0, 0, 0)
                ' Example: 0 gives 1970-01-01 00:00 UTC. Millisecond timestamps, around 1.7e12, go
                ' past DateTime's range in AddSeconds, throw, and end in the epoch fallback below.
                converted = DateTime.SpecifyKind(epoch.AddSeconds(CDbl(value)), DateTimeKind.Utc)
                result = converted.ToLocalTime

            Catch ex As Exception
                Log(MethodBase.GetCurrentMethod(), Lang.CrexNotCastDateValue, ex)
                converted = New DateTime(1970, 1, 1, 0, 0, 0)
                result = converted
            End Try
        End If
        Return result
    End Function

#End Region

    Private Sub HandleFormEvent(sender As Object, e As EventArgs)


        ' Uses neither sender nor e; it only triggers the startup log message.
        LogStartupMessage()
    End Sub

End Class
