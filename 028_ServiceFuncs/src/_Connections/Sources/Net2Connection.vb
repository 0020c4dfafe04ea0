' Runs a socket server whose received data flows into the inherited message handling. The
' constructor builds a nested SckServer and passes the NMConnection as both its server settings
' and its connection record. Each received block may be recorded as an activity and logged, then
' goes to the parent's HandleMessage. Any reply from HandleMessage, and anything given to
' SendBuff, goes out through SendToAll. Messages are not converted.
Imports TComm.AGarlaNo.Server
Imports TComm.AGarlaNo
Imports CR.Bytes
Imports CodeRepository
Imports DAL.OBJ
Imports TComSettings.Sock
Imports NMLogic.LogicServiceFuncs


Namespace _Connections.Sources
Public Class Net2Connection
    Inherits BaseSourceConnection

    Public Sub New(ByVal nmcon As NMConnection)
        MyBase.New(nmcon)
        _con = New SckServer(nmcon, nmcon, Me)
    End Sub
    ''' <summary>
    ''' Keeps, in input order, entries longer than three characters whose second character has code
    ''' 1. For example, a 5-character string with ChrW(1) at index 1 is kept, and a 3-character
    ''' string is dropped. Empty input gives an empty list.
    ''' </summary>
    Protected Overrides Function GetServerList(ByVal lst As List(Of String)) As List(Of String)
        Dim lstOut As New List(Of String)
        For Each slv In lst
            If slv.Length > 3 AndAlso slv(1) = ChrW(1) Then
                lstOut.Add(slv)
            End If
        Next
        Return lstOut
    End Function
    ''' <summary>
    ''' Each call returns a fresh SckServer, separate from the one stored in _con by the
    ''' constructor.
    ''' </summary>
    Public Overrides Function GetConnection(ByVal nmcon As NMConnection) As IConnectionWithSend

        Return New SckServer(nmcon, nmcon, Me)
    End Function
    Protected Overrides Function ConvertMessage(msgstr As String) As String
        Return msgstr
    End Function
    Protected Overrides ReadOnly Property ShouldConvert As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Ignores the buffer and the message list; the reply is always the one-byte buffer {6}.
    ''' </summary>
    Protected Overrides Function GetReply(ByVal ba As ByteAppender, lstmessage As List(Of String)) As ByteAppender
        Dim arr() As Byte = {6}
        Dim bav As New ByteAppender(arr)
        Return bav

    End Function
    Private Class SckServer
        Inherits TComm.AGarlaNo.Server.ASocServerwithDict
        Implements NMLogic.LogicServiceFuncs.IConnectionwithSend
        Private _parent As Net2Connection
        Private _nmcon As DAL.OBJ.NMConnection
        Public Property MessageHandler As NMLogic.LogicServiceFuncs.IMessageHandler Implements NMLogic.LogicServiceFuncs.IConnectionwithSend.MessageHandler
        Public Sub New(ByVal settings As TComSettings.Sock.IServerSettings, ByVal nmcon As DAL.OBJ.NMConnection, parent As Net2Connection)
            MyBase.New(settings)

            _nmcon = nmcon
            _parent = parent
        End Sub

        Public ReadOnly Property isConnected As Boolean Implements NMLogic.LogicServiceFuncs.IConnection.isConnected
            Get
                Return IsConnectedandRunning
            End Get
        End Property


        ''' <summary>
        ''' LogReadDirect and LogWriteDirect share the LogReadandWrite flag, so setting either one
        ''' changes both, and the flag also controls logging in OnReceiveBytes.
        ''' </summary>
        Public Property LogReadDirect As Boolean Implements NMLogic.LogicServiceFuncs.IConnection.LogReadDirect
            Get
                Return LogReadandWrite
            End Get
            Set(value As Boolean)
                LogReadandWrite = value
            End Set
        End Property

        Public Property LogWriteDirect As Boolean Implements NMLogic.LogicServiceFuncs.IConnection.LogWriteDirect
            Get
                Return LogReadandWrite
            End Get
            Set(value As Boolean)
                LogReadandWrite = value
            End Set
        End Property

        ''' <summary>
        ''' The basnyc argument is ignored; the base Close is always called.
        ''' </summary>
        Shadows Sub Close(Optional ByVal basnyc As Boolean = False) Implements NMLogic.LogicServiceFuncs.IConnection.Close
            MyBase.Close()
        End Sub

        Public Overrides Function OnReceiveBytes(ByVal ba As BawithSoc) As BawithSoc

            ' Applies the same length and second-byte test as GetServerList, stamped with the
            ' current time and the read length.
            If ba.Length > 3 AndAlso ba.Buff(1) = 1 Then
                NMLogic.Loggers.ActivityCreator.Inst.CreateReceivedActivity(ba.GetString, Now, _nmcon, ba.ReadWritelen)
            End If
            If LogReadandWrite Then
                DF.DebugWrite(ba.GetString)
            End If
            ' Without a parent, the data is only logged.
            If _parent Is Nothing = False Then
                Dim retba As ByteAppender = _parent.HandleMessage(ba, ba.ReadWritelen)
                If retba Is Nothing = False Then
                    SendToAll(New BawithSoc(retba))

                End If

            End If

        End Function


        ''' <summary>
        ''' Sends regardless of replyRequired and returns Nothing at once.
        ''' </summary>
        Public Function SendBuff(bas As ByteAppender, replyRequired As Boolean) As ByteAppender Implements NMLogic.LogicServiceFuncs.IConnectionwithSend.SendBuff
            SendToAll(New BawithSoc(bas))
            Return Nothing
        End Function

        Private Function IConnection_Connect() As Boolean Implements NMLogic.LogicServiceFuncs.IConnection.Connect
            Return MyBase.Connect()
        End Function

        Private Property IConnection_Debugger As DebugSettings.IDebugBase Implements NMLogic.LogicServiceFuncs.IConnection.Debugger
    End Class

End Class
End Namespace
