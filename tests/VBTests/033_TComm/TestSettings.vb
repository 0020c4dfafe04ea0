Imports TComSettings
Imports TComSettings.CommPort
Imports TComSettings.Sock

''' <summary>
''' Settings objects for the TComm tests, the way NMConnection and CPSetting hand them in.
''' </summary>
Public Class TestSockSettings
    Implements IServerSettings, IClientRegularConnectSettings

    Public Property Name As String = "test" Implements TComSettings.Common.ICommonSettings.Name
    Public Property TimeoutMS As Integer = 3000 Implements ITimeoutMS.TimeoutMS
    Public Property ReceiveBuffLen As Integer = 2000 Implements IReceiveBufflen.ReceiveBuffLen
    Public Property IPAddress As String = "127.0.0.1" Implements ISockSettings.IPAddress
    Public Property ListeningPort As Integer Implements IServerSettings.ListeningPort
    Public Property SocketType As SocketType Implements IServerSettings.SocketType
    Public Property RemotePort As Integer Implements IClientSettings.RemotePort
    Public Property LocalPort As Integer Implements ILocalPort.LocalPort
    Public Property RetryConnectwaitSecs As Integer = 1 Implements IClientSettings.RetryConnectwaitSecs
    Public Property RegularWaitSecs As Integer Implements IRegularWaitSecs.RegularWaitSecs

    ''' <summary>
    ''' A port free on 127.0.0.1 at the time of the call.
    ''' </summary>
    Public Shared Function FreePort() As Integer
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim p As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Return p
    End Function

    ''' <summary>
    ''' Polls cond every 50 ms for at most ms milliseconds.
    ''' </summary>
    Public Shared Function WaitFor(cond As Func(Of Boolean), Optional ms As Integer = 10000) As Boolean
        Dim sw = Stopwatch.StartNew()
        While sw.ElapsedMilliseconds < ms
            If cond() Then Return True
            Threading.Thread.Sleep(50)
        End While
        Return cond()
    End Function
End Class
