' Acts as a message source for one NMConnection. Setting the connection picks a concrete transport
' through ConnectionChooser, registers this object as that transport's message handler, and looks
' up a splitter. Incoming data arrives as bytes through HandleMessage1 from the transport, or
' through the older byte-array and string HandleMessage overloads. Each path turns the data into
' text, lets the splitter cut it into messages, then passes the list to the service functions and
' each message to the Sow action. Open, Close, IsConnected and the log flag forward to the
' transport when one was chosen.
Imports DAL
Imports NMLogic.LogicServiceFuncs
Imports DORMERIX.Utilities
Imports NMLogic
Imports TComSettings.Common
Imports System.Text
Imports NMApp
Imports CommonAppFuncs
Imports TComSettings.CommPort
Imports NMLogic.LogicServiceFuncs.Splitters
Imports DebugSettings

Namespace _Connections.Sources
    Public Class MultiTypeConnection
        Implements NMLogic.LogicServiceFuncs.IOldMessageHandler

        Implements IMessageSourceCon,
                   IMessageHandler


        ''' <summary>
        ''' Built by SetSplitter from _sd. When Nothing, received text is passed on as a single
        ''' message.
        ''' </summary>
        Private _Splitter As SplitterBase
        Private _sd As DAL.OBJ.Splitter
        Private _sf As IServiceFunctions
        Private _NM_Connection_Parent As DAL.OBJ.NMConnection
        Private _Sow As Actionsider
        ''' <summary>
        ''' Transport picked in the NM_Connection_Parent setter. It is Nothing when
        ''' ConnectionChooser returns none, and then the forwarding members do nothing and report
        ''' False.
        ''' </summary>
        Protected _con As IConnectionwithSend
        Property Debugger As DebugSettings.IDebugBase Implements IMessageSourceCon.Debugger

        ''' <summary>
        ''' Assigns through the property setter, so the transport and splitter are both set up here.
        ''' </summary>
        Sub New(nmCon As DAL.OBJ.NMConnection)
            Me.NM_Connection_Parent = nmCon
        End Sub
        ''' <summary>
        ''' No value is assigned, so this returns False in every case.
        ''' </summary>
        Overridable Function Close() As Boolean Implements IMessageSourceCon.Close
            If _con IsNot Nothing Then _con.Close
        End Function
        Overridable ReadOnly Property ConnectEachTime As Boolean Implements IMessageSourceCon.ConnectEachTime
            Get
                Return _NM_Connection_Parent.ConnectEachTime
            End Get
        End Property
        ''' <summary>
        ''' Without a transport this falls through and returns False.
        ''' </summary>
        Overridable Function Open() As Boolean Implements IMessageSourceCon.Open
            If _con IsNot Nothing Then Return _con.Connect
        End Function
        Overridable ReadOnly Property IsConnected As Boolean Implements IMessageSourceCon.IsConnected
            Get
                If _con IsNot Nothing Then Return _con.isConnected
            End Get
        End Property

        ''' <summary>
        ''' ASCII gives one character per byte, so trimming the decoded text to bytesread keeps only
        ''' the bytes actually read. For example, a 10-byte buffer with bytesread 4 passes on the
        ''' first 4 characters. The function returns Nothing.
        ''' </summary>
        Overridable Function HandleMessage(Buffer() As Byte, bytesread As Integer) As Byte() Implements NMLogic.LogicServiceFuncs.IOldMessageHandler.HandleMessage
            Dim tempstr As String = System.Text.Encoding.ASCII.GetString(Buffer)

            If tempstr.Length > bytesread Then
                tempstr = tempstr.Substring(0, bytesread)
            End If
            HandleMessage(tempstr)
        End Function

        ''' <summary>
        ''' Empty text is skipped. Without a splitter (none set, or the lookup failed) the text goes
        ''' on whole as one message.
        ''' </summary>
        Overridable Function HandleMessage(str As String) As String Implements NMLogic.LogicServiceFuncs.IOldMessageHandler.HandleMessage
            If str.Length > 0 Then

                Dim NewMsgs As New List(Of String) From {str}
                ' Only what RemoveMessages returns is passed on, so one call may yield no messages
                ' or several.
                If _Splitter IsNot Nothing Then
                    _Splitter.AddString(str)
                    NewMsgs = _Splitter.RemoveMessages()
                End If
                If NewMsgs.Count > 0 Then

                    'send messages to service funcs
                    If _sf IsNot Nothing Then
                        _sf.AddMessages(NewMsgs, Me)
                    End If

                End If

                ' Each message goes to the Sow action only after the whole list has gone to the
                ' service functions.
                For Each msg In NewMsgs
                    If _Sow IsNot Nothing Then
                        _Sow.ActionSub(msg)
                    End If

                Next

            End If

        End Function
        ''' <summary>
        ''' Returns False, and GetMessages leaves the list unchanged, so messages leave this object
        ''' only through the HandleMessage paths.
        ''' </summary>
        ReadOnly Property AutoAddMessages() As Boolean Implements IMessageSourceCon.AutoAddMessages, NMLogic.LogicServiceFuncs.IOldMessageHandler.AutoAddMessages
            Get
                Return False
            End Get
        End Property
        Sub GetMessages(lst As System.Collections.Generic.List(Of String)) Implements IMessageSourceCon.GetMessages
        End Sub

        ''' <summary>
        ''' When value is Nothing the previous splitter is kept. The debug line is written whenever
        ''' no splitter is present afterwards. The function returns Nothing.
        ''' </summary>
        Private Function SetSplitter(value As DAL.OBJ.Splitter)
            Me._sd = value
            If value IsNot Nothing Then
                Me._Splitter = SplitterBase.GetSplitter(value)
            End If

            If _Splitter Is Nothing Then DF.DebugWrite("splitter not Found")
        End Function

        Property ServiceFuncs As IServiceFunctions Implements IMessageSourceCon.ServiceFuncs
            Get
                Return Me._sf
            End Get
            Set(value As IServiceFunctions)
                Me._sf = value
            End Set
        End Property

        Public Property Sow() As Actionsider Implements IMessageSourceCon.Sow
            Get
                Return _Sow
            End Get
            Set(ByVal value As Actionsider)
                _Sow = value
            End Set
        End Property


        ''' <summary>
        ''' Reads False and ignores writes when no transport is set.
        ''' </summary>
        Public Property LogReceiveDirect As Boolean Implements IMessageSourceCon.LogReceiveDirect, NMLogic.LogicServiceFuncs.IOldMessageHandler.LogReceiveDirect
            Get
                If _con IsNot Nothing Then Return _con.LogReadDirect
            End Get
            Set(value As Boolean)
                If _con IsNot Nothing Then _con.LogReadDirect = value
            End Set
        End Property

        Property NM_Connection_Parent As DAL.OBJ.NMConnection Implements IMessageSourceCon.NM_Connection_Parent, NMLogic.LogicServiceFuncs.IOldMessageHandler.NM_Connection_Parent
            Get
                Return Me._NM_Connection_Parent
            End Get
            Set(value As DAL.OBJ.NMConnection)
                Me._NM_Connection_Parent = value

                Me._con = ConnectionChooser.ChooseConnection(value)
                If _con IsNot Nothing Then _con.MessageHandler = Me
                SetSplitter(value.Splitter_Parent)
            End Set
        End Property

        Property PassInCon As IPassInConnection Implements IMessageSourceCon.PassInCon

        ''' <summary>
        ''' The same socket wrapper as the top-level class of this name, nested here. Received bytes
        ''' are logged as an activity and then passed to the MessageHandler when one is set.
        ''' </summary>
        Public Class ClientSocketWithRegularReconnectandLog
            Inherits TComm.AGarlaNo.Client.SocClentWithReConnect
            Implements IConnectionwithSend

            Private _nmcon As DAL.OBJ.NMConnection
            Property MessageHandler As NMLogic.LogicServiceFuncs.IMessageHandler Implements NMLogic.LogicServiceFuncs.IConnectionwithSend.MessageHandler

            Public Sub New(nmcon As DAL.OBJ.NMConnection)
                MyBase.New(nmcon)
                Me._nmcon = nmcon
            End Sub

            ''' <summary>
            ''' Both log properties share the single base LogReadandWrite flag.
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
                Set(value As DebugSettings.IDebugBase)
                    MyBase.Debugger = value
                End Set
                Get
                    Return MyBase.Debugger
                End Get
            End Property
            ''' <summary>
            ''' Wraps the appender together with the reply flag and returns whatever the base
            ''' SendBuff returns.
            ''' </summary>
            Function SendBuff(ba As CR.Bytes.ByteAppender, awaitreply As Boolean) As CR.Bytes.ByteAppender Implements IConnectionwithSend.SendBuff
                Dim ba1 As New TComm.AGarlaNo.BawithSoc(ba)
                ba1.awaitreply = awaitreply
                Return MyBase.SendBuff(ba1)
            End Function
            Sub Close(Optional basynce As Boolean = False) Implements IConnection.Close
                MyBase.Close()
            End Sub
            Function Connect() As Boolean Implements IConnection.Connect
                Return MyBase.Connect()
            End Function
            ''' <summary>
            ''' Logs before dispatch, so the activity is recorded even with no handler. Returns
            ''' Nothing.
            ''' </summary>
            Overrides Function OnReceiveBytes(ba As TComm.AGarlaNo.BawithSoc) As TComm.AGarlaNo.BawithSoc
                Loggers.ActivityCreator.Inst.CreateReceivedActivity(ba.GetString, DateAndTime.Now, Me._nmcon, ba.ReadWritelen)

                If MessageHandler IsNot Nothing Then
                    MessageHandler.HandleMessage(ba, ba.ReadWritelen)
                Else
                    LogMe(_nmcon.DeviceName & "no messagehandler")
                End If

                Return Nothing
            End Function
        End Class

        ''' <summary>
        ''' Only BytesReceived &gt; 0 is checked. The text comes from the whole appender, not just
        ''' its first BytesReceived bytes. After that it follows the same steps as the string
        ''' overload, including passing the text on whole when there is no splitter.
        ''' </summary>
        Function HandleMessage1(ba As CR.Bytes.ByteAppender, BytesReceived As Integer) As CR.Bytes.ByteAppender Implements IMessageHandler.HandleMessage
            ' Returns Nothing. Results leave only through the service functions and the Sow
            ' action.
            If BytesReceived > 0 Then
                Dim tempstr As String = ba.GetString
                Dim NewMsgs As New List(Of String) From {tempstr}
                If _Splitter IsNot Nothing Then
                    _Splitter.AddString(tempstr)
                    NewMsgs = _Splitter.RemoveMessages()
                End If
                If NewMsgs.Count > 0 Then

                    'send messages to service funcs
                    If _sf IsNot Nothing Then
                        _sf.AddMessages(NewMsgs, Me)
                    End If

                End If

                For Each msg In NewMsgs
                    If _Sow IsNot Nothing Then
                        _Sow.ActionSub(msg)
                    End If
                Next
            End If
        End Function
    End Class

End Namespace
