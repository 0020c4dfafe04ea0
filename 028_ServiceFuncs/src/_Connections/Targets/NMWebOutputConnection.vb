' Delivers messages by posting JSON to a web endpoint, using the `WebOutputConnection` base for
' the HTTP work. The connection plugs into the generic output-connection contract.
' `LogicCustomMapper` turns each `CurrentMessage` into the JSON body. Await-mode sends and
' heartbeats write the `_isconnected` flag, and every per-device `ios` status object reads it.
' `Init` refreshes the mapper and sets the debug writer, so it belongs before sending. The Mobile
' namespace builds byte frames for server heartbeats and messages, and reads client replies from
' fixed byte offsets.
Imports System.Net.Http.Headers
Imports DAL.OBJ
Imports DebugSettings
Imports Newtonsoft.Json
Imports NMApp.Devices.Mobile
Imports NMLogic.LogicServiceFuncs
Imports TComm.Web
Imports TComSettings
Imports TComSettings.Web

Namespace _Connections.Targets

    Public Class NMWebOutputConnection
        Inherits WebOutputConnection
        Implements IOutputConnectionBuild

        ''' <summary>
        ''' Starts True in the constructor and changes only when an await-mode send or a heartbeat
        ''' finishes; `ios.IsOnline` reads it.
        ''' </summary>
        Protected _isconnected As Boolean
        Private _customMapper As LogicCustomMapper
        Public Const ISTEST As Boolean = False


        ''' <summary>
        ''' Returns the settings held by the base, which `BuildConGetSettings` can replace later.
        ''' </summary>
        Public Overloads ReadOnly Property NMCon As NMConnection Implements IOutputConnectionBuild.NMCon
            Get
                Return _ConSettings
            End Get
        End Property

        Public Property MessageTimeout As Integer Implements IOutputConnectionBuild.MessageTimeout
        Public Property LogAllMessages As Boolean Implements IOutputConnectionBuild.LogAllMessages

        Public ReadOnly Property Connectionpk As Integer Implements IOutputConnectionBuild.Connectionpk
            Get
                Return NMCon.PrimaryKey
            End Get
        End Property

        ''' <summary>
        ''' False means the connection object is reused for every message rather than reopened.
        ''' </summary>
        Public ReadOnly Property ConnectEachTime As Boolean Implements IOutputConnectionBuild.ConnectEachTime
            Get
                Return False
            End Get
        End Property

        Public Sub BuildConGetSettings(nmcon As NMConnection) Implements IOutputConnectionBuild.BuildConGetSettings
            _ConSettings = nmcon
        End Sub

        Public Sub OtherInit(Of t)(obj As t) Implements IOutputConnectionBuild.OtherInit
        End Sub

        Public Sub HandleExtraStuffonMainThread() Implements IOutputConnectionBuild.HandleExtraStuffonMainThread
        End Sub

        Public Function GetConnectionList() As DAL.ConnectionList Implements IOutputConnectionBuild.GetConnectionList
        End Function

        Public Function Open() As Boolean Implements IOutputConnectionBuild.Open
        End Function

        Public Function Close() As Boolean Implements IOutputConnectionBuild.Close
        End Function

        Public Property SdSend As ServiceDevice Implements IOutputConnectionBuild.SdSend

        ''' <summary>
        ''' Defaults: a 15000 timeout, connected assumed before any post, all messages logged, and a
        ''' mapper built from the same settings.
        ''' </summary>
        Public Sub New(nmcon As NMConnection)
            MyBase.New(nmcon)
            MessageTimeout = 15000
            _isconnected = True
            _customMapper = New LogicCustomMapper(nmcon)
            LogAllMessages = True
        End Sub

        Public Function SendTest() As Boolean
            Dim jsonstr As String = JsonConvert.SerializeObject(New JsonTest)
            ' Blocks the calling thread until the post completes.
            Return MyBase.PostJsonString(jsonstr).Result
        End Function

        ''' <summary>
        ''' Only a missing header is reported to the writer; a present header is not written.
        ''' </summary>
        Protected Overrides Sub Writeauth(auth As AuthenticationHeaderValue)
            If auth Is Nothing Then
                Send("auth was nothing")
            End If
        End Sub

        ''' <summary>
        ''' Mapping and posting run on a new task, so this returns True before the post finishes and
        ''' callers never see a failure. In await mode the task waits for the post and stores its
        ''' result in `_isconnected`. Otherwise the post result is ignored and the flag is
        ''' unchanged. Only `oo.cm` is used to build the body.
        ''' </summary>
        Public Function SendMessage(oo As OutputObject) As Boolean Implements IOutputConnectionBuild.SendMessage
            Dim sendTask As New Task(Of Boolean)(Function()
                                                     Dim jsonstr As String = _customMapper.GetJsonSendstring(oo.cm)
                                                     Send("sent " & jsonstr)
                                                     Dim postTask As Task(Of Boolean) = MyBase.PostJsonString(jsonstr)
                                                     If NMCon.SendAsyncAwait Then
                                                         _isconnected = postTask.Result
                                                         Return postTask.Result
                                                     Else
                                                         Return True
                                                     End If
                                                 End Function)
            sendTask.Start()
            Return True
        End Function

        Public ReadOnly Property IsConnected As Boolean Implements IOutputConnectionBuild.IsConnected
            Get
                Return _isconnected
            End Get
        End Property

        ''' <summary>
        ''' Until this runs, `Send` output goes to whatever writer the base already had.
        ''' </summary>
        Public Sub Init(debugger As IDebugBase) Implements IOutputConnectionBuild.Init
            _customMapper.InitRefresh()
            MyBase.Writer = debugger
        End Sub

        Public Property Debugger As IDebugBase Implements IOutputConnectionBuild.Debugger
            Get
                Return MyBase.Writer
            End Get
            Set(value As IDebugBase)
                MyBase.Writer = value
            End Set
        End Property

        Public Sub UpdateOnlineStatus(lst As List(Of ISDevicInfo)) Implements IOutputConnectionBuild.UpdateOnlineStatus
            For Each item As ISDevicInfo In lst
                ' Every item gets its own `ios` sharing this connection, so all report the same
                ' connected flag.
                item.TestOnlineStatus = New ios(Me, item.sd)
            Next
        End Sub

        Public ReadOnly Property HeartbeatDelay As TimeSpan Implements IOutputConnectionBuild.HeartbeatDelay
            Get
                Return New TimeSpan(0, 1, 0)
            End Get
        End Property

        ''' <summary>
        ''' Heartbeats are not requested, although `SendHeartBeat` works if called directly.
        ''' </summary>
        Public ReadOnly Property ShouldSendHeartBeat As Boolean Implements IOutputConnectionBuild.ShouldSendHeartBeat
            Get
                Return False
            End Get
        End Property

        Public Function SendHeartBeat() As Boolean Implements IOutputConnectionBuild.SendHeartBeat
            Dim jsonstr As String = JsonConvert.SerializeObject(New HB)
            Dim postTask As Task(Of Boolean) = MyBase.PostJsonString(jsonstr)
            ' Blocks on the post; this is the only path besides await-mode sends that updates the
            ' flag.
            _isconnected = postTask.Result
            Return postTask.Result
        End Function

        Public Overrides Function ToString() As String
            ' Returns Nothing when no settings are set.
            Return _ConSettings?.ToString()
        End Function

        ''' <summary>
        ''' Serializes as a single `Message` property, using Newtonsoft's default property naming.
        ''' </summary>
        Protected Class JsonTest
            Public Sub New()
                Message = "Test Message"
            End Sub
            Public Property Message As String
        End Class

        Private Class HB
            Public Sub New()
                Test = "Heartbeat"
            End Sub
            Public Property Test As String
        End Class

        Public Class ios
            Implements IOnlineStatus
            Private _parent As NMWebOutputConnection
            Private _sd As ServiceDevice
            Public Sub New(parent As NMWebOutputConnection, sd As ServiceDevice)
                _parent = parent
                _sd = sd
            End Sub

            Public Property IsOnline As Boolean Implements IOnlineStatus.IsOnline
                Get
                    ' IgnoreOnlineStatus wins first. Await mode then returns the shared flag,
                    ' and non-await mode always reports online.
                    If _sd.IgnoreOnlineStatus Then
                        Return True
                    ElseIf _parent.NMCon.SendAsyncAwait Then
                        Return _parent._isconnected
                    Else
                        Return True
                    End If
                End Get
                Set(value As Boolean)
                End Set
            End Property

            ''' <summary>
            ''' Always required; values assigned to it are discarded, as with `IsOnline`.
            ''' </summary>
            Public Property IsOnlineRequired As Boolean Implements IOnlineStatus.IsOnlineRequired
                Get
                    Return True
                End Get
                Set(value As Boolean)
                End Set
            End Property
        End Class

    End Class

End Namespace

Namespace _Connections.Targets.Mobile

    ''' <summary>
    ''' Frame order: server type, group id 0, current item 0, escalation -1, then the `EscValue`
    ''' terminator.
    ''' </summary>
    Public Class ServerHeartbeat
        Private _bb As CR.Bytes.ByteAppender
        Public Sub New()
            _bb = New CR.Bytes.ByteAppender
            _bb.Append(NMApp.Devices.Mobile.Protocol.ServermsgType.Heartbeat)
            Dim db As Double = 0
            'datagroupid,(Double)
            _bb.Append(db)
            'currentaleritemid,(Double)
            _bb.Append(0.0)
            'escid,(Double)
            _bb.Append(-1.0)
            _bb.Append(NMApp.Devices.Mobile.Protocol.ClientMsgType.EscValue)
        End Sub
        Public ReadOnly Property BB As CR.Bytes.ByteAppender
            Get
                Return _bb
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Frame order: server type, current-message key, escalation key, accept/reject choice, colour,
    ''' text, terminator.
    ''' </summary>
    Public Class ServerMessage
        Private _bb As CR.Bytes.ByteAppender
        Public Sub New(msg As String, cm As DAL.OBJ.CurrentMessage, esc As Escalation)
            _bb = New CR.Bytes.ByteAppender
            _bb.Append(NMApp.Devices.Mobile.Protocol.ServermsgType.Message)
            ' Stays at 0 when there is no current message.
            Dim currentitempk As Double
            If cm IsNot Nothing Then
                currentitempk = cm.PrimaryKey
            End If

            'datagroupid,(Double)
            _bb.Append(currentitempk)
            'currentaleritemid,(Double)
            If esc IsNot Nothing Then
                _bb.Append(CDbl(esc.PrimaryKey))
                ' `AutoSelect` escalations ask the client for Yes; all others send the Message
                ' choice. Without an escalation, 0 and Message are written.
                If esc.ShouldReserve = NMApp.ShouldReserve.AutoSelect Then
                    _bb.Append(NMApp.Devices.Mobile.Protocol.ClientAcceptReject.Yes)
                Else
                    _bb.Append(NMApp.Devices.Mobile.Protocol.ClientAcceptReject.Message)
                End If

            Else
                'escid,(Double)
                _bb.Append(0.0)
                'these are set to 
                'usereserve(true,yes)
                'not usereserve(false,message)
                _bb.Append(NMApp.Devices.Mobile.Protocol.ClientAcceptReject.Message)
            End If
            If cm IsNot Nothing Then
                ' Colour is written as its ARGB integer.
                _bb.Append(cm.Colour.ToArgb)
            Else
                ' -1 is written when there is no message colour.
                _bb.Append(-1)
            End If
            _bb.Append(msg)
            _bb.Append(NMApp.Devices.Mobile.Protocol.ClientMsgType.EscValue)
        End Sub
        Public ReadOnly Property BB As CR.Bytes.ByteAppender
            Get
                Return _bb
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Reads a client reply at fixed byte offsets 0, 1, 6, 7 and 15; check `Isok` before reading
    ''' the fields.
    ''' </summary>
    Public Class ClientMessage
        Private _bb As CR.Bytes.ByteAppender
        Public Sub New(bc As CR.Bytes.ByteAppender)
            _bb = bc
        End Sub
        Public Sub New(buff() As Byte, len As Integer)
            ' Wraps the first `len` bytes of the receive buffer.
            _bb = New CR.Bytes.ByteAppender(buff, len)
        End Sub
        Public ReadOnly Property ClientMsgType As NMApp.Devices.Mobile.Protocol.ClientMsgType
            Get
                Return _bb.Buff(0)
            End Get
        End Property

        Public ReadOnly Property Isok As Boolean
            Get
                ' Only checks total length, not the type byte or any field values.
                Return _bb.Length >= 20
            End Get
        End Property
        Public ReadOnly Property DevicePk As Integer
            Get
                Return _bb.GetInt(1)
            End Get
        End Property
        Public ReadOnly Property CurrentMessagePk As Integer
            Get
                ' Stored as a Double, converted to Integer on return with VB rounding.
                Return _bb.GetDouble(7)
            End Get
        End Property
        Public ReadOnly Property AcceptReject As NMApp.Devices.Mobile.Protocol.ClientAcceptReject
            Get
                Return CType(_bb.Buff(6), NMApp.Devices.Mobile.Protocol.ClientAcceptReject)
            End Get
        End Property
        Public ReadOnly Property EscPk As Integer
            Get
                Return _bb.GetInt(15)
            End Get
        End Property

    End Class

End Namespace
