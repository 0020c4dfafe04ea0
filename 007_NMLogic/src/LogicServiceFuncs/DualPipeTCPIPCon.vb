' Receives raw bytes from a socket server, and from a nested pipe client that uses the same
' handler, decodes them as ASCII and cuts the text into whole messages with a
' SimplCommPortSplitter. Each whole message is passed to the ServiceFuncs object, with this
' connection as its source, and then to the Sow action object. Either of these may be left unset
' and is then skipped. The public constructor builds the server from the given settings. Open
' connects the server, Close shuts it down, and IsConnected and Debugger read through to it.
Imports DORMERIX.Utilities
Imports TComSettings.Common
Imports TComSettings.Sock
Imports TComm
Imports DebugSettings
Imports ADebug
Imports NMLogic.CPUtilities
Imports CR.Bytes
Imports NMApp.NMCommunication
Imports System.IO.Pipes
Imports System.Diagnostics

Imports CR.Exts
Imports CR.Reflects

Namespace LogicServiceFuncs
	Public Class DualPipeTCPIPCon
		Implements IOldMessageHandler, IMessageSourceCon, IDeviceCom


		''' <summary>
		''' Receives every whole message from HandleMessage; while it is Nothing, messages are still
		''' split but go nowhere here.
		''' </summary>
		Private _SF As IServiceFunctions
		Private _GamingCon As SockServer
		Dim _LogIPRead As Boolean = False
		''' <summary>
		''' One splitter instance serves every call to HandleMessage, from the socket path and the
		''' pipe path alike.
		''' </summary>
		Dim msgsplit As New SimplCommPortSplitter()


		Dim _nmcon As DAL.OBJ.NMConnection
		Dim _sow As Actionsider
#Region " Par messge handler to us "


		Public Sub New()

		End Sub

		Private Class ReadShortreplyPipeClient
			Inherits TComm.ResultBased.Pipes.ReadShortreplyPipeClient

			Public Sub New(ByVal sname As String, ByVal pipename As String, parent As DualPipeTCPIPCon)
				MyBase.New(sname, pipename)
				_parent = parent
			End Sub
			''' <summary>
			''' Forwards the first readlen bytes of the pipe buffer to the parent's HandleMessage
			''' and wraps any result in a ByteAppender; the HandleMessage in this class returns
			''' Nothing, so this returns Nothing too.
			''' </summary>
			Public Overrides Function OnReceiveBytes(ba As TComm.ResultBased.BaWithOffset, readlen As Integer) As ByteAppender

				Dim bytes = _parent.HandleMessage(ba.Buff, readlen)
				If bytes IsNot Nothing Then
					Return New ByteAppender(bytes)
				End If
				Return Nothing


			End Function
			Private _parent As DualPipeTCPIPCon

		End Class

		Private Class SockServer
			Inherits AGarlaNo.Server.ASocServer

			Private _parent As DualPipeTCPIPCon
			Public Sub New(parent As DualPipeTCPIPCon, ByVal settings As IServerSettings)

				MyBase.New(settings)
				_parent = parent
			End Sub
			''' <summary>
			''' Passes the received byte count on to HandleMessage, discards its result and returns
			''' Nothing.
			''' </summary>
			Public Overrides Function OnReceiveBytes(ba As AGarlaNo.BawithSoc) As AGarlaNo.BawithSoc
				_parent.HandleMessage(ba.Buff, ba.ReadWritelen)
				Return Nothing

			End Function

		End Class

		Public Sub New(ByVal settings As IServerSettings)
			' Overwrites Name on the given settings before the server is built from them.
			settings.Name = "IGT"
			_GamingCon = New SockServer(Me, settings)
			Dim s = GetPipename(_nmcon)
		End Sub
		Public Shared ReadOnly Property GetPipename(ByVal nmcon As DAL.OBJ.NMConnection) As String
			Get
				' With no connection, nmcon?.DeviceName is Nothing and the & operator treats it as
				' empty. A base name "P" then gives "P_", and device "D1" gives "P_D1".
				Return NMApp.Settings.PassThroughPipeName & "_" & nmcon?.DeviceName
			End Get
		End Property

		Public Property LogIPREad As Boolean
			Get
				Return _LogIPRead
			End Get
			Set(ByVal value As Boolean)
				_LogIPRead = value
			End Set
		End Property

		Public ReadOnly Property AutoAddMessages As Boolean Implements IOldMessageHandler.AutoAddMessages, IMessageSourceCon.AutoAddMessages
			Get
				Return True
			End Get
		End Property

		Public Function Close() As Boolean Implements IDeviceCom.Close, IMessageSourceCon.Close
			' Close is only called on a server that reports it is connected and running; the
			' result is True in either case.
			If _GamingCon.IsConnectedandRunning Then
				_GamingCon.Close()
			End If
			Return True
		End Function


		Public ReadOnly Property ConnectEachTime As Boolean Implements IDeviceCom.ConnectEachTime, IMessageSourceCon.ConnectEachTime
			Get
				Return False
			End Get
		End Property

		Public Sub GetMessages(lst As List(Of String)) Implements IDeviceCom.GetMessages, IMessageSourceCon.GetMessages

		End Sub

		Public ReadOnly Property IsConnected As Boolean Implements IDeviceCom.IsConnected, IMessageSourceCon.IsConnected
			Get
				Return _GamingCon.IsConnectedandRunning
			End Get
		End Property

		Public Property Debugger As IDebugBase Implements IDeviceCom.Debugger, IMessageSourceCon.Debugger
			Get
				Return _GamingCon.Debugger

			End Get
			Set(ByVal value As IDebugBase)
				_GamingCon.Debugger = value

			End Set
		End Property

		Public Overloads Function Open() As Boolean Implements IDeviceCom.Open, IMessageSourceCon.Open
			Return _GamingCon.Connect

		End Function

		Public Property ServiceFuncs As IServiceFunctions Implements IMessageHandlers.ServiceFuncs
			Get
				Return _SF
			End Get
			Set(ByVal value As IServiceFunctions)
				_SF = value
			End Set
		End Property

		''' <summary>
		''' Decodes only the first bytesread bytes as ASCII, so any byte above 127 becomes '?'. This
		''' version always returns Nothing.
		''' </summary>
		Public Overridable Function HandleMessage(Buffer() As Byte, bytesread As Integer) As Byte() Implements IOldMessageHandler.HandleMessage
			Dim str = System.Text.Encoding.ASCII.GetString(Buffer, 0, bytesread)
			' Logs the raw chunk before splitting, so partial messages show in the log as they
			' arrive.
			If _LogIPRead Then
				DebugBase.Current?.DebugWrite(str)
			End If
			msgsplit.AddString(str)
			For Each s In msgsplit.RemoveMessages()
				str = s
				If _SF IsNot Nothing Then
					_SF.AddMessage(str, Me)
				End If

				If _sow IsNot Nothing Then
					_sow.ActionSub(str)
				End If
			Next
			Return Nothing

		End Function

		Public Function HandleMessage(str As String) As String Implements IOldMessageHandler.HandleMessage


		End Function

		Property NM_Connection_Parent As DAL.OBJ.NMConnection Implements IOldMessageHandler.NM_Connection_Parent, IMessageSourceCon.NM_Connection_Parent
			Get
				Return _nmcon
			End Get
			Set(ByVal value As DAL.OBJ.NMConnection)
				_nmcon = value

			End Set
		End Property

		Public Property Sow As Actionsider Implements IMessageHandlers.Sow
			Get
				Return _sow

			End Get
			Set(value As Actionsider)
				_sow = value

			End Set
		End Property
		Dim _LogREceiveDirect As Boolean
		Public Property LogReceiveDirect As Boolean Implements IOldMessageHandler.LogReceiveDirect, IMessageSourceCon.LogReceiveDirect
			Get
				Return _LogREceiveDirect
			End Get
			Set(value As Boolean)
				_LogREceiveDirect = value

			End Set
		End Property
#End Region
		Public Property PassInCon As IPassInConnection Implements IMessageHandlers.PassInCon
	End Class
End Namespace
