' Serves as an output connection that sends each message as an e-mail through NMEmailBuilder.
' SendMessage wraps the OutputObject's text and device address in a private message object. It
' reports success from the error text the builder fills in. The connection-state members report a
' link that is always open and connected with no heartbeat, and UpdateOnlineStatus clears the
' online flags of the devices it is given.
Imports NMLogic.LogicServiceFuncs.Splitters

Namespace _Connections.Targets
    Public Class EMailBuilderConnection
        Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild


        ''' <summary>
        ''' The new instance made here is replaced by the constructor's argument.
        ''' </summary>
        Private _nmcon As New DAL.OBJ.NMConnection
        Private EB As New EmailReportLogic.Messaging.NMEmailBuilder
        Property SdSend As DAL.OBJ.ServiceDevice Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.SdSend

        Public Sub New(nmcon As DAL.OBJ.NMConnection)
            _nmcon = nmcon
        End Sub

        ''' <summary>
        ''' Taken from the connection passed to the constructor.
        ''' </summary>
        Public ReadOnly Property Connectionpk As Integer Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.Connectionpk
            Get
                Return _nmcon.PrimaryKey
            End Get
        End Property

        Property LogAllMessages As Boolean Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.LogAllMessages

        ''' <summary>
        ''' A single-recipient e-mail built for each SendMessage call. The device address is its
        ''' only destination, and its subject and attachments are fixed.
        ''' </summary>
        Private Class message
            Implements GPI.Email.IMessage

            Private _DestinationList As New List(Of String)
            Private _deviceName As String
            Public Sub New(message As String, deviceaddress As String, deviceName As String)
                _DestinationList.Add(deviceaddress)
                Me.Body = message
                Me._deviceName = deviceName
            End Sub

            ''' <summary>
            ''' A new empty list is built on each read and assigned lists are dropped, so
            ''' attachments can never be added.
            ''' </summary>
            Public Property LstAtachmentObjects() As List(Of GPI.Email.IAttachmentCreator) Implements GPI.Email.IMessage.LstAtachmentObjects
                Get
                    Return New List(Of GPI.Email.IAttachmentCreator)
                End Get
                Set(value As List(Of GPI.Email.IAttachmentCreator))

                End Set
            End Property

            Public Property Destinations() As System.Collections.Generic.List(Of String) Implements GPI.Email.IMessage.Destinations
                Get
                    Return _DestinationList
                End Get
                Set(value As System.Collections.Generic.List(Of String))
                    _DestinationList = value
                End Set
            End Property

            Public Property Body() As String Implements GPI.Email.IMessage.Body

            Public Property MessageSent() As Boolean Implements GPI.Email.IMessage.MessageSent

            ''' <summary>
            ''' Always returns the same fixed text; assignments are ignored.
            ''' </summary>
            Public Property Subject() As String Implements GPI.Email.IMessage.Subject
                Get
                    Return "SelbeNor Message"
                End Get
                Set(value As String)

                End Set
            End Property
        End Class

        ''' <summary>
        ''' Returns True only when SendEmail left the error text unchanged. Any exception from
        ''' SendEmail is not caught here.
        ''' </summary>
        Public Function SendMessage(oo As NMLogic.LogicServiceFuncs.OutputObject) As Boolean Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.SendMessage
            Dim m As New message(oo.msg, oo.deviceaddress, oo.DeviceName)
            Dim errormsg As String = ""
            EB.SendEmail(m, errormsg)
            Return If(errormsg = "", True, False)
        End Function

        Public Sub BuildConGetSettings(nmcon As DAL.OBJ.NMConnection) Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.BuildConGetSettings

        End Sub


        ''' <summary>
        ''' The getter assigns nothing, so it returns TimeSpan.Zero.
        ''' </summary>
        Public ReadOnly Property HeartbeatDelay As TimeSpan Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.HeartbeatDelay
            Get

            End Get
        End Property
        Property Debugger As DebugSettings.IDebugBase Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.Debugger

        ''' <summary>
        ''' Defaults to 10000 and is not read anywhere in this class.
        ''' </summary>
        Public Property MessageTimeout As Integer = 10000 Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.MessageTimeout

        Public ReadOnly Property NMCon As DAL.OBJ.NMConnection Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.NMCon
            Get
                Return _nmcon
            End Get
        End Property
        Public Sub OtherInit(Of t)(obj As t) Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.OtherInit

        End Sub
        ''' <summary>
        ''' SendHeartBeat and Close assign no result, so both return False.
        ''' </summary>
        Public Function SendHeartBeat() As Boolean Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.SendHeartBeat

        End Function
        Public Function Close() As Boolean Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.Close

        End Function

        Public ReadOnly Property ConnectEachTime As Boolean Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.ConnectEachTime
            Get
                Return False
            End Get
        End Property

        Public Sub Init(debugger As DebugSettings.IDebugBase) Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.Init

        End Sub

        ''' <summary>
        ''' Always reports connected, and Open always returns True without doing anything.
        ''' </summary>
        Public ReadOnly Property IsConnected As Boolean Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.IsConnected
            Get
                Return True
            End Get
        End Property

        Public Function Open() As Boolean Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.Open
            Return True
        End Function
        Public ReadOnly Property ShouldSendHeartBeat As Boolean Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.ShouldSendHeartBeat
            Get
                Return False
            End Get
        End Property
        Public Sub HandleExtraStuffonMainThread() Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.HandleExtraStuffonMainThread

        End Sub
        ''' <summary>
        ''' Returns Nothing; this target has no connection list.
        ''' </summary>
        Public Function GetConnectionList() As DAL.ConnectionList Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.GetConnectionList
            Return Nothing
        End Function

        ''' <summary>
        ''' Every device in the list is marked both offline and not required to be online.
        ''' </summary>
        Sub UpdateOnlineStatus(lst As List(Of NMLogic.LogicServiceFuncs.ISDevicInfo)) Implements NMLogic.LogicServiceFuncs.IOutputConnectionBuild.UpdateOnlineStatus
            For Each d In lst
                d.TestOnlineStatus.IsOnline = False
                d.TestOnlineStatus.IsOnlineRequired = False
            Next
        End Sub
    End Class
End Namespace
