Namespace _Connections.TwoWay.IServ.XM
''' <summary>
''' System header carried by every request and response.
''' </summary>
Public Class SystemData
    ''' <summary>
    ''' I-Serv uses this attribute to represent the name of an I-Serv instance on the calling
    ''' side. In the first release this node contains the static value „I-Serv”.
    ''' </summary>
    ''' <returns></returns>
    Public Property name As String = "SelbeNor"

    ''' <summary>
    ''' Represents the current date in the system time zone
    ''' </summary>
    ''' <returns></returns>
    Public Property datetime As String

    ''' <summary>
    ''' represents number of seconds since 01.01.1970, passed as hexadecimals, (8 digit
    ''' hex) UTC only
    ''' </summary>
    ''' <returns></returns>
    Public Property timestamp As String

    ''' <summary>
    ''' 0 = no influence to system; 1 = system is running. Can be set by interfaces or by
    ''' foreign applications. Specifies the behavior in case of critical errors. Status not
    ''' allowed to send under this attribute to external system. By default the status is set to
    ''' 1, which represents that the system is running. In case of a critical failure, the status
    ''' will be set to 0, which means that new jobs x addajob will not be accepted.
    ''' </summary>
    ''' <returns></returns>
    Public Property status As String


    Public Property statusinfo As String

    ''' <summary>
    ''' Uses the date format without the "T" and marks the system as running ("1").
    ''' </summary>
    Public Sub setrequestData()
        SetDates(False)
        status = "1"
        statusinfo = "System running"
    End Sub

    ''' <summary>
    ''' True gives "yyyy-MM-ddTHH:mm:ss" and False gives a space in place of "T". The datetime text
    ''' and the timestamp both come from the same Now reading.
    ''' </summary>
    Public Sub SetDates(ByVal bincludet As Boolean)
        Dim dt As DateTime = Now
        If bincludet Then
            datetime = Format(dt, "yyyy-MM-ddTHH:mm:ss")
        Else
            datetime = Format(dt, "yyyy-MM-dd HH:mm:ss")
        End If
        timestamp = GetTimeStamp(dt)
    End Sub

    ''' <summary>
    ''' Takes fresh dates from the clock and keeps status and statusinfo. name is always reset to
    ''' "SelbeNor".
    ''' </summary>
    Public Function CloneWithNewDates() As SystemData
        Dim rv As New SystemData
        rv.SetDates(False)
        rv.status = status
        rv.statusinfo = statusinfo
        rv.name = "SelbeNor"
        Return rv
    End Function

    ''' <summary>
    ''' Reads timestamp as hex seconds from the origin. For example, "00000e10" is 3600 seconds, one
    ''' hour after the origin, with Kind Utc. An empty or non-hex timestamp makes CLng throw.
    ''' </summary>
    Public Function HexDateToDateTime() As DateTime
        Dim dt As Long
        dt = CLng("&H" & timestamp)
        Dim origin As New DateTime(1970, 1, 1, 0, 0, 0, 0, DateTimeKind.Utc)
        Return origin.AddSeconds(dt)
    End Function

    ''' <summary>
    ''' CLng rounds fractional seconds. For example, 3600 seconds gives "e10", padded to "00000e10".
    ''' Padding only adds digits, so values above FFFFFFFF produce more than 8 characters.
    ''' </summary>
    Public Function GetTimeStamp(dt As DateTime) As String
        Dim origin As New DateTime(1970, 1, 1, 0, 0, 0, 0, DateTimeKind.Utc)
        Dim diff As TimeSpan = dt.ToUniversalTime() - origin
        Dim tsec As Long = CLng(diff.TotalSeconds)
        Return tsec.ToString("x").PadLeft(8, "0"c)
    End Function
End Class
End Namespace
