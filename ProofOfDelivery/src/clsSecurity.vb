Imports System.Globalization

''' <summary>
''' The request keys sent to the office servers: the shared secret hashed with the server's time, so
''' a key is good only around the time it was made.
''' </summary>
Public Class clsSecurity

    ''' <summary>
    ''' The server's time now: serverTime, read at the UTC time sampleTime, plus the time since.
    ''' </summary>
    Public Shared Function UpdateTimestamp(ByVal serverTime As DateTime, ByVal sampleTime As DateTime) As DateTime
        Return serverTime + (DateTime.UtcNow - sampleTime)
    End Function

    ''' <summary>
    ''' The MD5 hex of the UTC timestamp, to the minute, followed by the secret.
    ''' </summary>
    Public Shared Function CreateTemporalSaltedHash(ByVal secret As String, ByVal timestampUtc As DateTime) As String
        Return MD5(timestampUtc.ToString("yyyy-MM-ddTHH:mmZ", CultureInfo.InvariantCulture) & secret)
    End Function

End Class
