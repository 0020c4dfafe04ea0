Imports CR.Bytes
Imports DAL.OBJ
Imports NMLogic.LogicServiceFuncs

Namespace _Connections.Targets
    ''' <summary>
    ''' An output to devices over the transport ConnectionChooser picks for the connection (TCP
    ''' client, TCP server or serial). The subclass builds the bytes of each message (BuildFrame);
    ''' a send while not connected is logged and dropped, like the other outputs.
    ''' </summary>
    Public MustInherit Class OutputConnectionBase
        Implements IOutputConnectionBuild, IMessageHandler

        Protected _con As IConnectionwithSend
        Protected _nmcon As NMConnection

        Public Sub New()
        End Sub
        Public Sub New(nmcon As NMConnection)
            BuildConGetSettings(nmcon)
        End Sub

        Protected MustOverride Function BuildFrame(oo As OutputObject) As ByteAppender

        Public Overridable Sub BuildConGetSettings(nmcon As NMConnection) Implements IOutputConnectionBuild.BuildConGetSettings
            _nmcon = nmcon
            _con = ConnectionChooser.ChooseConnection(nmcon)
            If _con IsNot Nothing Then _con.MessageHandler = Me
        End Sub

        Public Overridable Function SendMessage(oo As OutputObject) As Boolean Implements IOutputConnection.SendMessage
            If Not IsConnected Then
                DF.DebugWrite("Connection Closed on sending message " & oo.msg & " device " & oo.DeviceName)
                Return False
            End If
            Dim ba = BuildFrame(oo)
            If ba Is Nothing Then Return False
            If LogAllMessages Then DF.DebugWrite(" TX: " & ba.GetString)
            _con.SendBuff(ba, False)
            oo.SetSent()
            Return True
        End Function

        ''' <summary> Replies from the device are only logged. </summary>
        Public Overridable Function HandleMessage(ba As ByteAppender, BytesRecieved As Integer) As ByteAppender Implements IMessageHandler.HandleMessage
            If LogAllMessages Then DF.DebugWrite(" RX: " & ba.GetString)
            Return Nothing
        End Function

        Public Overridable Function Open() As Boolean Implements ISendConection.Open
            If _con Is Nothing Then Return False
            Return _con.Connect()
        End Function
        Public Overridable Function Close() As Boolean Implements ISendConection.Close
            If _con IsNot Nothing Then _con.Close()
            Return True
        End Function
        Public Overridable ReadOnly Property IsConnected As Boolean Implements ISendConection.IsConnected
            Get
                Return _con IsNot Nothing AndAlso _con.isConnected
            End Get
        End Property
        Public ReadOnly Property ConnectEachTime As Boolean Implements ISendConection.ConnectEachTime
            Get
                Return False
            End Get
        End Property
        Public Sub Init(debugger As DebugSettings.IDebugBase) Implements ISendConection.Init
            Me.Debugger = debugger
        End Sub
        Public ReadOnly Property Connectionpk As Integer Implements IOutputConnection.Connectionpk
            Get
                Return CInt(_nmcon.PrimaryKey)
            End Get
        End Property
        Public Property LogAllMessages As Boolean Implements IOutputConnection.LogAllMessages
        Public ReadOnly Property NMCon As NMConnection Implements IOutputConnectionBuild.NMCon
            Get
                Return _nmcon
            End Get
        End Property
        Public Property Debugger As DebugSettings.IDebugBase Implements IOutputConnectionBuild.Debugger
        Public Property MessageTimeout As Integer Implements IOutputConnectionBuild.MessageTimeout
            Get
                Return _nmcon.TimeOutMS
            End Get
            Set(value As Integer)
                _nmcon.TimeOutMS = value
            End Set
        End Property
        Public Sub OtherInit(Of t)(obj As t) Implements IOutputConnectionBuild.OtherInit
        End Sub
        Public Overridable Function SendHeartBeat() As Boolean Implements IOutputConnectionBuild.SendHeartBeat
            Return False
        End Function
        Public Overridable ReadOnly Property HeartbeatDelay As TimeSpan Implements IOutputConnectionBuild.HeartbeatDelay
            Get
                Return New TimeSpan(0, 2, 0)
            End Get
        End Property
        Public Overridable ReadOnly Property ShouldSendHeartBeat As Boolean Implements IOutputConnectionBuild.ShouldSendHeartBeat
            Get
                Return False
            End Get
        End Property
        Public Overridable Sub HandleExtraStuffonMainThread() Implements IOutputConnectionBuild.HandleExtraStuffonMainThread
        End Sub
        Public Function GetConnectionList() As DAL.ConnectionList Implements IOutputConnectionBuild.GetConnectionList
            Return Nothing
        End Function
        ''' <summary> A one-way device reports no online status, so none is required of it. </summary>
        Public Overridable Sub UpdateOnlineStatus(lst As List(Of ISDevicInfo)) Implements IOutputConnectionBuild.UpdateOnlineStatus
            For Each mcs In lst
                mcs.TestOnlineStatus.IsOnline = False
                mcs.TestOnlineStatus.IsOnlineRequired = False
            Next
        End Sub
        Public Property SdSend As ServiceDevice Implements IOutputConnectionBuild.SdSend
    End Class

    ''' <summary>
    ''' A paging transmitter: one line per page, "address,baud,tone,alpha,polarity,message" and a
    ''' carriage return, the codes taken from the connection's PagerConSetting (0 when none).
    ''' </summary>
    Public Class NewPagerConnection
        Inherits OutputConnectionBase

        Public Sub New(nmcon As NMConnection)
            MyBase.New(nmcon)
        End Sub

        Public Overrides Sub BuildConGetSettings(nmcon As NMConnection)
            MyBase.BuildConGetSettings(nmcon)
            nmcon.PagerConSetting_Parent = PagerConSetting.DB.GetPagerConSetting(nmcon)
        End Sub

        Public Shared Function BuildPageLine(address As String, msg As String, ps As PagerConSetting) As String
            Dim codes As String = "0,0,0,0"
            If ps IsNot Nothing Then
                codes = CInt(ps.Baud) & "," & CInt(ps.Tone) & "," & CInt(ps.AlphaNumeric) & "," & CInt(ps.Polarity)
            End If
            Return address & "," & codes & "," & msg & vbCr
        End Function

        Protected Overrides Function BuildFrame(oo As OutputObject) As ByteAppender
            Return New ByteAppender(Text.Encoding.ASCII.GetBytes(BuildPageLine(oo.deviceaddress, oo.msg, _nmcon.PagerConSetting_Parent)))
        End Function
    End Class

    ''' <summary>
    ''' Keeps the pagers' clocks right: at the first cycle and then at each new hour, every pager
    ''' device of a pager connection is sent DateUpdateString of the service's time.
    ''' </summary>
    Public Class PagerTimeUpdater
        Private _finder As After_2017_11_12.NotifyConnectionTargetFinder
        Private _lastHour As Date = GPI.Dates.Standard.EMPTYDATE
        Private _logger As DebugSettings.IDebugBase

        Public Sub New(finder As After_2017_11_12.NotifyConnectionTargetFinder)
            _finder = finder
        End Sub

        Public Sub Init(logger As DebugSettings.IDebugBase)
            _logger = logger
        End Sub

        ''' <summary> The time text a pager shows and sets its clock from: "TIME HH:mm dd/MM/yy". </summary>
        Public Shared Function DateUpdateString(dt As Date) As String
            Return "TIME " & dt.ToString("HH:mm dd/MM/yy", Globalization.CultureInfo.InvariantCulture)
        End Function

        Public Sub UpdateDates(dtnow As Date)
            Dim hr = dtnow.Date.AddHours(dtnow.Hour)
            If hr = _lastHour Then Return
            _lastHour = hr
            Dim msg = DateUpdateString(dtnow)
            For Each con In _finder.GetConnectionByTargetType(NMApp.ConnectionTargets.Pager)
                If con.NMCon Is Nothing OrElse Not con.IsConnected Then Continue For
                For Each sd In _finder.dictSD.Values
                    If sd.NMConnection_Parent IsNot Nothing AndAlso CInt(sd.NMConnection_Parent.PrimaryKey) = CInt(con.NMCon.PrimaryKey) Then
                        con.SendMessage(New OutputObject(sd, msg))
                    End If
                Next
            Next
        End Sub
    End Class

    Namespace Dect
        ''' <summary>
        ''' A Kirk DECT server (4080) taking messages for handsets as text lines:
        ''' "MSG,&lt;handset number&gt;,&lt;text&gt;" and a carriage return.
        ''' </summary>
        Public Class KirkDectConnection
            Inherits OutputConnectionBase

            Public Sub New(nmcon As NMConnection)
                MyBase.New(nmcon)
            End Sub

            Protected Overrides Function BuildFrame(oo As OutputObject) As ByteAppender
                Return New ByteAppender(Text.Encoding.ASCII.GetBytes("MSG," & oo.deviceaddress & "," & oo.msg & vbCr))
            End Function
        End Class
    End Namespace

    ''' <summary>
    ''' A custom IP output: each message goes to the connection as one line of text
    ''' ("&lt;device address&gt;|&lt;message&gt;"), for whatever listens on the other side.
    ''' </summary>
    Public Class IPOutPutConnection
        Inherits OutputConnectionBase

        Public Sub New(nmcon As NMConnection)
            MyBase.New(nmcon)
        End Sub

        Protected Overrides Function BuildFrame(oo As OutputObject) As ByteAppender
            Return New ByteAppender(Text.Encoding.UTF8.GetBytes(oo.deviceaddress & "|" & oo.msg & vbCrLf))
        End Function
    End Class
End Namespace
