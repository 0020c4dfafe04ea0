' Wraps a reconnecting client socket so it can act as a send-and-receive connection for one
' NMConnection. Sends go through SendBuff, which wraps the buffer with a flag saying whether a
' reply is awaited. Received bytes come back through OnReceiveBytes, which logs a received
' activity and then passes the bytes to the MessageHandler set by the owner. The log flags and the
' connected state are read from and written to base-class state.
Imports System.Text
Imports DAL.OBJ
Imports NMLogic
Imports NMLogic.LogicServiceFuncs
Imports TComSettings.Common
Imports TComSettings.Sock
Imports DebugSettings

Namespace _Connections
    Public Class ClientSocketWithRegularReconnectandLog
        Inherits TComm.AGarlaNo.Client.SocClentWithReConnect
        Implements NMLogic.LogicServiceFuncs.IConnectionwithSend

        Private _nmcon As NMConnection
        Property MessageHandler As NMLogic.LogicServiceFuncs.IMessageHandler Implements NMLogic.LogicServiceFuncs.IConnectionwithSend.MessageHandler

        Public Sub New(nmcon As DAL.OBJ.NMConnection)
            MyBase.New(nmcon)
            Me._nmcon = nmcon
        End Sub

        ''' <summary>
        ''' LogReadDirect and LogWriteDirect both map to the single base LogReadandWrite flag, so
        ''' setting either one changes the value the other reports.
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


        ''' <summary>
        ''' Reports connected only when the base reports it is both connected and running.
        ''' </summary>
        ReadOnly Property isConnected As Boolean Implements IConnection.isConnected
            Get
                Return MyBase.IsConnectedandRunning
            End Get
        End Property

        Public Overrides Property Debugger As DebugSettings.IDebugBase Implements IConnection.Debugger
            Set(value As DebugSettings.IDebugBase)
                MyBase.Debugger = value
            End Set
            Get
                Return MyBase.Debugger
            End Get
        End Property

        ''' <summary>
        ''' The caller's appender is wrapped in a BawithSoc that carries the reply flag, and
        ''' whatever the base SendBuff returns is passed back as the reply.
        ''' </summary>
        Function SendBuff(ba As CR.Bytes.ByteAppender, awaitreply As Boolean) As CR.Bytes.ByteAppender Implements IConnectionwithSend.SendBuff
            Dim ba1 As New TComm.AGarlaNo.BawithSoc(ba)
            ba1.awaitreply = awaitreply
            Return MyBase.SendBuff(ba1)
        End Function
        ''' <summary>
        ''' The async flag is accepted for the interface but is not passed to the base Close.
        ''' </summary>
        Sub Close(Optional basynce As Boolean = False) Implements IConnection.Close
            MyBase.Close()
        End Sub
        Public Overrides Function Connect() As Boolean Implements IConnection.Connect
            Return MyBase.Connect()
        End Function
        ''' <summary>
        ''' The activity is logged before the handler runs, so it is recorded even when no handler
        ''' is set. A missing handler is only noted in the log. Returns Nothing, so no reply buffer
        ''' is handed back.
        ''' </summary>
        Overrides Function OnReceiveBytes(ba As TComm.AGarlaNo.BawithSoc) As TComm.AGarlaNo.BawithSoc
            Loggers.ActivityCreator.Inst.CreateReceivedActivity(ba.GetString, DateAndTime.Now, Me._nmcon, ba.ReadWritelen)

            If MessageHandler IsNot Nothing Then
                MessageHandler.HandleMessage(ba, ba.ReadWritelen)
            Else
                LogMe(_nmcon.DeviceName & " no messagehandler")
            End If

            Return Nothing
        End Function
    End Class
End Namespace
