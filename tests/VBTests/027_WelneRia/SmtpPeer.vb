Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' An SMTP peer on 127.0.0.1 for the report tests: it accepts every message and keeps the DATA of
''' each one.
''' </summary>
Public Class SmtpPeer
    Implements IDisposable

    ''' <summary>
    ''' Port 0 lets the system pick a free loopback port, and Port reads the chosen one back from
    ''' the started listener, so tests point their mail settings at Port rather than a fixed number.
    ''' </summary>
    Private ReadOnly _listener As New TcpListener(IPAddress.Loopback, 0)
    ''' <summary>
    ''' Serve adds each message's DATA and NextMessage takes it, so the collection carries messages
    ''' from the listener thread to the test thread.
    ''' </summary>
    Public ReadOnly Messages As New Concurrent.BlockingCollection(Of String)

    Public Sub New()
        _listener.Start()
        ' Serve runs on a background thread, so a peer that is never disposed does not keep the
        ' test process alive.
        Dim th As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        th.Start()
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return CType(_listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    ''' <summary>
    ''' The next message's DATA, or Nothing after the timeout.
    ''' </summary>
    Public Function NextMessage(Optional seconds As Integer = 60) As String
        Dim m As String = Nothing
        ' TryTake waits seconds × 1000 milliseconds (60000 by default) and leaves m as Nothing if
        ' no message arrives in time.
        Messages.TryTake(m, seconds * 1000)
        Return m
    End Function

    Private Sub Serve()
        ' Dispose stops the listener, which makes the waiting AcceptTcpClient throw; the empty
        ' Catch then ends the loop and the thread without an error.
        Try
            ' Connections are served one at a time: each is read until QUIT or end of stream
            ' before the next is accepted.
            Do
                Using c = _listener.AcceptTcpClient(), ns = c.GetStream(), r As New StreamReader(ns, Encoding.ASCII), w As New StreamWriter(ns, Encoding.ASCII) With {.NewLine = vbCrLf, .AutoFlush = True}
                    w.WriteLine("220 localhost test peer")
                    Dim line = r.ReadLine()
                    While line IsNot Nothing
                        ' Only the first space-separated word is compared, so MAIL FROM, RCPT TO,
                        ' RSET and any other command fall to the Else branch and get 250.
                        Dim cmd = line.Split(" "c)(0).ToUpperInvariant()
                        If cmd = "EHLO" OrElse cmd = "HELO" Then
                            w.WriteLine("250 localhost")
                        ElseIf cmd = "DATA" Then
                            w.WriteLine("354 go ahead")
                            Dim sb As New StringBuilder
                            line = r.ReadLine()
                            ' ReadLine strips the CRLF, and lines are joined with LF up to the
                            ' lone "." line, so stored messages use LF line ends, which Attachment
                            ' relies on.
                            While line IsNot Nothing AndAlso line <> "."
                                sb.Append(line).Append(vbLf)
                                line = r.ReadLine()
                            End While
                            Messages.Add(sb.ToString())
                            w.WriteLine("250 queued")
                        ElseIf cmd = "QUIT" Then
                            w.WriteLine("221 bye")
                            Exit While
                        Else
                            w.WriteLine("250 OK")
                        End If
                        line = r.ReadLine()
                    End While
                End Using
            Loop
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The decoded text of the attachment whose name starts with namePrefix, or Nothing.
    ''' </summary>
    Public Shared Function Attachment(data As String, namePrefix As String, ByRef fileName As String) As String
        ' MIME boundary lines begin with "--", so splitting on it leaves each section's headers
        ' and body in one part.
        For Each part In data.Split(New String() {"--"}, StringSplitOptions.None)
            ' The name may be quoted or not; the capture runs from the prefix up to a quote, line
            ' end or semicolon, so a prefix of "Attendant" yields the full file name.
            Dim m = RegularExpressions.Regex.Match(part, "name=""?(" & RegularExpressions.Regex.Escape(namePrefix) & "[^""\n;]*)""?")
            If Not m.Success Then Continue For
            fileName = m.Groups(1).Value.Trim()
            ' The body starts after the first blank line (LF LF, from Serve's joining), and the
            ' base64 lines are joined by removing every LF before decoding.
            Dim body = part.Substring(part.IndexOf(vbLf & vbLf) + 2).Replace(vbLf, "").Trim()
            Return Encoding.UTF8.GetString(Convert.FromBase64String(body))
        Next
        Return Nothing
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the listener is what ends Serve.
        _listener.Stop()
    End Sub
End Class
