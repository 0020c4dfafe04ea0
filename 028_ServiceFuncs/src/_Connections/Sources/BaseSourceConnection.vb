Imports CR.Bytes
Imports DAL.OBJ
Imports NMLogic.LogicServiceFuncs
Imports NMLogic.LogicServiceFuncs.Splitters

Namespace _Connections.Sources
    ''' <summary>
    ''' A message source over a connection that the subclass builds (GetConnection). Received bytes
    ''' are split into messages by the connection's splitter, kept by GetServerList, converted when
    ''' ShouldConvert, handed to the service functions and Sow, and answered with GetReply.
    ''' </summary>
    Public MustInherit Class BaseSourceConnection
        Implements IMessageSourceCon, IMessageHandler

        ''' <summary>
        ''' Nothing until assigned; while it is Nothing, Open returns False, Close does nothing and
        ''' IsConnected is False.
        ''' </summary>
        Protected _con As IConnectionWithSend
        Private _nmcon As NMConnection
        Private _Splitter As SplitterBase

        Public Sub New(ByVal nmcon As NMConnection)
            _nmcon = nmcon
            ' With no parent connection or no splitter setting, _Splitter stays Nothing and
            ' HandleMessage treats each receive as one whole message.
            If nmcon IsNot Nothing AndAlso nmcon.Splitter_Parent IsNot Nothing Then
                _Splitter = SplitterBase.GetSplitter(nmcon.Splitter_Parent)
            End If
        End Sub

        ''' <summary>
        ''' Takes the list produced by splitting and returns the list used from then on, so a
        ''' subclass may filter, replace or pass it through.
        ''' </summary>
        Protected MustOverride Function GetServerList(ByVal lst As List(Of String)) As List(Of String)
        Public MustOverride Function GetConnection(ByVal nmcon As NMConnection) As IConnectionWithSend
        Protected MustOverride Function ConvertMessage(msgstr As String) As String
        Protected MustOverride ReadOnly Property ShouldConvert As Boolean
        Protected MustOverride Function GetReply(ByVal ba As ByteAppender, lstmessage As List(Of String)) As ByteAppender

        Public Function HandleMessage(ba As ByteAppender, BytesRecieved As Integer) As ByteAppender Implements IMessageHandler.HandleMessage
            Dim str As String = ba.GetString
            ' Trims the text to the bytes actually received: a 10-character string with 6 bytes
            ' received keeps its first 6 characters, and a negative count keeps it all.
            If BytesRecieved >= 0 AndAlso str.Length > BytesRecieved Then str = str.Substring(0, BytesRecieved)
            Dim lst As New List(Of String)
            If _Splitter IsNot Nothing Then
                ' One splitter instance lasts as long as this source, so any text it holds back
                ' carries over to later receives.
                _Splitter.AddString(str)
                lst = _Splitter.RemoveMessages()
            ElseIf str <> "" Then
                ' Without a splitter, an empty receive yields no message at all.
                lst.Add(str)
            End If
            lst = GetServerList(lst)
            ' Conversion runs after GetServerList, so ConvertMessage sees only the messages the
            ' subclass kept, and each one is replaced in place.
            If ShouldConvert Then
                For i = 0 To lst.Count - 1
                    lst(i) = ConvertMessage(lst(i))
                Next
            End If
            ' The service functions get the whole list first, then Sow gets each message in order;
            ' with an empty list neither is called, but GetReply still runs.
            If lst.Count > 0 Then
                If ServiceFuncs IsNot Nothing Then ServiceFuncs.AddMessages(lst, Me)
                If Sow IsNot Nothing Then
                    For Each msg In lst
                        Sow.ActionSub(msg)
                    Next
                End If
            End If
            ' GetReply gets the original buffer and the final list, even an empty one, and its
            ' result is what HandleMessage returns to its caller.
            Return GetReply(ba, lst)
        End Function

        Public Overridable Function Open() As Boolean Implements IMessageSourceCon.Open
            If _con Is Nothing Then Return False
            Return _con.Connect()
        End Function
        Public Overridable Function Close() As Boolean Implements IMessageSourceCon.Close
            If _con IsNot Nothing Then _con.Close()
            ' Reports True even when there was no connection to close.
            Return True
        End Function
        ''' <summary> Messages are pushed to the service as they arrive, so there is nothing to pull. </summary>
        Public Sub GetMessages(ByVal lst As List(Of String)) Implements IMessageSourceCon.GetMessages
        End Sub
        Public Property LogReceiveDirect As Boolean Implements IMessageSourceCon.LogReceiveDirect
        Public ReadOnly Property AutoAddMessages As Boolean Implements IMessageSourceCon.AutoAddMessages
            Get
                ' False because messages are pushed through HandleMessage rather than collected by
                ' the caller.
                Return False
            End Get
        End Property
        Public ReadOnly Property IsConnected As Boolean Implements IMessageSourceCon.IsConnected
            Get
                Return _con IsNot Nothing AndAlso _con.isConnected
            End Get
        End Property
        Public ReadOnly Property ConnectEachTime As Boolean Implements IMessageSourceCon.ConnectEachTime
            Get
                ' Follows the parent connection's setting and is False when there is no parent.
                Return _nmcon IsNot Nothing AndAlso _nmcon.ConnectEachTime
            End Get
        End Property
        Public Property Debugger As DebugSettings.IDebugBase Implements IMessageSourceCon.Debugger
        Public Property NM_Connection_Parent As NMConnection Implements IMessageSourceCon.NM_Connection_Parent
            Get
                Return _nmcon
            End Get
            Set(value As NMConnection)
                _nmcon = value
            End Set
        End Property
        ''' <summary>
        ''' ServiceFuncs and Sow are optional; when either is Nothing, HandleMessage skips that
        ''' receiver.
        ''' </summary>
        Public Property ServiceFuncs As IServiceFunctions Implements IMessageHandlers.ServiceFuncs
        Public Property Sow As DORMERIX.Utilities.Actionsider Implements IMessageHandlers.Sow
        Public Property PassInCon As IPassInConnection Implements IMessageHandlers.PassInCon
    End Class
End Namespace
