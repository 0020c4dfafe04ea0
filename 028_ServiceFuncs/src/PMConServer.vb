' PollMeConnection wraps a PMConServer socket server so the service can use the PollMe link as a
' message source. The server is built in the constructor from given settings, or in Init from the
' database if none exists yet. Open runs Init and then Connect, and Close shuts the server down.
' Messages are pushed rather than pulled: AddAlertData hands JSON to the parent service, and
' GetMessages does nothing. The connection settings live in the server and are reached through
' NMcon and NM_Connection_Parent.
Imports System.Runtime.Serialization.Formatters.Binary
Imports ADebug
Imports DAL.OBJ
Imports DORMERIX.Utilities
Imports LogicServiceFuncs = NMLogic.LogicServiceFuncs
Imports NMApp
Imports NMLogic
Imports NMServiceLogic
Imports TComm.AGarlaNo
Imports TComm.AGarlaNo.Client
Imports TComm.TComm
Imports TCommSettings2
Imports UpgraderApp
Imports YeaStarConnection
Imports UpgradeLogic
Partial Public Class ServiceBase

    Partial Class PollMeConnection
        Implements NMLogic.LogicServiceFuncs.IMessageSourceCon

        ''' <summary>
        ''' Parent service, set through ServiceFuncs; AddAlertData drops data while this is Nothing.
        ''' </summary>
        Private _parent As ServiceBase
        ''' <summary>
        ''' Socket server that owns the connection settings; Open calls Init first so it exists
        ''' before Connect.
        ''' </summary>
        Private _soc As PMConServer
        Public Property ServiceFuncs As NMLogic.LogicServiceFuncs.IServiceFunctions Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.ServiceFuncs
            Get
                Return _parent
            End Get
            Set(value As NMLogic.LogicServiceFuncs.IServiceFunctions)
                _parent = value
            End Set
        End Property


        ''' <summary>
        ''' The server is built from the given settings and keeps a reference back to this object.
        ''' </summary>
        Public Sub New(nmcon As NMConnection)
            _soc = New PMConServer(nmcon, Me)
        End Sub
        Public ReadOnly Property AutoAddMessages As Boolean Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.AutoAddMessages
            Get
                Return True
            End Get
        End Property


        Public ReadOnly Property IsConnected As Boolean Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.IsConnected

            Get
                ' Connection state is read from the socket server on each call, not cached here.
                Return _soc.IsConnectedandRunning
            End Get

        End Property

        Public ReadOnly Property ConnectEachTime As Boolean Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.ConnectEachTime
            Get
                Return False
            End Get
        End Property

        Public Property Debugger As DebugSettings.IDebugBase Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.Debugger

        Public Property NM_Connection_Parent As DAL.OBJ.NMConnection Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.NM_Connection_Parent
            Get
                ' Settings are held by the server, so without one the getter returns Nothing and
                ' the setter is ignored.
                If _soc IsNot Nothing Then
                    Return _soc.NMcon
                End If
                Return Nothing
            End Get
            Set(value As DAL.OBJ.NMConnection)
                If _soc IsNot Nothing Then
                    _soc.NMcon = value
                End If
            End Set
        End Property

        Public Property Sow As DORMERIX.Utilities.Actionsider Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.Sow
        Public Property LogReceiveDirect As Boolean Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.LogReceiveDirect
            Get

                ' Delegates to the server's LogReadandWrite; without a server this reads False and
                ' a set is ignored.
                Return If(_soc IsNot Nothing, _soc.LogReadandWrite, False)
            End Get

            Set(ByVal value As Boolean)
                If _soc IsNot Nothing Then _soc.LogReadandWrite = value
            End Set

        End Property

        Public Property PassInCon As NMLogic.LogicServiceFuncs.IPassInConnection Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.PassInCon

        ''' <summary>
        ''' An existing socket server is kept. The PollMe settings are only read from the database
        ''' when none has been created yet.
        ''' </summary>
        ''' <summary> Hands one alert's JSON to the service, which decodes it like any other message. </summary>
        Friend Sub AddAlertData(json As String)
            ' Queues the JSON in the parent service with this object as its source.
            If _parent IsNot Nothing Then _parent.AddMessage(json, Me)
        End Sub

        Public Sub Init() Implements NMLogic.LogicServiceFuncs.IMessageSourcewithInit.Init

            ' A server is only built when none exists, so repeated Open calls reuse the same
            ' server and settings.
            If _soc Is Nothing Then

                ' Loads one connection of the PollMe type from the database to use as server
                ' settings.
                Dim nmCon As NMConnection = DAL.OBJ.NMConnection.DB.GetOneConnectionsByType(ConnectionType.PollMeConnection)
                _soc = New PMConServer(nmCon, Me)

            End If


        End Sub


        ''' <summary>
        ''' Empty because data arrives through AddAlertData, so lst is never filled here.
        ''' </summary>
        Public Sub GetMessages(lst As List(Of String)) Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.GetMessages

        End Sub

        Public Function Open() As Boolean Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.Open
            Init()
            ' Connect's result becomes Open's result.
            Return _soc.Connect()
        End Function
        Public Function Close() As Boolean Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.Close
            _soc.Close()
            ' Returns True whatever the close outcome was.
            Return True
        End Function

        Partial Private Class PMConServer
            Inherits TComm.AGarlaNo.Server.ASocServer

            Private _parent As PollMeConnection

            Const ETX As Byte = 3 'ETX = 0x3
            Const ACK As Byte = 6 'ACK = 0x6


            Public Sub New(settings As NMConnection, parent As PollMeConnection)
                ' DirectCast needs NMConnection to implement IServerSettings, or it throws
                ' InvalidCastException.
                MyBase.New(DirectCast(settings, TComSettings.Sock.IServerSettings))
                _parent = parent
            End Sub

            Public Property NMcon As NMConnection
                Get
                    ' Casts the base server's _settings back to NMConnection; the setter swaps the
                    ' settings object the base server works with.
                    Return DirectCast(_settings, NMConnection)
                End Get
                Set(value As NMConnection)
                    _settings = value
                End Set
            End Property


        End Class

    End Class


End Class
