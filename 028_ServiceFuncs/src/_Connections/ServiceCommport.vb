' Adapts a simple serial port to the send-and-receive connection contract used by the message
' service, tied to one NMConnection. The constructor names the port after the connection's device
' and attaches the shared message-service debugger. Connect opens the port and SendBuff writes to
' it. OnBytesReceived passes incoming bytes to the owner's MessageHandler and then logs a received
' activity.
Imports CR.Bytes
Imports NMApp
Imports NMLogic.LogicServiceFuncs
Imports NMLogic.Loggers
Imports TComSettings.CommPort
Imports DebugSettings

Namespace _Connections
    Public Class ServiceCommport
        Inherits TComm.NMCommport.SimpleCommport
        Implements NMLogic.LogicServiceFuncs.IConnectionwithSend

        Private _nmcon As DAL.OBJ.NMConnection
        Property MessageHandler As NMLogic.LogicServiceFuncs.IMessageHandler Implements NMLogic.LogicServiceFuncs.IConnectionwithSend.MessageHandler

        ''' <summary>
        ''' The device name is written into the settings object after the base constructor has
        ''' received it, so the change is made on the caller's own settings object.
        ''' </summary>
        Sub New(settings As ICommPortSettingswithRW, nmcon As DAL.OBJ.NMConnection)
            MyBase.New(settings)
            settings.CPName = nmcon.DeviceName
            Me._nmcon = nmcon
            Debugger = NMApp.Debugging.MessageServiceDebugger.This
        End Sub

        Public Overrides ReadOnly Property isConnected As Boolean Implements IConnection.isConnected
            Get
                Return MyBase.isConnected
            End Get
        End Property

        Property Debugger As DebugSettings.IDebugBase Implements IConnection.Debugger

        Public Overrides Property LogReadDirect As Boolean Implements IConnection.LogReadDirect
            Get
                Return MyBase.LogReadDirect
            End Get
            Set(value As Boolean)
                MyBase.LogReadDirect = value
            End Set
        End Property

        Public Overrides Property LogWriteDirect As Boolean Implements IConnection.LogWriteDirect
            Get
                Return MyBase.LogWriteDirect
            End Get
            Set(value As Boolean)
                MyBase.LogWriteDirect = value
            End Set
        End Property

        Public Overrides Sub Close(Optional basnyc As Boolean = False) Implements IConnection.Close
            MyBase.Close(basnyc)
        End Sub
        ''' <summary>
        ''' Always returns Nothing whatever the reply flag, so callers get no reply buffer from this
        ''' call.
        ''' </summary>
        Function SendBuff(bas As ByteAppender, replyRequired As Boolean) As ByteAppender Implements IConnectionwithSend.SendBuff
            MyBase.SendBuff(bas, replyRequired)
            Return Nothing
        End Function

        Function Connect() As Boolean Implements IConnection.Connect
            Return MyBase.OpenPort()
        End Function
        ''' <summary>
        ''' The handler runs before the activity is logged. When no handler is set it is skipped
        ''' without any log note, unlike the socket connection.
        ''' </summary>
        Protected Overrides Function OnBytesReceived(ba As ByteAppender) As ByteAppender
            If MessageHandler IsNot Nothing Then
                MessageHandler.HandleMessage(ba, ba.Buff.Length)
            End If
            ActivityCreator.Inst.CreateReceivedActivity(ba.GetString, DateAndTime.Now, Me._nmcon, ba.Length)
            Return Nothing
        End Function
    End Class
End Namespace
