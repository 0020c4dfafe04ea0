' Declares the connection contracts. ISendConection gives the open, close and connected state
' shared by the output and pass-through senders, which then add message sending and filtering.
' IConnection and IConnectionwithSend cover a byte-level link whose incoming data goes to an
' IMessageHandler. The remaining interfaces cover pass-in messages, online status and a service
' device paired with its target.
Imports DAL.IGT
Imports DebugSettings
Imports NMApp
Imports NMLogic.LogicServiceFuncs

Namespace LogicServiceFuncs
''' <summary>
''' Adds message sending to the open and close members inherited from ISendConection.
''' </summary>
Public Interface IOutputConnection
    Inherits ISendConection
    Function SendMessage(oo As OutputObject) As Boolean

    ReadOnly Property Connectionpk As Integer
    Property LogAllMessages As Boolean

End Interface


Public Interface IPassThroughConnectionOut
    Inherits ISendConection

    ReadOnly Property Nmcon As DAL.OBJ.NMConnection
    Property Logger As IDebugBase
    Function SendBuffDirect(ByVal buff As Byte(), ByVal bytesread As Integer) As Boolean
    Function HandleSplitString(msg As String) As Boolean
    WriteOnly Property Filter() As DAL.Interfaces.IPassThroughFilter
    ReadOnly Property Name As String
    Property LogReadDirect As Boolean
    Property LogWriteDirect As Boolean

    ''' <summary>
    ''' Decides for one message whether this connection lets it through, alongside the
    ''' ShouldPassthrough and Shouldfilter flags.
    ''' </summary>
    Function Allow(cm As DAL.OBJ.CurrentMessage) As Boolean
    ReadOnly Property ShouldPassthrough As Boolean
    ReadOnly Property Shouldfilter As Boolean

End Interface


Public Interface IConnection
    Sub Close(Optional basnyc As Boolean = False)
    Property Debugger() As IDebugBase
    Function Connect() As Boolean
    ReadOnly Property isConnected() As Boolean

    Property LogReadDirect As Boolean
    Property LogWriteDirect As Boolean
    Property MessageHandler As IMessageHandler


End Interface
Public Interface IConnectionwithSend
    Inherits IConnection
    ''' <summary>
    ''' Sends the appended bytes and returns a ByteAppender, with replyRequired telling the sender
    ''' whether a reply is expected.
    ''' </summary>
    Function SendBuff(bas As CR.Bytes.ByteAppender, replyRequired As Boolean) As CR.Bytes.ByteAppender
End Interface
Public Interface ISendConection
    Sub Init(debugger As IDebugBase)
    Function Open() As Boolean
    Function Close() As Boolean
    ReadOnly Property IsConnected As Boolean
    ReadOnly Property ConnectEachTime As Boolean
End Interface

Public Interface IPassInConnection
    Sub OnReceiveMessage(msg As String)
End Interface

Public Interface IOnlineStatus
    Property IsOnline As Boolean
    Property IsOnlineRequired As Boolean
End Interface


Public Interface ISDevicInfo
    Property sd As DAL.OBJ.ServiceDevice
    Property Target As ConnectionTargets
    Property TestOnlineStatus As IOnlineStatus
End Interface
End Namespace
