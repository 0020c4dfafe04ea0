' Stand-in for the registration (licence) server (named in README.md under "Stand-ins (stubs/)"). The real
' server is not in the repository and is not rebuilt: this one listens on 127.0.0.1 (port 9789, or --port N)
' and always refuses. Every status request (type byte, site|group|date, ETX) is answered with a reply that
' carries no registration data and the error NoSite; service exception reports get no answer.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports PelroLia.RegService
Imports UpgraderApp

Public Class RegistrationServerStandIn
    Implements IDisposable

    Private ReadOnly _listener As TcpListener

    Public ReadOnly Property Port As Integer

    ''' <summary>
    ''' One line per request: the request type, then the text between the type byte and ETX.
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
            Dim len = If(buf(n - 1) = ClientStatusRequest.ETX, n - 2, n - 1)
            Dim text = Encoding.ASCII.GetString(buf, 1, len)
            Dim rtype = CType(buf(0), RequestTypes)
            Requests.Enqueue(rtype.ToString & " " & text)
            If rtype = RequestTypes.RegistrationStatus Then
                ' Reply: type, total length, error, group length, group name; no encrypted data.
                Dim fields = text.Split("|"c)
                Dim grp = Encoding.ASCII.GetBytes(If(fields.Length > 1, fields(1), ""))
                Dim reply As New CR.Bytes.ByteAppender
                reply.Append(CByte(ServerReply.ReplyTypes.RegistrationStatus))
                reply.Append(ServerReply.NON_VARIABLE_LEN + grp.Length)
                reply.Append(CByte(Registration.RegErrors.NoSite))
                reply.Append(grp.Length)
                reply.Append(grp)
                st.Write(reply.Buff, 0, reply.Length)
            End If
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _listener.Stop()
    End Sub
End Class

Public Module Program
    Public Sub Main(args As String())
        Dim port = Registration.REGISTRATIONPORT
        If args.Length > 1 AndAlso args(0) = "--port" Then port = CInt(args(1))
        Dim server As New RegistrationServerStandIn(port)
        Console.WriteLine("Registration server stand-in (always refuses) listening on 127.0.0.1:" & server.Port)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
