Imports NMApp
Imports NMLogic.LogicServiceFuncs

Namespace _Connections
    ''' <summary>
    ''' Picks the transport of a connection record: a TCP client that reconnects, a TCP server on
    ''' ListeningPort (also a tag reader's, whose readers connect to the IP address and listening
    ''' port its editor saves), or the serial port of its CPSetting. Nothing for any other type.
    ''' </summary>
    Public Class ConnectionChooser

        ''' <summary>
        ''' Null and unmatched types both end in Nothing, so callers must check the result. Client
        ''' and Connect_To_Each_Device share the reconnecting client, and IP_Connection_Server and
        ''' TagReader share the server.
        ''' </summary>
        Public Shared Function ChooseConnection(nmcon As DAL.OBJ.NMConnection) As IConnectionwithSend
            If nmcon Is Nothing Then Return Nothing
            Select Case nmcon.ConnectionType
                Case ConnectionType.IP_Connection_Client, ConnectionType.Connect_To_Each_Device
                    Return New ClientSocketWithRegularReconnectandLog(nmcon)
                Case ConnectionType.IP_Connection_Server, ConnectionType.TagReader
                    Return New ServerSocketWithLog(nmcon)
                Case ConnectionType.Comm_Port
                    ' A serial port needs the parent CPSetting to open, so a Comm_Port record
                    ' without one gets no connection.
                    If nmcon.CPSetting_Parent Is Nothing Then Return Nothing
                    ' The port reads all the time, so what the device sends reaches MessageHandler.
                    Return New ServiceCommport(nmcon.CPSetting_Parent, nmcon) With {.AlwaysReadingPort = True}
            End Select
            Return Nothing
        End Function

        ''' <summary>
        ''' TCP server: every client's bytes are logged as received activity and passed to
        ''' MessageHandler; a send goes to the clients that are connected.
        ''' </summary>
        Public Class ServerSocketWithLog
            Inherits TComm.AGarlaNo.Server.ASocServer
            Implements IConnectionwithSend

            Private _nmcon As DAL.OBJ.NMConnection
            ''' <summary>
            ''' Holds the client sockets that have started receiving. StartReceive adds to it,
            ''' OnSocketFailed removes from it, and SendBuff copies it, each while locking the list
            ''' itself.
            ''' </summary>
            Private ReadOnly _socs As New List(Of Net.Sockets.Socket)
            Property MessageHandler As IMessageHandler Implements IConnection.MessageHandler

            Public Sub New(nmcon As DAL.OBJ.NMConnection)
                MyBase.New(nmcon)
                _nmcon = nmcon
            End Sub

            ''' <summary>
            ''' LogReadDirect and LogWriteDirect both read and write the single base flag
            ''' LogReadandWrite, so setting either changes the other. For example, setting
            ''' LogWriteDirect to False also makes LogReadDirect return False.
            ''' </summary>
            Property LogReadDirect As Boolean Implements IConnection.LogReadDirect
                Get
                    Return MyBase.LogReadandWrite
                End Get
                Set(value As Boolean)
                    MyBase.LogReadandWrite = value
                End Set
            End Property
            Property LogWriteDirect As Boolean Implements IConnection.LogWriteDirect
                Get
                    Return MyBase.LogReadandWrite
                End Get
                Set(value As Boolean)
                    MyBase.LogReadandWrite = value
                End Set
            End Property
            ReadOnly Property isConnected As Boolean Implements IConnection.isConnected
                Get
                    Return MyBase.IsConnectedandRunning
                End Get
            End Property
            Public Overrides Property Debugger As DebugSettings.IDebugBase Implements IConnection.Debugger
                Get
                    Return MyBase.Debugger
                End Get
                Set(value As DebugSettings.IDebugBase)
                    MyBase.Debugger = value
                End Set
            End Property
            Function Connect1() As Boolean Implements IConnection.Connect
                Return MyBase.Connect()
            End Function
            ''' <summary>
            ''' basync is never used; the base Close always runs directly.
            ''' </summary>
            Sub Close1(Optional basync As Boolean = False) Implements IConnection.Close
                MyBase.Close()
            End Sub

            Function SendBuff(ba As CR.Bytes.ByteAppender, awaitreply As Boolean) As CR.Bytes.ByteAppender Implements IConnectionwithSend.SendBuff
                Dim lst As List(Of Net.Sockets.Socket)
                SyncLock _socs
                    ' Sending works on a copy, so the lock is not held during sends. A socket
                    ' added or removed meanwhile cannot break the loop.
                    lst = New List(Of Net.Sockets.Socket)(_socs)
                End SyncLock
                Dim res As CR.Bytes.ByteAppender = Nothing
                For Each soc In lst
                    ' Each socket gets its own wrapper around the same bytes, carrying that target
                    ' socket and the awaitreply flag.
                    Dim ba1 As New TComm.AGarlaNo.BawithSoc(ba)
                    ba1.Soc = soc
                    ba1.awaitreply = awaitreply
                    res = MyBase.SendBuff(ba1)
                Next
                ' Only the last socket's result is returned, and earlier replies are dropped. With
                ' three clients, the first two results are lost; with no clients, Nothing is
                ' returned.
                Return res
            End Function

            Overrides Function OnReceiveBytes(ba As TComm.AGarlaNo.BawithSoc) As TComm.AGarlaNo.BawithSoc
                ' Every received buffer is logged as activity first, with ReadWritelen as its
                ' length, whether or not a handler exists.
                NMLogic.Loggers.ActivityCreator.Inst.CreateReceivedActivity(ba.GetString, DateAndTime.Now, _nmcon, ba.ReadWritelen)
                If MessageHandler IsNot Nothing Then
                    MessageHandler.HandleMessage(ba, ba.ReadWritelen)
                Else
                    ' With no handler the bytes go no further than the activity log and this log
                    ' line.
                    LogMe(_nmcon.DeviceName & " no messagehandler")
                End If
                Return Nothing
            End Function

            Protected Overrides Sub StartReceive(soc As Net.Sockets.Socket, cb As AsyncCallback)
                SyncLock _socs
                    ' The Contains check keeps one entry per socket even if receiving starts again
                    ' on the same socket.
                    If Not _socs.Contains(soc) Then _socs.Add(soc)
                End SyncLock
                MyBase.StartReceive(soc, cb)
            End Sub

            Protected Overrides Sub OnSocketFailed(soc As Net.Sockets.Socket)
                SyncLock _socs
                    ' The socket is removed before the base handling runs, so later SendBuff calls
                    ' no longer include it.
                    _socs.Remove(soc)
                End SyncLock
                MyBase.OnSocketFailed(soc)
            End Sub
        End Class
    End Class
End Namespace
