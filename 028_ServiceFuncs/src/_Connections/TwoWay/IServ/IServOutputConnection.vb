Imports DAL.OBJ
Imports NMLogic.LogicServiceFuncs
Imports ServiceFuncs._Connections.TwoWay.IServ.XM

Namespace _Connections.TwoWay.IServ
    ''' <summary>
    ''' An I-Serv DECT server: each message is a job request (request.BuildAlarm) posted as XML over
    ''' HTTP to IPAddress (a URL, or host[:port] for http://host[:port]/; RemotePort holds
    ''' ISERVHandSetReplyTimeOutMS for this kind of connection); the server's XML response confirms it. Every sent
    ''' request is kept in MsgSynDict under its externalid: a confirmed one is dropped, an
    ''' unconfirmed one is resent after ISERVHandSetReplyTimeOutMS until ISERVMaxRetries is passed.
    ''' </summary>
    Public Class IServConnection
        Inherits Targets.OutputConnectionBase

        Private _dict As MsgSynDict
        ''' <summary>
        ''' Every RequestandStat made by Send is added here, and HandleExtraStuffonMainThread asks
        ''' it for one due entry per call.
        ''' </summary>
        Private _counter As Integer

        Public Sub New(nmcon As NMConnection)
            MyBase.New()
            BuildConGetSettings(nmcon)
        End Sub

        Public Overrides Sub BuildConGetSettings(nmcon As NMConnection)
            _nmcon = nmcon
            ' A new dictionary is made on each call, so calling BuildConGetSettings again drops
            ' every request still tracked.
            _dict = New MsgSynDict(Me)
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _nmcon.DeviceName
            End Get
        End Property

        Private ReadOnly Property Url As String
            Get
                If _nmcon.IPAddress.Contains("://") Then Return _nmcon.IPAddress
                Return "http://" & _nmcon.IPAddress & "/"
            End Get
        End Property

        ''' <summary>
        ''' No link is held open because each Send makes its own WebClient, so Open and Close have
        ''' nothing to do.
        ''' </summary>
        Public Overrides Function Open() As Boolean
            Return True
        End Function
        Public Overrides Function Close() As Boolean
            Return True
        End Function
        Public Overrides ReadOnly Property IsConnected As Boolean
            Get
                ' Only checks that an address is set, not that the server answers.
                Return _nmcon IsNot Nothing AndAlso _nmcon.IPAddress <> ""
            End Get
        End Property

        Protected Overrides Function BuildFrame(oo As OutputObject) As CR.Bytes.ByteAppender
            ' SendMessage does not use this frame; it builds and serialises its own request so
            ' that Send can stamp the externalid.
            Return New CR.Bytes.ByteAppender(XMLParser.GetXmlBytes(Of request)(request.BuildAlarm(oo.msg, oo.deviceaddress)))
        End Function

        Public Overrides Function SendMessage(oo As OutputObject) As Boolean
            Dim req = request.BuildAlarm(oo.msg, oo.deviceaddress)
            Dim ok = Send(req)
            ' The message counts as sent once the POST returns without an exception, whether or
            ' not the reply was a response.
            If ok Then oo.SetSent()
            Return ok
        End Function

        Private Function Send(req As request) As Boolean
            _counter += 1
            req.externalid = Name & "-" & Now.ToString("yyyyMMddHHmmss") & "-" & _counter
            Dim rs As New MessageContainer.RequestandStat(req, Me)
            ' The request is added before the POST, so one whose POST throws stays tracked in
            ' state Sent and becomes due for resend after the timeout.
            _dict.Action(MsgSynDict.ActionType.AddtoDict, rs)
            Try
                Using wc As New Net.WebClient
                    wc.Headers(Net.HttpRequestHeader.ContentType) = "text/xml; charset=utf-8"
                    Dim reply = wc.UploadData(Url, "POST", XMLParser.GetXmlBytes(Of request)(req))
                    If LogAllMessages Then DF.DebugWrite(" RX: " & Text.Encoding.UTF8.GetString(reply))
                    Using ms As New IO.MemoryStream(reply)
                        ' A reply that cannot be deserialised throws into the Catch, so Send
                        ' returns False even though the POST itself completed.
                        Dim resp = TryCast(New Xml.Serialization.XmlSerializer(GetType(response)).Deserialize(ms), response)
                        ' This is the only place that sets confirmation; a Nothing result leaves
                        ' State at Sent.
                        If resp IsNot Nothing Then rs.State = MessageState.ConfirmedByBaseUnit
                    End Using
                End Using
                Return True
            Catch ex As Exception
                DF.DebugWrite(Name & " send failed " & req.externalid & " " & ex.Message)
                Return False
            End Try
        End Function

        ''' <summary> Resends one unconfirmed request per cycle and drops the finished ones. </summary>
        Public Overrides Sub HandleExtraStuffonMainThread()
            Dim rs = TryCast(_dict.Action(MsgSynDict.ActionType.ResendorDelete), MessageContainer.RequestandStat)
            ' The clone goes through Send, so it gets a new externalid and is tracked as a
            ' separate RequestandStat with its own SentAt.
            If rs IsNot Nothing Then Send(rs.Request.CloneWithNewDates())
        End Sub

        Public Class MessageContainer
            ''' <summary> A sent request and how far it got. </summary>
            Public Class RequestandStat
                Public Enum ResendOrDel
                    None = 0
                    Resend = 1
                    Delete = 2
                End Enum
                Private _parent As IServConnection
                Public ReadOnly Property Request As request
                Public Property State As MessageState = MessageState.Sent
                ''' <summary>
                ''' Set when the object is built, which is just before the POST in Send.
                ''' </summary>
                Public ReadOnly Property SentAt As Date = Now

                Public Sub New(req As request, parent As IServConnection)
                    Request = req
                    _parent = parent
                End Sub

                Public ReadOnly Property Externalid As String
                    Get
                        Return Request.externalid
                    End Get
                End Property

                Public ReadOnly Property ShouldResendorDelete As ResendOrDel
                    Get
                        ' Because of >=, any state at or past ConfirmedByBaseUnit counts as
                        ' finished and is never resent.
                        If State >= MessageState.ConfirmedByBaseUnit Then Return ResendOrDel.Delete
                        ' The timeout is at least 1 ms. With a 5000 ms timeout and a send at
                        ' 10:00:00, this returns None until 10:00:05, and after that Delete or
                        ' Resend.
                        If Now < SentAt.AddMilliseconds(Math.Max(_parent.NMCon.ISERVHandSetReplyTimeOutMS, 1)) Then Return ResendOrDel.None
                        ' The retry limit is checked only after the timeout has passed.
                        If Request.PassedMaxAttemptCount(_parent.NMCon.ISERVMaxRetries) Then Return ResendOrDel.Delete
                        Return ResendOrDel.Resend
                    End Get
                End Property
            End Class
        End Class
    End Class
End Namespace
