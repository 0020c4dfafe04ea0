Imports CR.Bytes
Imports SmsGateway
Imports TComSettings
Imports TComSettings.Sock
Imports Xunit
Imports YeaStarConnection

''' <summary>
''' SimpleSMSClient, the SMS output's gateway client, against the gateway stand-in: the login and
''' span check on connect, an SMS sent with the next sending ID, and a new login after the gateway
''' drops the link.
''' </summary>
Public Class SmsGatewayTests
    Implements IDisposable

    ''' <summary>
    ''' Same user id and password as NeoSettings, and 2 matches SMSPortNo. FailedLogins staying 0
    ''' checks that the login used them.
    ''' </summary>
    Private ReadOnly _peer As New GatewayPeer("smsuser", "smspw", 2)
    Private ReadOnly _settings As New NeoSettings
    Private ReadOnly _client As SimpleSMSClient

    ''' <summary>
    ''' The gateway settings as NeoGateSetting hands them in.
    ''' </summary>
    Private Class NeoSettings
        Implements ISMSSetting
        Public Property Name As String = "neo" Implements Common.ICommonSettings.Name
        Public Property TimeoutMS As Integer = 3000 Implements ITimeoutMS.TimeoutMS
        Public Property ReceiveBuffLen As Integer = 2000 Implements IReceiveBufflen.ReceiveBuffLen
        Public Property IPAddress As String = "127.0.0.1" Implements ISockSettings.IPAddress
        Public Property LocalPort As Integer Implements ILocalPort.LocalPort
        Public Property RemotePort As Integer Implements IClientSettings.RemotePort
        Public Property RetryConnectwaitSecs As Integer = 1 Implements IClientSettings.RetryConnectwaitSecs
        Public Property RegularWaitSecs As Integer Implements IRegularWaitSecs.RegularWaitSecs
        Public Property ConnectEachTime As Boolean Implements ICommSetting.ConnectEachTime
        Public Property RegularConnectMinutes As Integer Implements ICommSetting.RegularConnectMinutes
        Public Property AlwaysTryRead As Boolean Implements ICommSetting.AlwaysTryRead
        Public Property SMSPortNo As Integer = 2 Implements ISMSSetting.SMSPortNo
        Public Property SMSCentreNo As String = "" Implements ISMSSetting.SMSCentreNo
        Public Property Password As String = "smspw" Implements ISMSSetting.Password
        Public Property UserId As String = "smsuser" Implements ISMSSetting.UserId
        ''' <summary>
        ''' The first SMS goes out with ID "41" and SavedIds then holds 42. So the client sends with
        ''' the current ID, then raises it before saving.
        ''' </summary>
        Public Property CurrentSendingID As Long = 41 Implements ISMSSetting.CurrentSendingID
        ''' <summary>
        ''' Records CurrentSendingID at each SaveSendingId call, so the test sees how many saves
        ''' happened and with what values.
        ''' </summary>
        Public SavedIds As New List(Of Long)
        Public Sub SaveSendingId() Implements ISMSSetting.SaveSendingId
            SavedIds.Add(CurrentSendingID)
        End Sub
    End Class

    Public Sub New()
        ' Clients of earlier tests that keep reconnecting hold pool threads; the async connect and the peer need free ones.
        Threading.ThreadPool.SetMinThreads(100, 100)
        ' The peer picks its own port, and the client is pointed at it.
        _settings.RemotePort = _peer.Port
        _client = New SimpleSMSClient(_settings)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _client.Close()
        _peer.Dispose()
    End Sub

    <Fact>
    Public Sub Connect_LogsInThenSendsTheSmsWithTheNextSendingId()
        Assert.True(_client.Connect())
        ' Connect leads to one login and then one span query before any SMS is sent.
        Assert.True(TestSockSettings.WaitFor(Function() _peer.Logins = 1 AndAlso _peer.SpanQueries = 1))

        _client.SendMessage("0400111222", New ByteAppender("Table 5 needs help"))

        Assert.True(TestSockSettings.WaitFor(Function() _peer.Sent.Count = 1))
        Dim sms = _peer.Sent(0)
        ' Port 2 is SMSPortNo from the settings.
        Assert.Equal(2, sms.Port)
        Assert.Equal("0400111222", sms.Number)
        Assert.Equal("Table 5 needs help", sms.Text)
        Assert.Equal("41", sms.Id)
        Assert.Equal({42L}, _settings.SavedIds)
        Assert.Equal(0, _peer.FailedLogins)
    End Sub

    <Fact>
    Public Sub DroppedLink_LogsInAgainAndSends()
        Assert.True(_client.Connect())
        ' Waiting for the span query makes sure the first login finished before the drop.
        Assert.True(TestSockSettings.WaitFor(Function() _peer.SpanQueries = 1))

        _peer.Drop()

        ' Counts of 2 show the client redialed and repeated the login and span query on its own.
        Assert.True(TestSockSettings.WaitFor(Function() _peer.Logins = 2 AndAlso _peer.SpanQueries = 2))
        _client.SendMessage("0400333444", New ByteAppender("after drop"))
        Assert.True(TestSockSettings.WaitFor(Function() _peer.Sent.Count = 1))
    End Sub

    Private Class SmsSink
        Implements ISMSHandler
        Public ReadOnly Got As New List(Of SMSLData)
        ''' <summary>
        ''' Keeps each SMS handed over, so tests can read what the client parsed.
        ''' </summary>
        Public Function RunCompletedSMS(ByVal d As SMSLData) As ByteAppender Implements ISMSHandler.RunCompletedSMS
            Got.Add(d)
            Return Nothing
        End Function
    End Class

    <Fact>
    Public Sub ReceivedSms_IsHandedToTheHandler()
        Dim sink As New SmsSink
        ' Uses the same settings and peer as the fixture's _client, which is never connected in
        ' this test.
        Dim client As New SMSCallbackClient(_settings, sink)
        Try
            Assert.True(client.Connect())
            Assert.True(TestSockSettings.WaitFor(Function() _peer.SpanQueries = 1))
            Threading.Thread.Sleep(300)
            ' The event is CRLF lines ending in the end marker and a blank line. Content uses +
            ' for spaces, which GetReadablecontent turns back into spaces.
            _peer.Push("Event: ReceivedSMS" & vbCrLf & "Privilege: smsdriver" & vbCrLf & "ID: 61" & vbCrLf & "GsmSpan: 2" & vbCrLf &
                       "Sender: 0400555666" & vbCrLf & "Recvtime: 2024-05-06 10:11:12" & vbCrLf & "Index: 1" & vbCrLf & "Total: 1" & vbCrLf &
                       "Smsc: +0" & vbCrLf & "Content: Call+me+back" & vbCrLf & "--END SMS EVENT--" & vbCrLf & vbCrLf)

            Assert.True(TestSockSettings.WaitFor(Function() sink.Got.Count = 1))
            Assert.Equal("0400555666", sink.Got(0).Sender)
            Assert.Equal("Call me back", sink.Got(0).GetReadablecontent)
        Finally
            client.Close()
        End Try
    End Sub

    ''' <summary>The first SMS the handler gets after the peer pushes an event whose lines from Index on are given.</summary>
    Private Function ReceiveSms(ByVal rest As String) As SMSLData
        ' Every call makes and closes its own callback client, so the helper can be used by
        ' several tests.
        Dim sink As New SmsSink
        Dim client As New SMSCallbackClient(_settings, sink)
        Try
            Assert.True(client.Connect())
            Assert.True(TestSockSettings.WaitFor(Function() _peer.SpanQueries = 1))
            Threading.Thread.Sleep(300)
            ' Sender and the earlier header lines stay fixed. rest must end in CRLF, since the end
            ' marker is appended straight after it.
            _peer.Push("Event: ReceivedSMS" & vbCrLf & "Privilege: smsdriver" & vbCrLf & "ID: 61" & vbCrLf & "GsmSpan: 2" & vbCrLf &
                       "Sender: 0400555666" & vbCrLf & "Recvtime: 2024-05-06 10:11:12" & vbCrLf & rest & "--END SMS EVENT--" & vbCrLf & vbCrLf)
            Assert.True(TestSockSettings.WaitFor(Function() sink.Got.Count = 1))
            Return sink.Got(0)
        Finally
            client.Close()
        End Try
    End Function

    <Fact>
    Public Sub ReceivedSms_BodyBelowTheContentLabel_IsNotTakenFromTheWrongLine()
        ' The label has no text and the body sits on the next line. Content must stay Nothing
        ' rather than take that line.
        Dim d As SMSLData = ReceiveSms("Index: 1" & vbCrLf & "Total: 1" & vbCrLf & "Content:" & vbCrLf & "Call+me+back" & vbCrLf)
        Assert.Null(d.Content)
    End Sub

    <Fact>
    Public Sub ReceivedSms_FirstOfTwoParts_IsNotComplete()
        ' Part 1 of 2 is still handed to the handler, because ReceiveSms waits for one item, but
        ' it must not count as complete.
        Dim d As SMSLData = ReceiveSms("Index: 1" & vbCrLf & "Total: 2" & vbCrLf & "Smsc: +0" & vbCrLf & "Content: Call+me" & vbCrLf)
        Assert.False(d.IsComplete)
    End Sub
End Class
