' Stand-in for the upgrade server (named in README.md under "Stand-ins (stubs/)"). The real server is not in
' the repository and is not rebuilt: this one listens on 127.0.0.1 (port 2349, or --port N), reads the file
' client's requests (PelroLia.Protocol, built by ProtocolBuilder) and answers each "are files ready" with
' "files not ready": it has no new version to offer.
Imports System.Net
Imports System.Net.Sockets
Imports PelroLia.Protocol

Public Class UpgradeServerStandIn
    Implements IDisposable

    Private ReadOnly _listener As TcpListener

    Public ReadOnly Property Port As Integer

    ''' <summary>
    ''' One line per request: message type, application and version.
    ''' </summary>
    Public ReadOnly Property Requests As New Concurrent.ConcurrentQueue(Of String)

    Public Sub New(port As Integer)
        _listener = New TcpListener(IPAddress.Loopback, port)
        _listener.Start()
        Me.Port = CType(_listener.LocalEndpoint, IPEndPoint).Port
        Dim th As New Threading.Thread(AddressOf AcceptLoop)
        th.IsBackground = True
        th.Start()
    End Sub

    Private Sub AcceptLoop()
        Try
            Do
                Dim c = _listener.AcceptTcpClient()
                Dim th As New Threading.Thread(Sub()
                                                   Using c
                                                       Try
                                                           Serve(c.GetStream())
                                                       Catch ex As Exception
                                                       End Try
                                                   End Using
                                               End Sub)
                th.IsBackground = True
                th.Start()
            Loop
        Catch ex As Exception
            ' Stopped by Dispose.
        End Try
    End Sub

    Private Sub Serve(st As NetworkStream)
        Dim buf(1999) As Byte
        Do
            Dim n = st.Read(buf, 0, buf.Length)
            If n <= 0 Then Return
            Dim pd As New ProtocolBuilder.protocoldata(New CR.Bytes.ByteAppender(buf, n))
            Dim msg = CType(buf(0), MSGTypes)
            Requests.Enqueue(msg.ToString & " " & pd.Application & " " & pd.FileVersion)
            Dim reply As CR.Bytes.ByteAppender
            Select Case msg
                Case MSGTypes.Are_Files_Ready
                    reply = ProtocolBuilder.BuildFilesNotReadyReply(pd.Application)
                Case MSGTypes.Are_Upgrader_files_Ready
                    reply = ProtocolBuilder.Upgrader.BuildFilesNotReadyReply(pd.Application)
                Case Else
                    Return
            End Select
            st.Write(reply.Buff, 0, reply.Length)
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _listener.Stop()
    End Sub
End Class

Public Module Program
    Public Sub Main(args As String())
        Dim port = 2349
        If args.Length > 1 AndAlso args(0) = "--port" Then port = CInt(args(1))
        Dim server As New UpgradeServerStandIn(port)
        Console.WriteLine("Upgrade server stand-in listening on 127.0.0.1:" & server.Port)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
