Imports System.Collections.Concurrent
Imports System.IO
Imports CR.Bytes
Imports TComSettings.CommPort
Imports TComm.NMCommport
Imports Xunit

''' <summary>
''' SimpleCommport, the serial link of the service's inputs and DECT outputs, against a socat pty
''' pair standing in for the device: the port opens by the settings' name, a reading port answers
''' what it receives, and a send that awaits the answer reads it.
''' </summary>
Public Class SerialTests

    Private Class PortSettings
        Implements ICommPortSettingswithRW
        Public Property CPName As String Implements ICommPortSettings.CPName
        Public Property BaudRate As Integer = 9600 Implements ICommPortSettings.BaudRate
        Public Property DataBits As Integer = 8 Implements ICommPortSettings.DataBits
        Public Property Handshake As CPHandshake = CPHandshake.None Implements ICommPortSettings.Handshake
        Public Property Parity As CPParity = CPParity.None Implements ICommPortSettings.Parity
        Public Property StopBits As CPStopBits = CPStopBits.One Implements ICommPortSettings.StopBits
        Public Property ReceiveBuffLen As Integer = 2000 Implements ICommPortSettingswithRW.ReceiveBuffLen
        Public Property REadWriteTimeoutMS As Integer = 2000 Implements ICommPortSettingswithRW.REadWriteTimeoutMS
    End Class

    ''' <summary>
    ''' Records what arrives and answers each read with "OK".
    ''' </summary>
    Private Class TestPort
        Inherits SimpleCommport
        Public ReadOnly Received As New ConcurrentQueue(Of String)

        Public Sub New(settings As ICommPortSettingswithRW)
            MyBase.New(settings)
        End Sub

        Protected Overrides Function OnBytesReceived(ba As ByteAppender) As ByteAppender
            Received.Enqueue(ba.GetString())
            Return New ByteAppender("OK")
        End Function
    End Class

    ''' <summary>
    ''' A socat pty pair: the port under test opens ttyA, the test plays the device on ttyB.
    ''' </summary>
    Private Class PtyPair
        Implements IDisposable
        Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "ptytest_" & Guid.NewGuid().ToString("N"))
        Private ReadOnly _socat As Process
        Public ReadOnly Port As TestPort
        ''' <summary>
        ''' Separate streams: one FileStream that both reads and writes a tty sends what it read back
        ''' out on its next write.
        ''' </summary>
        Private ReadOnly _deviceIn As FileStream
        Private ReadOnly _deviceOut As FileStream

        Public Sub New()
            Directory.CreateDirectory(_dir)
            _socat = Process.Start(New ProcessStartInfo("socat", String.Format("pty,raw,echo=0,link={0}/ttyA pty,raw,echo=0,link={0}/ttyB", _dir)) With {
                .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
            Try
                Assert.True(TestSockSettings.WaitFor(Function() File.Exists(Path.Combine(_dir, "ttyA")) AndAlso File.Exists(Path.Combine(_dir, "ttyB")), 5000))
                Port = New TestPort(New PortSettings With {.CPName = Path.Combine(_dir, "ttyA")})
                _deviceIn = New FileStream(Path.Combine(_dir, "ttyB"), FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                _deviceOut = New FileStream(Path.Combine(_dir, "ttyB"), FileMode.Open, FileAccess.Write, FileShare.ReadWrite)
            Catch
                _socat.Kill()
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Reads on the device end until text has arrived, for at most three seconds.
        ''' </summary>
        Public Function DeviceRead(text As String) As String
            Dim got = ""
            Task.Run(Sub()
                         Dim b(255) As Byte
                         While Not got.Contains(text)
                             Dim n = _deviceIn.Read(b, 0, b.Length)
                             If n <= 0 Then Exit While
                             got &= System.Text.Encoding.ASCII.GetString(b, 0, n)
                         End While
                     End Sub).Wait(3000)
            Return got
        End Function

        Public Sub DeviceWrite(text As String)
            Dim b = System.Text.Encoding.ASCII.GetBytes(text)
            _deviceOut.Write(b, 0, b.Length)
            _deviceOut.Flush()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Port.Close()
            If Not _socat.HasExited Then _socat.Kill()
            _socat.WaitForExit(5000)
            _deviceIn.Dispose()
            _deviceOut.Dispose()
            Directory.Delete(_dir, True)
        End Sub
    End Class

    <Fact>
    Public Sub ReadingPort_HandsDeviceDataOnAndWritesTheAnswerBack()
        If RanInChild("VBTests.SerialTests.ReadingPort_HandsDeviceDataOnAndWritesTheAnswerBack") Then Return
        Using pty As New PtyPair
            pty.Port.AlwaysReadingPort = True
            Assert.True(pty.Port.OpenPort())
            Assert.True(pty.Port.isConnected)

            pty.DeviceWrite("CALL 12" & vbCr)

            Assert.True(TestSockSettings.WaitFor(Function() pty.Port.Received.Count > 0, 5000))
            Assert.Equal("CALL 12" & vbCr, String.Concat(pty.Port.Received))
            Assert.Contains("OK", pty.DeviceRead("OK"))
        End Using
    End Sub

    <Fact>
    Public Sub SendAwaitingTheAnswer_ReadsWhatTheDeviceReplies()
        If RanInChild("VBTests.SerialTests.SendAwaitingTheAnswer_ReadsWhatTheDeviceReplies") Then Return
        Using pty As New PtyPair
            Assert.True(pty.Port.OpenPort())
            Dim device = Task.Run(Sub()
                                      If pty.DeviceRead("PAGE 5").Contains("PAGE 5") Then pty.DeviceWrite("ACK 5")
                                  End Sub)

            pty.Port.SendBuff(New ByteAppender("PAGE 5"), True)

            Assert.True(device.Wait(5000))
            Assert.Equal({"ACK 5"}, pty.Port.Received.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub MissingPort_DoesNotOpen()
        Dim port As New TestPort(New PortSettings With {.CPName = Path.Combine(Path.GetTempPath(), "nosuchtty_" & Guid.NewGuid().ToString("N"))})
        Assert.False(port.OpenPort())
        Assert.False(port.isConnected)
    End Sub
End Class
