' Runs a line-based manager session with a GSM gateway over a socket and turns its received-SMS
' events into SMSLData objects. Control moves through chained async callbacks: Connect arms
' connectReply for the greeting banner, which triggers the login, and LoginReply waits for
' acceptance and then requests span status. AwaitspansResult logs the port check and hands over to
' AwaitSMS, which keeps re-arming itself and passes each complete event to the ISMSHandler.
' SendMessage moves the receive chain to SMSReply until the send result arrives, then returns to
' AwaitSMS. Each message is header lines ended by a blank line, so the callbacks test for a
' trailing double newline before they parse.
Imports TComm.Sock.Client
Imports CodeEx
Imports CR.Bytes
Imports ADebug
Imports SMSClient

''' <summary>
''' Each receive callback either re-arms itself with the buffer received so far, when the text it
''' expects has not yet arrived, or moves the chain on to the next stage.
''' </summary>
Public Class SMSCallbackClient
    Inherits CallBackClient

    ''' <summary>
    ''' Obtained once per client and handed to every SMSLData built in AwaitSMS, which calls
    ''' SetValue on it with a part name, the new instance and the parsed text.
    ''' </summary>
    Private _ph As STypes.TDWrapper
    Private _portandspanattemptcount As Integer
    ''' <summary>
    ''' May be Nothing, in which case AwaitSMS still logs each event but passes it nowhere.
    ''' </summary>
    Private _smsreceiveHandler As ISMSHandler
    ''' <summary>
    ''' detects if the current check is a port check.
    ''' </summary>
    ''' <remarks></remarks>
    Private _isAttemptingPortCheck As Boolean = False

#Region "initialisation"
    ''' <summary>
    ''' The settings go to the base class through Init, and the SMSSettings property and every stage
    ''' later read them back from _settings by casting to ISMSSetting.
    ''' </summary>
    Public Sub New(ByVal settings As TComSettings.Sock.ISMSSetting, ByVal parent As ISMSHandler)
        Init(settings, Nothing)
        _smsreceiveHandler = parent
        _ph = STypes.Discover.GetWrapper(Of SMSLData)()
    End Sub

#Region "properties"
    Public Property SMSSettings As TComSettings.Sock.ISMSSetting
        Get
            Return CType(_settings, TComSettings.Sock.ISMSSetting)
        End Get
        Set(ByVal value As TComSettings.Sock.ISMSSetting)
            _settings = value
        End Set
    End Property
#End Region

#End Region


    ''' <summary>
    ''' wait for starcallmanager 1.1 response
    ''' </summary>
    ''' <remarks></remarks>
    Protected Sub connectReply(ByVal ar As IAsyncResult)
        ' Armed by Connect with no buffer, and re-armed here with the growing buffer until the
        ' banner text has arrived.
        Try
            Dim barec As ByteAppender = CType(ar.AsyncState, ByteAppender)
            If (barec Is Nothing) Then
                DebugBase.Current?.DebugWrite("connectnReply ba was nothing ")
                Return
            End If
            barec.GetCPlusPlusString()

            Dim complete As Boolean = False
            If (barec.GetCPlusPlusString.EndsWith("Asterisk Call Manager/1.1\r\n")) Then
                complete = True
            End If
            If (complete = False) Then
                ' Not yet the full banner, so wait for more data on the same buffer.
                Me.ReceiveAt(New AsyncCallback(AddressOf connectReply), barec, True, True)
                Return
            End If
            ' The login is sent only after the banner, so the gateway has finished its greeting
            ' before the credentials arrive.
            YeaStarLogin()
        Catch ex As Exception
            DebugBase.Current?.WriteEX("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' logon client
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function YeaStarLogin()
        Try
            DebugBase.Current?.DebugWrite("ROBINDEBUG - Starting ")
            ' Short pause before the login is written to the socket.
            System.Threading.Thread.Sleep(200)
            Dim _ssettings As TComSettings.Sock.ISMSSetting = CType(_settings, TComSettings.Sock.ISMSSetting)

            Dim bb As New ByteAppender("Action: login" & vbNewLine)
            bb.Append("Username: " & _ssettings.UserId & vbNewLine)
            ' Logged before the Secret line is appended, so the password never reaches the debug
            ' output; the masked text on the next debug line stands in for it.
            DebugBase.Current?.DebugWrite("sending " & bb.GetCPlusPlusString)
            bb.Append("Secret: " & _ssettings.Password & vbNewLine)
            ' The empty line ends the action block, and the gateway's reply is then read by
            ' LoginReply.
            bb.Append(vbNewLine)
            DebugBase.Current?.DebugWrite("sending Secret: ******\r\n\r\n")

            ' Completion of this send leads on to LoginReply.
            Me.SendWithCallback(New AsyncCallback(AddressOf LoginReply), bb, True)
        Catch ex As Exception
            DebugBase.Current?.WriteEX("", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' connect and start process.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' sets receive to yeastar login receive
    ''' </remarks>
    Public Overrides Function Connect() As Boolean
        ' The receive for the banner is armed only when the base socket connection succeeded; on
        ' failure nothing is armed and False is returned.
        If (MyBase.Connect) Then
            ReceiveAt(New AsyncCallback(AddressOf connectReply), Nothing, True, True)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' split string by linefeed
    ''' </summary>
    ''' <param name="str"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function SplitByLineFeed(ByVal str As String) As List(Of String)
        ' Splits on LF, strips any CR, and drops empty lines, so "a\r\n\r\nb\r\n" gives the two
        ' items "a" and "b".
        Dim lst As New List(Of String)
        Dim s As String() = str.Split(vbLf)
        For Each i As String In s
            i = i.Replace(vbCr, "")
            If i.Length > 0 Then
                lst.Add(i)
            End If
        Next
        Return lst
    End Function

    ''' <summary>
    ''' send a request to wait for port data.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SendPortrequest()
        ' Requests the status of the configured port, sends an action of the form "gsm show span
        ' 2" for SMSPortNo 2, and routes the reply into AwaitspansResult.
        _isAttemptingPortCheck = True
        Dim _ssettings As TComSettings.Sock.ISMSSetting = CType(_settings, TComSettings.Sock.ISMSSetting)
        Dim bb As New ByteAppender("Action: smscommand" & vbNewLine)
        bb.Append("command: gsm show span " & _ssettings.SMSPortNo)
        bb.Append(vbNewLine & vbNewLine)

        'used for two reasons
        '1) the carriage returns will break the bytesplitting implementation
        '2) got to wait for the span to be free
        _settings.ReceiveBuffLen = 3000
        _portandspanattemptcount = 0
        Me.SendWithCallback(New AsyncCallback(AddressOf AwaitspansResult), bb, True)
        ' Restored as soon as the send call returns, so the larger receive length covers only this
        ' request.
        _settings.ReceiveBuffLen = 2000
    End Sub

    ''' <summary>
    ''' wait for the port data to be retrieved.
    ''' </summary>
    ''' <param name="ar"></param>
    ''' <remarks></remarks>
    Public Sub AwaitPortresult(ByVal ar As IAsyncResult)
        ' Collects data until the reply ends in a blank line, then scans its lines for one holding
        ' "Power on", "Provisioned" and "Active". Whether or not such a line is found, the chain
        ' moves on to AwaitSMS, and a miss is only logged.
        Dim barec As ByteAppender = CType(ar.AsyncState, ByteAppender)
        If (barec Is Nothing) Then
            DebugBase.Current?.DebugWrite("LoginReply ba was nothing ")
            Return
        End If
        If (barec.Length = 0) Then
            DebugBase.Current?.DebugWrite("LoginReply zerodata received  ")
        End If
        Dim bytearlist As List(Of ByteAppender) = barec.SplitByLineFeed()
        Dim complete As Boolean = False

        If barec.Endswith(vbNewLine & vbNewLine) Then
            For Each ba As ByteAppender In bytearlist
                If ba.GetString.Contains("Power on") AndAlso ba.GetString.Contains("Provisioned") AndAlso ba.GetString.Contains("Active") Then
                    complete = True
                    Exit For
                End If
            Next
            If complete = False Then
                DebugBase.Current?.DebugWrite("problem with reply " & barec.GetString)
            End If
            ' A fresh buffer is armed, so the port reply is not carried into the SMS parsing.
            Me.ReceiveAt(New AsyncCallback(AddressOf AwaitSMS), Nothing, False, True)
        Else
            Me.ReceiveAt(New AsyncCallback(AddressOf AwaitPortresult), barec, True, True)
        End If
    End Sub

    ''' <summary>
    ''' login completed - start the port callback ID.
    ''' </summary>
    ''' <param name="ar"></param>
    ''' <remarks></remarks>
    Protected Sub LoginReply(ByVal ar As IAsyncResult)
        ' Completes when any line of the reply contains "Authentication accepted". Until then it
        ' re-arms itself with the same buffer, and on success it asks for the span status.
        Try
            Dim barec As ByteAppender = CType(ar.AsyncState, ByteAppender)
            If (barec Is Nothing) Then
                DebugBase.Current?.DebugWrite("LoginReply ba was nothing ")
                Return
            End If
            Dim complete As Boolean = False
            Dim strval As String = barec.GetString()
            ' The whole text is checked first, so the line split runs only when the phrase is
            ' present somewhere.
            If (strval.Contains("Authentication accepted")) Then
                Dim lst As List(Of String) = YeaStarConnection.SMSCallbackClient.SplitByLineFeed(strval)
                For Each strvl As String In lst
                    If (strvl.Contains("Authentication accepted")) Then
                        DebugBase.Current?.DebugWrite("LoginReply - bcomplete = true")
                        complete = True
                    End If
                Next
            End If
            If (complete = False) Then
                Me.ReceiveAt(New AsyncCallback(AddressOf LoginReply), barec, True, True)
                Return
            End If
            Dim bb As New ByteAppender("Action: smscommand" & vbNewLine)
            ' The action ends with two newlines, the same blank-line terminator the receive
            ' callbacks wait for.
            bb.Append("command: gsm show spans" & vbNewLine & vbNewLine)
            'used for two reasons
            '1) the carriage returns will break the bytesplitting implementation
            '2) got to wait for the span to be free
            _settings.ReceiveBuffLen = 3000
            _portandspanattemptcount = 0
            DebugBase.Current?.DebugWrite("sent " & bb.GetCPlusPlusString)
            Me.SendWithCallback(New AsyncCallback(AddressOf AwaitspansResult), bb, True)
            _settings.ReceiveBuffLen = 2000
        Catch ex As Exception
            DebugBase.Current?.WriteEX("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' wait for the port spans to be retrieved. 
    ''' </summary>
    ''' <param name="ar"></param>
    ''' <remarks></remarks>
    Protected Sub AwaitspansResult(ByVal ar As IAsyncResult)
        ' Waits for the span list to end in a blank line. For SMSPortNo 2 the searched text is
        ' "GSM span 2: Power on, Provisioned, Up, Active", and a match is logged only when the
        ' last line also contains "--END COMMAND--".
        Try
            Dim barec As ByteAppender = CType(ar.AsyncState, ByteAppender)
            Dim sm As TComSettings.Sock.ISMSSetting = CType(_settings, TComSettings.Sock.ISMSSetting)

            Dim lst As New List(Of String)
            Dim str As String = barec.GetString()
            If barec.Endswith(vbNewLine & vbNewLine) Then
                lst = YeaStarConnection.SMSCallbackClient.SplitByLineFeed(str)
                Dim teststring As String = "GSM span " & sm.SMSPortNo & ": Power on, Provisioned, Up, Active"
                For i As Integer = 0 To lst.Count - 1
                    If (lst(i).Contains(teststring) AndAlso lst(lst.Count - 1).Contains("--END COMMAND--")) Then
                        DebugBase.Current?.DebugWrite("Port " & sm.SMSPortNo & " OK ")
                    End If
                Next
                DebugBase.Current?.DebugWrite("await span finished ok await sms")
                ' The port check only affects logging: every complete reply moves the chain to
                ' AwaitSMS.
                Me.ReceiveAt(New AsyncCallback(AddressOf AwaitSMS), Nothing, False, True)
            Else
                ' Not complete yet, so keep reading into the same buffer.
                Me.ReceiveAt(New AsyncCallback(AddressOf AwaitspansResult), barec, False, True)
            End If
        Catch ex As Exception
            DebugBase.Current?.WriteEX("", ex)
        End Try
    End Sub


    ''' <summary>
    ''' wait for the sms receipt.
    ''' </summary>
    ''' <param name="ar"></param>
    ''' <remarks></remarks>
    Private Sub AwaitSMS(ByVal ar As IAsyncResult)
        ' Central receive loop: every block ending in a blank line is treated as one SMS event,
        ' logged, built into an SMSLData and passed to the handler, and then a fresh buffer is
        ' armed for the next event.
        Dim barec As ByteAppender = CType(ar.AsyncState, ByteAppender)
        Try
            If barec.Endswith(vbNewLine & vbNewLine) Then
                Dim adata As New AwaitSMSData(barec)
                DebugBase.Current?.DebugWrite("received sms from" & adata.Sender & " content " & adata.Content)
                If _smsreceiveHandler IsNot Nothing Then _smsreceiveHandler.RunCompletedSMS(New SMSLData(barec, _ph))
                Me.ReceiveAt(New AsyncCallback(AddressOf AwaitSMS), Nothing, False, True)
            Else
                ' Once the connection has been closed from outside, the loop is not re-armed and
                ' receiving stops.
                If (_isExternalClose = False) Then
                    Me.ReceiveAt(New AsyncCallback(AddressOf AwaitSMS), barec, False, True)
                End If

            End If
        Catch ex As Exception
            DebugBase.Current?.WriteEX("", ex)
            ' The raw text of the failing block is logged, and then the loop restarts with a fresh
            ' buffer so one bad event does not end reception.
            If (barec IsNot Nothing) Then
                DebugBase.Current?.DebugWrite(barec.GetCPlusPlusString)
            End If
            Me.ReceiveAt(New AsyncCallback(AddressOf AwaitSMS), Nothing, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' specific for sending purposes.
    ''' </summary>
    ''' <param name="ar"></param>
    ''' <remarks></remarks>
    Private Sub SMSReply(ByVal ar As IAsyncResult)
        ' Reads the reply to a sent message. A block that has not yet ended in a blank line, or
        ' that ends in a blank line but not in "--END SMS EVENT--", keeps this callback armed with
        ' the same buffer. The finished block is parsed for its ID and Status, and "1" is logged
        ' as success.
        Try
            Dim barec As ByteAppender = CType(ar.AsyncState, ByteAppender)
            If (barec Is Nothing) Then
                DebugBase.Current?.DebugWrite("SMSReply barec was nothing ")
                Return
            End If
            If barec.Endswith(vbNewLine & vbNewLine) Then
                If barec.Endswith("--END SMS EVENT--" & vbNewLine & vbNewLine) Then

                    Dim dd As New SMSReplyData(barec)
                    If dd.Status <> "1" Then
                        DebugBase.Current?.DebugWrite("SMSReply SMS failed id " & dd.ID & " status " & dd.Status)
                    Else
                        DebugBase.Current?.DebugWrite("SMSReply SMS Succeeeded " & dd.ID & " status " & dd.Status)
                    End If
                    DebugBase.Current?.DebugWrite("AwaitSMS")

                    ' After the send result the chain falls back to waiting for incoming SMS
                    ' events.
                    Me.ReceiveAt(New AsyncCallback(AddressOf AwaitSMS), Nothing, False, True)

                Else
                    Me.ReceiveAt(New AsyncCallback(AddressOf SMSReply), barec, False, True)

                End If
            Else
                Me.ReceiveAt(New AsyncCallback(AddressOf SMSReply), barec, True, True)
            End If

        Catch ex As Exception
            DebugBase.Current?.WriteEX("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' awaits reply from sending process.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SendData(ByVal bb As ByteAppender, ByVal replyrequired As Boolean) As Boolean
        ' Routes the reply into SMSReply and returns True as soon as the send call returns; the
        ' result of the send reaches only the debug log.
        Me.SendWithCallback(New AsyncCallback(AddressOf SMSReply), bb, True)
        Return True
    End Function

    ''' <summary>
    ''' sends a message.
    ''' </summary>
    ''' <param name="smsNumber"></param>
    ''' <param name="basend"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SendMessage(ByVal smsNumber As String, ByVal basend As ByteAppender) As Boolean
        ' Builds one "gsm send sms" action: for SMSPortNo 2, number 12345 and CurrentSendingID 7
        ' the command line is gsm send sms 2 12345 "<url-encoded text>" 7, ended by a blank line.
        Try
            Dim ssettings As TComSettings.Sock.ISMSSetting = CType(_settings, TComSettings.Sock.ISMSSetting)

            Dim bb As New ByteAppender("Action: smscommand" & vbNewLine)
            bb.Append("command: gsm send sms ")
            bb.Append(ssettings.SMSPortNo & " " & smsNumber & " """ & basend.GetUrlEncoded & """ " & ssettings.CurrentSendingID & vbNewLine)
            bb.Append(vbNewLine)

            SendMessage = SendData(bb, False)

            ' Advanced and saved only after SendData returned, so the next message gets ID 8. If
            ' building or sending throws, the ID is kept and the function returns its default of
            ' False.
            ssettings.CurrentSendingID += 1
            ssettings.SaveSendingId()
        Catch ex As Exception
            DebugBase.Current?.WriteEX("", ex)
        End Try
    End Function

    ''' <summary>
    ''' Does nothing once the client is closed; otherwise it sends a new port status request.
    ''' </summary>
    Protected Sub ReconnectOrHeartBeatAfterRegularWait()
        If (Me._isclosed) Then
            Return
        End If
        SendPortrequest()
    End Sub

End Class


''' <summary>
''' Holds one received SMS event, parsed from its lines by position, with SMSParts giving both the
''' line index and the label searched on that line.
''' </summary>
Public Class SMSLData
    Dim _lst As New List(Of ByteAppender)
    Private _ph As STypes.TDWrapper


    Public Sub New(ByVal bb As ByteAppender, ByVal ph As STypes.TDWrapper)
        ' Each non-empty line becomes one item, so the list index matches the SMSParts value only
        ' while the event has no blank lines before Content.
        _lst = bb.SplitByLineFeed
        _ph = ph
        Try

            ' Covers Event through Smsc; Content is handled after the loop because it is kept as
            ' bytes rather than text.
            For sp As SMSParts = SMSParts.Event To SMSParts.Smsc
                ' An event shorter than this part's index skips the part and leaves its property
                ' unset.
                If Not _lst.Count > sp Then
                    Continue For
                End If
                Dim s As String = _lst(sp).GetString()
                Dim str1 As String
                'use the indexof directly after the str
                Dim sindexofstr1 As Integer = s.IndexOf(sp.ToString & ":")


                If sindexofstr1 > -1 Then
                    ' Skips the label and colon. For "ID: 61" the label is found at 0, valueStart
                    ' is 3, the substring is " 61" and the leading space is removed to give "61".
                    Dim valueStart As Integer = sindexofstr1 + sp.ToString.Length + 1
                    If _lst(sp).Length > valueStart Then
                        str1 = s.Substring(valueStart)
                        If str1(0) = " " Then
                            str1 = str1.Remove(0, 1)
                        End If
                        _ph.SetValue(sp.ToString, Me, str1)
                    Else
                        ' The line ends right after the label, as with "Sender:", so the part is
                        ' set to an empty string.
                        _ph.SetValue(sp.ToString, Me, "")
                    End If
                Else
                    _ph.SetValue(sp.ToString, Me, "")
                End If
            Next

            Dim contentPart As SMSParts = SMSParts.Content
            If (_lst.Count > contentPart) Then
                Dim contentline As String = _lst(contentPart).GetString()
                Dim sindexofstr1 As Integer = contentline.IndexOf(contentPart.ToString & ":")

                If sindexofstr1 > -1 Then
                    ' Skips the label, colon and one space, so for "Content: hi" the offset is 0 +
                    ' 7 + 2 = 9 and the kept bytes start at "hi".
                    sindexofstr1 = sindexofstr1 + (contentPart.ToString).Length + 2
                    Content = New ByteAppender(_lst(contentPart).GetBuffendAt(sindexofstr1))
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

#Region "properties"
    Public Property [Event]() As String
        Get
            Return m_Event
        End Get
        Set(ByVal value As String)
            m_Event = value
        End Set
    End Property
    Private m_Event As String
    Public Property Privilege() As String
        Get
            Return m_Privilege
        End Get
        Set(ByVal value As String)
            m_Privilege = value
        End Set
    End Property
    Private m_Privilege As String
    Public Property ID() As String
        Get
            Return m_ID
        End Get
        Set(ByVal value As String)
            m_ID = value
        End Set
    End Property
    Private m_ID As String
    Public Property GsmSpan() As String
        Get
            Return m_GsmSpan
        End Get
        Set(ByVal value As String)
            m_GsmSpan = value
        End Set
    End Property
    Private m_GsmSpan As String
    Public Property Sender() As String
        Get
            Return m_Sender
        End Get
        Set(ByVal value As String)
            m_Sender = value
        End Set
    End Property
    Private m_Sender As String = ""
    Public Property Recvtime() As String
        Get
            Return m_Recvtime
        End Get
        Set(ByVal value As String)
            m_Recvtime = value
        End Set
    End Property
    Private m_Recvtime As String
    Public Property Index() As String
        Get
            Return m_Index
        End Get
        Set(ByVal value As String)
            m_Index = value
        End Set
    End Property
    Private m_Index As String
    Public Property Total() As String
        Get
            Return m_Total
        End Get
        Set(ByVal value As String)
            m_Total = value
        End Set
    End Property
    Private m_Total As String
    Public Property Smsc() As String
        Get
            Return m_Smsc
        End Get
        Set(ByVal value As String)
            m_Smsc = value
        End Set
    End Property
    Private m_Smsc As String
    Public Property Content() As ByteAppender
        Get
            Return m_Content
        End Get
        Set(ByVal value As ByteAppender)
            m_Content = value
        End Set
    End Property
    Private m_Content As ByteAppender


#End Region


    ''' <summary>
    ''' Merges a later segment of a multi-part message into this one: its content is appended and
    ''' its Index is taken over, while Total is kept from this object. Adding segments 2 and 3 to a
    ''' first segment with Total 3 leaves Index 3, so IsComplete then returns True.
    ''' </summary>
    Public Function AddtoContent(ByVal smsd As SMSLData) As SMSLData
        If Content IsNot Nothing Then
            Content.Append(smsd.Content)
        Else
            Content = smsd.Content
        End If
        Index = smsd.Index
        Return Me
    End Function

    ''' <summary>
    ''' returns true if this message is complete.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property IsComplete() As Boolean
        Get
            Dim h As Integer
            Dim j As Integer
            If IsNumeric(Index) Then
                h = CInt(Index)
                If IsNumeric(Total) Then
                    j = CInt(Total)
                    ' Complete when Total <= Index, as Index counts from 1. With Index 2 and
                    ' Total 2 this is true, with Index 1 and Total 2 it is false. A non-numeric
                    ' Index or Total gives false.
                    If (j <= CDbl(Index)) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End If
            Return False


        End Get
    End Property

    ''' <summary>
    ''' gets the total count of segments in this message.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property TotalCount() As Integer
        Get
            If IsNumeric(Me.Total) Then
                Return CInt(Me.Total)
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' data to string.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function ToString() As String
        ' Produces text such as "sender 12345 Content hi total 1 index 1"; the content part is
        ' left empty when no Content line was parsed.
        ToString = "sender " & Me.Sender & " Content "

        If (Content Is Nothing) = False Then
            ToString = ToString & Content.GetString
        End If
        ToString = ToString & " total " & Total
        ToString = ToString & " index " & Index
    End Function

    ''' <summary>
    ''' get url decoded content.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetReadablecontent() As String
        ' Returns Nothing when no Content was parsed, so callers must check before using the text.
        If (Content Is Nothing) = False Then
            Return Content.GetUrlDecoded
        End If
        Return Nothing
    End Function
End Class

''' <summary>
''' AwaitSMS calls RunCompletedSMS once for each received event and does not use the returned
''' buffer.
''' </summary>
Public Interface ISMSHandler
    Function RunCompletedSMS(ByVal SMSLData As SMSLData) As ByteAppender
End Interface

''' <summary>
''' Each value is the position of that line in a received event block, and each name is both the
''' label searched for on that line and the name of the matching SMSLData property.
''' </summary>
Public Enum SMSParts
    [Event] = 0
    Privilege
    ID
    GsmSpan
    Sender
    Recvtime
    Index
    Total
    Smsc
    Content
End Enum

'Event: ReceivedSMS
'Privilege: smsdriver
'ID: 61
'GsmSpan: 20
'Sender:
'Time: Fri Nov  4 21:02:35 CDT 2011
'Index: 1
'Total: 1
'Content:
'Hello there

'--END SMS EVENT--
