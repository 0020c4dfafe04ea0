' Polls a POP3 mailbox on its own worker thread. Each pass connects, lists the messages and
' retrieves each one. Only after the server confirms a delete does it record a received activity,
' queue the text for GetMessages and pass it to the direct message handler. Open and Close start
' and stop that thread. RunPopMessages repeats the same retrieve-delete-queue loop but does not
' connect, disconnect or watch for shutdown itself. The shared CreateMessage sends a test email to
' a connection so the polling path can be exercised end to end.
Imports NMLogic.Loggers

'this class runs separately to the main listeners. It will only have one message con - pop email objects that is why it swaps. 
Public Class Pop3MessageCon
    Inherits CR.ThreadClasses.SafeNewThread
    Implements NMLogic.LogicServiceFuncs.IMessageSourceCon, DebugSettings.IDebugClass
    Private _con As TComm.POP3Client
    ''' <summary>
    ''' Filled by WorkerFunction or RunPopMessages and drained by GetMessages, so the same message
    ''' text passes from the polling thread to whoever calls GetMessages.
    ''' </summary>
    Private _syncQueMessage As New CR.Sync.SyncQueue(Of String)
    Private _nmcon As DAL.OBJ.NMConnection
    Public Sub New(nmcon As DAL.OBJ.NMConnection)
        Dim s As New NMLogic.Emails.Pop3.Settings(nmcon)
        ' The POP3 client is built once from the connection's settings and reused on every pass,
        ' so Name and all later calls depend on it.
        _con = New TComm.POP3Client(s)
        _nmcon = nmcon
        _con.LogConnection = False
    End Sub


    Protected Overrides Sub Wait()
        MyBase.Wait()

    End Sub

    Protected Overrides ReadOnly Property ReadTimeMS As Integer
        Get
            Return 3000
        End Get
    End Property

    Public Property Sow As DORMERIX.Utilities.Actionsider Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.Sow

    Public Property ServiceFuncs As NMLogic.LogicServiceFuncs.IServiceFunctions Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.ServiceFuncs

    Public ReadOnly Property AutoAddMessages As Boolean Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.AutoAddMessages
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property ConnectEachTime As Boolean Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.ConnectEachTime
        Get
            Return False
        End Get
    End Property

    Public Property NM_Connection_Parent As DAL.OBJ.NMConnection Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.NM_Connection_Parent
        Get
            Return _nmcon
        End Get
        Set(value As DAL.OBJ.NMConnection)
            _nmcon = value
        End Set
    End Property

    Public Property LogReceiveDirect As Boolean Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.LogReceiveDirect

    Protected Overrides ReadOnly Property Name As String
        Get
            Return _con.Settings.Name
        End Get
    End Property

    Private ReadOnly Property IsConnected As Boolean Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.IsConnected
        Get
            Return True
        End Get
    End Property

    Property Debugger As DebugSettings.IDebugBase Implements DebugSettings.IDebugClass.Debugger, NMLogic.LogicServiceFuncs.IMessageSourceCon.Debugger

    Public Property PassInCon As NMLogic.LogicServiceFuncs.IPassInConnection Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.PassInCon

    Public Sub GetMessages(lst As List(Of String)) Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.GetMessages
        _syncQueMessage.GetQuelist(lst, 10)
    End Sub

    Protected Overrides Sub WorkerFunction()
        ' A connection is opened at the start of every pass rather than held open between passes.
        If _con.Connect Then
            Dim m = _con.List
            If m IsNot Nothing AndAlso m.Count > 0 Then
                DF.DebugWrite("found " & m.Count & "messages on " & Me.Name)
            End If
            If m IsNot Nothing Then
                For Each p In m
                    ' Shutdown is checked between messages, so a stop request does not wait for
                    ' the whole mailbox; messages not yet reached stay on the server for a later
                    ' pass.
                    If Me.IsStoppedorShuttingDown Then Exit For
                    If _con.Retrieve(p) IsNot Nothing Then
                        ' The message is recorded and queued only once the server delete succeeds,
                        ' so a message whose delete fails is not handed on in this pass and stays
                        ' available to be retrieved again.
                        If _con.Delete(p) Then
                            ActivityCreator.Inst.CreateReceivedActivity(p.Message, Now, _nmcon, p.Message.Length)
                            If LogReceiveDirect Then
                                DF.DebugWrite(p.Message)
                            End If
                            ' The same text goes both to the internal queue read by GetMessages
                            ' and to Pop3DirectMessageHandler, so both consumers see every
                            ' delivered message.
                            _syncQueMessage.AddToque(p.Message)
                            Pop3DirectMessageHandler.Inst.AddMessage(p.Message, Name) 'the receiver - if it relates to a VS event the incoming mesage is added to the event list
                        End If
                    End If
                Next
                _con.Disconnect()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same loop as WorkerFunction without Connect, Disconnect or the shutdown check, so _con must
    ''' already be in a state where List and Retrieve can work.
    ''' </summary>
    Public Sub RunPopMessages()
        Dim m = _con.List
        If m IsNot Nothing AndAlso m.Count > 0 Then
            DF.DebugWrite("found " & m.Count & "messages on " & Me.Name)
        End If
        If m IsNot Nothing Then
            For Each p In m
                If _con.Retrieve(p) IsNot Nothing Then
                    If _con.Delete(p) Then
                        ActivityCreator.Inst.CreateReceivedActivity(p.Message, Now, _nmcon, p.Message.Length)
                        If LogReceiveDirect Then
                            DF.DebugWrite(p.Message)
                        End If
                        _syncQueMessage.AddToque(p.Message)
                        Pop3DirectMessageHandler.Inst.AddMessage(p.Message, Name) 'the receiver - if it relates to a VS event the incoming mesage is added to the event list
                    End If
                End If
            Next
        End If
    End Sub
    Public Function Open() As Boolean Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.Open
        start()
    End Function

    Public Function Close() As Boolean Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.Close
        StopMe()
    End Function

    Public Shared Sub CreateMessage(nmcon As DAL.OBJ.NMConnection, msgString As String, ByRef serr As String)
        'THis creates a pop3 message to test a connection response
        'TSEParser FORMAT.
        '00000|20161205 11:41:35|M1000000|104616|2320|11|||||UT: 2320
        Dim m As New Msg(nmcon, msgString)
        ' DirectCast throws if NMEmailBuilder.Inst is not an EmailCreator; send failures are
        ' reported to the caller through serr.
        DirectCast(EmailReportLogic.Messaging.NMEmailBuilder.Inst, DORMERIX.Email.EmailCreator).SendEmail(m, serr)
    End Sub
    ''' <summary>
    ''' Read-only message for the test send: every setter discards its value, so the sender always
    ''' sees the connection's address, the fixed subject and the given body.
    ''' </summary>
    Private Class Msg
        Implements GPI.Email.IMessage
        Private _nmcon As DAL.OBJ.NMConnection
        Private _msg As String
        Public Sub New(nmcon As DAL.OBJ.NMConnection, msg As String)
            _nmcon = nmcon
            _msg = msg
        End Sub
        Public Property Destinations As List(Of String) Implements GPI.Email.IMessage.Destinations
            Get
                ' The connection's IPAddress field serves as the single recipient, so the test
                ' mail is addressed to the mailbox this connection polls.
                Return New List(Of String) From {_nmcon.IPAddress}
            End Get
            Set(value As List(Of String))

            End Set
        End Property

        Public Property Subject As String Implements GPI.Email.IMessage.Subject
            Get
                Return "Selbenor test message"
            End Get
            Set(value As String)

            End Set
        End Property

        Public Property Body As String Implements GPI.Email.IMessage.Body
            Get
                Return _msg
            End Get
            Set(value As String)

            End Set
        End Property

        Public Property MessageSent As Boolean Implements GPI.Email.IMessage.MessageSent

        Public Property LstAtachmentObjects As List(Of GPI.Email.IAttachmentCreator) Implements GPI.Email.IMessage.LstAtachmentObjects
            Get
                ' A new empty list is returned on each read, so attachments added by a caller are
                ' never kept.
                Return New List(Of GPI.Email.IAttachmentCreator)
            End Get
            Set(value As List(Of GPI.Email.IAttachmentCreator))

            End Set
        End Property
    End Class
End Class
Public Class ssdsdMesages

End Class
