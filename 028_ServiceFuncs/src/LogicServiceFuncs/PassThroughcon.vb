' Connection objects for a pass-through link that hands bytes between endpoints. Each derives from
' PassThroughConBase and fills in its connect, send, close, connected-state and naming hooks.
' PassThroughConnectionOut gets its underlying IConnectionwithSend from ConnectionChooser and
' registers itself as that connection's message handler, so bytes arriving there come back through
' HandleMessage and leave through SendBytes. Its nested PassthroughClient adapts a reconnecting
' socket client to IConnectionwithSend, and PTCommPort does the same for a serial port that pushes
' each received message to its assigned handler. TCPClientPassThroughCon does the same job over a
' client socket it builds directly, and sending through either SendBytes passes replyRequired
' False, so nothing waits for an answer.
Imports NMLogic
Imports NMLogic.LogicServiceFuncs
Imports TComm

Namespace LogicServiceFuncs


    ''' <summary>
    ''' used to pass bytes from one place to another
    ''' </summary>
    Public Class PassThroughConnectionOut
        Inherits PassThroughConBase

        Implements NMLogic.LogicServiceFuncs.IMessageHandler 'so the connection will recieve messages
        ''' <summary>
        ''' Underlying connection chosen from the NMConnection settings; every hook below delegates
        ''' to it.
        ''' </summary>
        Dim icon As IConnectionwithSend
        Private _filter As DAL.OBJ.PassThroughFilter
        ''' <summary>
        ''' Assigning Me as icon's MessageHandler routes the connection's incoming bytes into
        ''' HandleMessage, so it must follow the choice of connection; the filter is only stored.
        ''' </summary>
        Public Sub New(ByVal nmcon As DAL.OBJ.NMConnection, ByVal filter As DAL.OBJ.PassThroughFilter)
            MyBase.New(nmcon)
            icon = _Connections.ConnectionChooser.ChooseConnection(nmcon)
            icon.MessageHandler = Me
            _filter = filter
        End Sub
        ''' <summary>
        ''' When no connection was chosen, the function falls through and returns False, the Boolean
        ''' default; IsConnected behaves the same way.
        ''' </summary>
        Protected Overrides Function ConnectCon() As Boolean
            If icon IsNot Nothing Then
                Return icon.Connect
            End If
        End Function

        Public Overrides ReadOnly Property IsConnected As Boolean
            Get
                If icon IsNot Nothing Then
                    Return icon.isConnected
                End If

            End Get
        End Property

        ''' <summary>
        ''' The appender is cut with bytesread before sending, because buff can hold more than the
        ''' bytes read. True is returned whatever SendBuff yields, and no reply is awaited.
        ''' </summary>
        Protected Overrides Function SendBytes(buff As Byte(), bytesread As Integer) As Boolean
            Dim ba As New CR.Bytes.ByteAppender(buff)
            ba.Cut(bytesread)
            icon.SendBuff(ba, False)
            Return True
        End Function

        Protected Overrides Sub OnClose()
            If icon IsNot Nothing Then
                icon.Close(False)
            End If

        End Sub

        ''' <summary>
        ''' Incoming bytes arrive here from the connection's receive path and are forwarded through
        ''' SendBytes. PTCommPort.OnBytesReceived, for example, passes ba.Length as the count.
        ''' Returning Nothing hands no reply buffer back.
        ''' </summary>
        Public Function HandleMessage(ba As CR.Bytes.ByteAppender, BytesRecieved As Integer) As CR.Bytes.ByteAppender Implements IMessageHandler.HandleMessage
            SendBytes(ba.Buff, BytesRecieved)
            Return Nothing
        End Function

        Public Overrides ReadOnly Property Name As String
            Get
                Return _nmcon.DeviceName
            End Get
        End Property

        ''' <summary>
        ''' Mirrors the underlying connection's flag. For a PassthroughClient, that flag shares one
        ''' value with LogWriteDirect.
        ''' </summary>
        Public Overrides Property LogReadDirect As Boolean
            Get
                Return icon.LogReadDirect
            End Get
            Set(value As Boolean)
                If icon IsNot Nothing Then
                    icon.LogReadDirect = value
                End If
            End Set
        End Property

        Public Overrides Property LogWriteDirect As Boolean
            Get
                Return icon.LogWriteDirect
            End Get
            Set(value As Boolean)
                If icon IsNot Nothing Then
                    icon.LogWriteDirect = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Adapts the reconnecting socket client to IConnectionwithSend so it can be returned as a
        ''' pass-through connection.
        ''' </summary>
        Public Class PassthroughClient
            Inherits TComm.AGarlaNo.Client.SocClentWithReConnect
            Implements NMLogic.LogicServiceFuncs.IConnectionwithSend
            ''' <summary>
            ''' Turns HasRegularConnect off for passthrough use; the rest of the setup comes from
            ''' the NMConnection given to the base client.
            ''' </summary>
            Public Sub New(ByVal nmcon As DAL.OBJ.NMConnection)
                MyBase.New(nmcon)
                HasRegularConnect = False
            End Sub

            ''' <summary>
            ''' LogReadDirect and LogWriteDirect both read and write the base LogReadandWrite flag.
            ''' Setting LogReadDirect to True therefore also makes LogWriteDirect return True.
            ''' </summary>
            Public Property LogReadDirect As Boolean Implements IConnection.LogReadDirect
                Get
                    Return MyBase.LogReadandWrite
                End Get
                Set(value As Boolean)
                    MyBase.LogReadandWrite = value
                End Set
            End Property

            Public Property LogWriteDirect As Boolean Implements IConnection.LogWriteDirect
                Get
                    Return MyBase.LogReadandWrite
                End Get
                Set(value As Boolean)
                    MyBase.LogReadandWrite = value
                End Set
            End Property

            ''' <summary>
            ''' Connected state reported through the interface is the base client's
            ''' IsConnectedandRunning.
            ''' </summary>
            Private ReadOnly Property IConnection_isConnected As Boolean Implements IConnection.isConnected
                Get
                    Return Me.IsConnectedandRunning
                End Get
            End Property

            Private Property IConnection_Logger As DebugSettings.IDebugBase Implements IConnection.Debugger

            Public Property MessageHandler As IMessageHandler Implements IConnection.MessageHandler

            ''' <summary>
            ''' The appender is wrapped in a BawithSoc carrying the reply flag, and whatever the
            ''' base SendBuff returns is passed back. The outer class calls this with False.
            ''' </summary>
            Public Function SendBuff(ba As CR.Bytes.ByteAppender, replyRequired As Boolean) As CR.Bytes.ByteAppender Implements IConnectionwithSend.SendBuff
                Dim ba2 = New AGarlaNo.BawithSoc(ba)
                ba2.awaitreply = replyRequired
                Return MyBase.SendBuff(ba2)
            End Function

            ''' <summary>
            ''' The basnyc argument has no effect because the base Close takes no parameter. Shadows
            ''' hides the base Close for calls made through this type.
            ''' </summary>
            Public Shadows Sub Close(Optional basnyc As Boolean = False) Implements IConnection.Close
                MyBase.Close()
            End Sub
            Public Overrides Function Connect() As Boolean Implements IConnection.Connect
                Return MyBase.Connect()
            End Function
            Public Overrides Function OnReceiveBytes(ba As TComm.AGarlaNo.BawithSoc) As TComm.AGarlaNo.BawithSoc
            End Function
        End Class
        ''' <summary>
        ''' Serial-port counterpart of PassthroughClient; received data is pushed to MessageHandler
        ''' from OnBytesReceived.
        ''' </summary>
        Private Class PTCommPort
            Inherits TComm.NMCommport.SimpleCommport
            Implements NMLogic.LogicServiceFuncs.IConnectionwithSend

            Dim _parent As PassThroughConnectionOut

            ''' <summary>
            ''' Every PTCommPort writes its debugging output to the shared PassThroughDebugger.This
            ''' instance.
            ''' </summary>
            Public Sub New(settings As TComSettings.CommPort.ICommPortSettingswithRW, parent As PassThroughConnectionOut)
                MyBase.New(settings)
                _parent = parent
                Me.Debugger = NMApp.Debugging.PassThroughDebugger.This
            End Sub

            Private ReadOnly Property IConnection_isConnected As Boolean Implements IConnection.isConnected
                Get
                    Return MyBase.isConnected
                End Get
            End Property

            Private Property IConnection_Logger As DebugSettings.IDebugBase Implements IConnection.Debugger

            Public Overrides Property LogReadDirect As Boolean Implements IConnection.LogReadDirect

            Public Overrides Property LogWriteDirect As Boolean Implements IConnection.LogWriteDirect

            Public Property MessageHandler As IMessageHandler Implements IConnection.MessageHandler

            Public Overrides Sub Close(Optional basnyc As Boolean = False) Implements IConnection.Close
                MyBase.Close(basnyc)

            End Sub
            Public Overrides Function SendBuff(bas As CR.Bytes.ByteAppender, replyRequired As Boolean) As CR.Bytes.ByteAppender Implements IConnectionwithSend.SendBuff
                Return MyBase.SendBuff(bas, replyRequired)
                'everything handeled in the OnBytesRecieved
            End Function

            ''' <summary>
            ''' Opening the serial port is what counts as connecting.
            ''' </summary>
            Public Function Connect() As Boolean Implements IConnection.Connect
                Return MyBase.OpenPort

            End Function
            ''' <summary>
            ''' Runs once per received message and passes the whole appender length as the byte
            ''' count. Without a handler the message is dropped, and a debug line naming the port is
            ''' written only if a current debugger exists. Both branches return Nothing.
            ''' </summary>
            Protected Overrides Function OnBytesReceived(ba As CR.Bytes.ByteAppender) As CR.Bytes.ByteAppender
                'This is called everytime a message is recieved
                If MessageHandler IsNot Nothing Then
                    'pass to the connection object, which manages the arrangment of connections
                    MessageHandler.HandleMessage(ba, ba.Length)
                Else
                    ADebug.DebugBase.Current?.DebugWrite(Me.Settings.CPName & " cannot find messagehandler")
                End If

            End Function
        End Class

    End Class


    ''' <summary>
    ''' Pass-through over a client socket with regular reconnect and logging. The socket is built
    ''' directly rather than through ConnectionChooser, and no MessageHandler is assigned here.
    ''' </summary>
    Public Class TCPClientPassThroughCon
        Inherits PassThroughConBase
        Private _IPCon As IConnectionwithSend

        ''' <summary>
        ''' Whatever the connection type, a ClientSocketWithRegularReconnectandLog is built from
        ''' nmcon.
        ''' </summary>
        Public Sub New(ByVal nmcon As DAL.OBJ.NMConnection, ByVal sname As String, filter As DAL.OBJ.PassThroughFilter)
            MyBase.New(nmcon)
            _nmcon = nmcon
            Dim contype = _nmcon.ConnectionType
            _IPCon = New _Connections.ClientSocketWithRegularReconnectandLog(nmcon)
        End Sub

        Protected Overrides Function ConnectCon() As Boolean
            Return _IPCon.Connect
        End Function

        Public Overrides ReadOnly Property IsConnected As Boolean
            Get
                Return _IPCon.isConnected
            End Get
        End Property
        ''' <summary>
        ''' Same as PassThroughConnectionOut.SendBytes: the appender is cut with bytesread, sent
        ''' without awaiting a reply, and True is returned whatever SendBuff yields.
        ''' </summary>
        Protected Overrides Function SendBytes(buff() As Byte, bytesread As Integer) As Boolean
            Dim ba As New CR.Bytes.ByteAppender(buff)
            ba.Cut(bytesread)
            _IPCon.SendBuff(ba, False)
            Return True
        End Function

        ''' <summary>
        ''' Closes with False as the asynchronous flag, and does so without checking whether the
        ''' socket is connected.
        ''' </summary>
        Protected Overrides Sub OnClose()
            _IPCon.Close(False)
        End Sub

        Public Overrides ReadOnly Property Name As String
            Get
                Return _nmcon.DeviceName
            End Get
        End Property

        Public Overrides Property LogReadDirect As Boolean
            Get
            End Get
            Set(value As Boolean)
            End Set
        End Property

        Public Overrides Property LogWriteDirect As Boolean
            Get
            End Get
            Set(value As Boolean)
            End Set
        End Property

    End Class
End Namespace
