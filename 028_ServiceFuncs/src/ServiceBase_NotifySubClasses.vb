' Receives ETX-terminated frames from a socket, where the first byte gives the output data type
' and the rest is JSON, and turns alerts into current messages for the notification system.
' OnReceiveBytes either hands over the buffered bytes as one frame or cuts the new packet at each
' ETX, and passes every frame to HandleSplitba. HandleSplitba decodes the frame through GetObject
' and looks up the zone and notify event through the parent connection's message decoder. It
' spawns a message only when an escalation group is found. AML and player alerts are kept in a
' MessageStore keyed by the message's primary key, so NotifyOutputCancellations can later build a
' reply with GetAlertReply and send it to the HTTP output connections the alert lists. An
' OutConnections frame replaces the parent's output connection list that those sends depend on.
Imports DAL.OBJ
Imports GPI.Dates
Imports MsgDecoding.MessageDecoding
Imports NMApp.MessageParts
Imports NMLogic.LogicServiceFuncs
Imports Newtonsoft.Json
Imports SQLLib.Serv.Init
Imports TComm.AGarlaNo

Partial Public Class ServiceBase
    Inherits CR.ThreadClasses.SafeNewThread
    Partial Public Class CashTraxConnection
        Inherits MessageHandler.CurrentMessageHolderBase
        Implements NMLogic.LogicServiceFuncs.IMessageSourceCon
        ''' <summary>
        ''' Debugger, NM_Connection_Parent and LogReceiveDirect keep no state of their own; they
        ''' read and write through _con, so _con must be set before any of them is used.
        ''' </summary>
        Public Property Debugger As DebugSettings.IDebugBase Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.Debugger
            Get
                Return _con.Debugger
            End Get
            Set(ByVal value As DebugSettings.IDebugBase)
                _con.Debugger = value
            End Set
        End Property

        Public Property NM_Connection_Parent() As DAL.OBJ.NMConnection Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.NM_Connection_Parent
            Get
                Return _con.NM_Connection_Parent
            End Get
            Set(ByVal value As DAL.OBJ.NMConnection)
                _con.NM_Connection_Parent = value
            End Set
        End Property

        Public Property Sow As DORMERIX.Utilities.Actionsider Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.Sow

        ''' <summary>
        ''' Maps onto the differently named LogReadandWrite flag of _con.
        ''' </summary>
        Public Property LogReceiveDirect() As Boolean Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.LogReceiveDirect
            Get
                Return _con.LogReadandWrite
            End Get
            Set(ByVal value As Boolean)
                _con.LogReadandWrite = value
            End Set
        End Property

        Public Property PassInCon As NMLogic.LogicServiceFuncs.IPassInConnection Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.PassInCon

        ''' <summary>
        ''' Init, RunOnMainThread, GetMessages and Refresh have empty bodies, so calls from the base
        ''' class or through the interface do nothing for this connection.
        ''' </summary>
        Public Overrides Sub Init()

        End Sub

        Public Overrides Sub RunOnMainThread(dtnow As Date)

        End Sub

        Public Sub GetMessages(lst As List(Of String)) Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.GetMessages

        End Sub

        Friend Overrides Sub Refresh()

        End Sub

        ''' <summary>
        ''' The result is whatever _con.Connect reports.
        ''' </summary>
        Public Function Open() As Boolean Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.Open
            Return _con.Connect
        End Function

        ''' <summary>
        ''' True is returned as soon as _con.Close returns, without checking any state afterwards.
        ''' </summary>
        Public Function Close() As Boolean Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.Close
            _con.Close()
            Return True
        End Function

        ''' <summary>
        ''' Socket server side of the connection: it receives framed JSON, spawns messages through
        ''' _parent and sends cancellation replies over HTTP.
        ''' </summary>
        Public Class CashTraxConServerSocket
            Inherits TComm.AGarlaNo.Server.ASocServer
            Implements NMLogic.LogicServiceFuncs.IMessageSourceCon

            ''' <summary>
            ''' The setter writes the same _parent field that the constructor fills with the owning
            ''' CashTraxConnection. HandleSplitba and NotifyOutputCancellations read the decoder,
            ''' the settings and the output connection list from that field.
            ''' </summary>
            Public Property ServiceFuncs As NMLogic.LogicServiceFuncs.IServiceFunctions Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.ServiceFuncs
                Set(ByVal value As NMLogic.LogicServiceFuncs.IServiceFunctions)
                    _parent = value
                End Set
                Get
                    Return _parent

                End Get
            End Property


            ''' <summary>
            ''' ETX (byte 3) ends each frame, and the frame's first byte holds the OutPutdataTypes
            ''' value.
            ''' </summary>
            Private Const ETX As Byte = 3
            Private Const ACK As Byte = 6
            ''' <summary>
            ''' Holds the bytes received so far for a frame that has not been handled yet; it is
            ''' replaced by a new empty buffer once a whole frame is handed off.
            ''' </summary>
            Private _lastBas As New BawithSoc
            Private _parent As CashTraxConnection
            Private _MessageStore As MessageStore
            Public Sub New(nmcon As DAL.OBJ.NMConnection, Parent As CashTraxConnection)
                MyBase.New(nmcon)
                _parent = Parent
                ' Each server socket owns its own MessageStore, so cancellations can only be
                ' matched against alerts that this same instance received.
                _MessageStore = New MessageStore(Me)
            End Sub


            Public ReadOnly Property AutoAddMessages As Boolean Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.AutoAddMessages
                Get
                    Return True
                End Get
            End Property


            Public ReadOnly Property IsConnected() As Boolean Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.IsConnected
                Get
                    Return IsConnectedandRunning
                End Get
            End Property

            Public ReadOnly Property ConnectEachTime() As Boolean Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.ConnectEachTime
                Get
                    Return False
                End Get
            End Property

            Private Property IMessageSourceCon_Debugger As DebugSettings.IDebugBase Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.Debugger

            ''' <summary>
            ''' Reads and writes the base class's _settings field.
            ''' </summary>
            Public Property NM_Connection_Parent() As DAL.OBJ.NMConnection Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.NM_Connection_Parent
                Get
                    Return _settings
                End Get
                Set(ByVal value As DAL.OBJ.NMConnection)
                    _settings = value
                End Set
            End Property

            Public Property Sow As DORMERIX.Utilities.Actionsider Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.Sow

            ''' <summary>
            ''' Forwards to the base class's LogReadandWrite flag.
            ''' </summary>
            Public Property LogReceiveDirect() As Boolean Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.LogReceiveDirect
                Get
                    Return Me.LogReadandWrite
                End Get
                Set(ByVal value As Boolean)
                    Me.LogReadandWrite = value
                End Set
            End Property

            Public Property PassInCon As NMLogic.LogicServiceFuncs.IPassInConnection Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.PassInCon

            ''' <summary>
            ''' The ETX search starts at index 1 so that a type byte equal to 3 is not taken for the
            ''' end of the frame. Both paths return Nothing, so no reply bytes come back through
            ''' this method.
            ''' </summary>
            Public Overloads Overrides Function OnReceiveBytes(ba As BawithSoc) As BawithSoc

                Dim lportindex As Integer = Array.IndexOf(ba.Buff, ETX, 1)
                ' Appending before the comparison means the length checked below includes earlier
                ' unhandled bytes. With 4 bytes buffered and a 6 byte packet whose ETX is at index
                ' 5, 5 is not 10 - 1, so the split loop runs instead.
                _lastBas.Append(ba)

                ' A frame is handled in one piece only when the first ETX after the packet's type byte is the
                ' last byte of the accumulated buffer. For example, with an empty buffer and a 10
                ' byte packet, ETX must be at index 9.
                If lportindex = _lastBas.Length - 1 Then
                    Dim newb As New BawithSoc(_lastBas) 'constructor creates new buffer 
                    _lastBas = New BawithSoc 'Therefor we can clear all 
                    HandleSplitba(newb)
                    Return Nothing
                End If
                ' Otherwise the packet itself, not the accumulated buffer, is cut at each ETX that
                ' ba.IndexOf finds, and each piece goes to HandleSplitba. A packet with no ETX
                ' after index 0 skips both branches and stays only in _lastBas.
                Do While lportindex > -1
                    Dim newb As BawithSoc
                    lportindex = ba.IndexOf(ETX)
                    'maybe the command spans over multiple packets.
                    newb = New BawithSoc(ba.RemoveStart1(lportindex))
                    HandleSplitba(newb)

                Loop
                Return Nothing

            End Function

            ''' <summary>
            ''' These are the severity names whose ToString text GetAmlNotifyNumber matches.
            ''' </summary>
            Public Enum AlertdataSeverity
                Normal
                Green
                Orange
                Red
                ILGA
            End Enum


            ''' <summary>
            ''' Maps a severity name to a fixed notify number by comparing it with each enum
            ''' member's name, so "Orange" gives 10001. A string that matches no member falls out of
            ''' the Select, and the function returns Integer's default of 0.
            ''' </summary>
            Public Shared Function GetAmlNotifyNumber(ads As String) As Integer

                Select Case ads
                    Case AlertdataSeverity.Normal.ToString
                        Return 10003
                    Case AlertdataSeverity.Green.ToString
                        Return 10000
                    Case AlertdataSeverity.Orange.ToString
                        Return 10001
                    Case AlertdataSeverity.Red.ToString
                        Return 10002

                    Case AlertdataSeverity.ILGA.ToString
                        Return 1004 'any cashtrax to us message

                End Select
            End Function
            ''' <summary>
            ''' Decodes the JSON between the type byte and the ETX into the class chosen by otype;
            ''' for a 10 byte frame, GetStringAt(1, 8) takes bytes 1 to 8. A deserialization
            ''' exception is swallowed, so bad JSON and an unlisted type both give Nothing.
            ''' </summary>
            Private Function GetObject(bas As BawithSoc, otype As OutPutdataTypes) As Object
                Dim sValue As String = bas.GetStringAt(1, bas.Length - 2) 'Remove the starting type byte and the ending ETX


                Select Case otype
                    Case OutPutdataTypes.AML_Alert
                        Try
                            Return JsonConvert.DeserializeObject(Of Objects.JsonAMLAlertData)(sValue)

                        Catch ex As Exception

                        End Try
                    Case OutPutdataTypes.Player_Alert
                        Try
                            Return JsonConvert.DeserializeObject(Of Objects.JsonSelbeNorPlayerAlertData)(sValue)

                        Catch ex As Exception

                        End Try

                    Case OutPutdataTypes.JackPot_Hits
                        Try
                            Return JsonConvert.DeserializeObject(Of Objects.JsonJackpot)(sValue)

                        Catch ex As Exception

                        End Try

                    Case OutPutdataTypes.OutConnections
                        Try
                            Return JsonConvert.DeserializeObject(Of Objects.OutPutConnectionList)(sValue)

                        Catch ex As Exception

                        End Try

                End Select
                Return Nothing
            End Function

            ''' <summary>
            ''' Handles one complete frame. A frame of 2 bytes or fewer (a type byte and an ETX with
            ''' no payload) is ignored, and the function returns Nothing in every case.
            ''' </summary>
            Private Function HandleSplitba(bas As BawithSoc)
                If bas.Length > 2 Then

                    ' The first byte is converted directly to OutPutdataTypes, so its numeric
                    ' value selects the decoder in GetObject.
                    Dim otype As OutPutdataTypes = bas.Buff(0)
                    Dim dataobject As Object = GetObject(bas, otype)
                    Dim adcast As Objects.ITraxAlert = TryCast(dataobject, Objects.ITraxAlert)
                    ' Anything that is not an ITraxAlert produces no message. Only a decoded
                    ' OutConnections list has an effect: it replaces the parent's list used by
                    ' NotifyOutputCancellations.
                    If adcast Is Nothing Then
                        If otype = OutPutdataTypes.OutConnections AndAlso dataobject IsNot Nothing Then
                            _parent._OutPutConnectionList = dataobject
                        End If
                        Return Nothing
                    End If
                    ' NCS is marked JsonIgnore on AlertBase, so JSON never fills it and it has to
                    ' be attached here after decoding.
                    adcast.NCS = _parent._nmcs
                    'temp fake message base
                    Dim newmb As New MessageBase
                    ' This MessageBase carries only the machine id, and that id is all the zone
                    ' lookup below receives.
                    newmb.MachineId = adcast.MachineidFromType

                    Dim cm As New CurrentMessage

                    cm.Time_Received = Now
                    ' Machine_ID is -1 when the alert's MachineId is not numeric (see
                    ' MachineIdInt).
                    cm.Machine_ID = adcast.MachineIdInt
                    cm.Machine_IDString = adcast.MachineidFromType
                    cm.ZPObject = _parent._sf.MessageDecoder.ZoneGetter.GetZPObject(newmb)


                    ' The notify event is found by the alert's Identifier string, which each
                    ' AlertBase subclass supplies.
                    cm.NotifyEvent_Parent = _parent._sf.MessageDecoder.NotGetter.GetNotifyEvent(adcast.Identifier)

                    ' This runs after the generic fields are set, so a subclass's SetCMData can
                    ' add to them or overwrite them.
                    adcast.SetCMData(cm, _parent._nmcs)
                    ' A message is spawned only when both the zone and the notify event are found
                    ' and escalation group assignment then gives a parent group. If that group is
                    ' missing, the alert is dropped without sending any text.
                    If cm.ZPObject IsNot Nothing And cm.NotifyEvent_Parent IsNot Nothing Then
                        EscalationGroupControl.Inst.SetEscalationGroupChildren(cm)

                        If cm.EscalationGroup_Parent IsNot Nothing Then
                            _parent.AddMessageSpawn(cm)
                            ' Only AML and player alerts are stored, so only these can later
                            ' receive cancellation replies through NotifyOutputCancellations.
                            If otype = OutPutdataTypes.AML_Alert Or otype = OutPutdataTypes.Player_Alert Then
                                _MessageStore.SaveMessage(cm, adcast, otype)
                            End If

                        End If
                    ElseIf cm.NotifyEvent_Parent Is Nothing Then
                        ' When both lookups fail, this branch is the one taken, so only the
                        ' missing notification is reported.
                        SB.Send("No notification found for " & adcast.ToString)
                    Else
                        SB.Send("No zonesequence found for " & adcast.ToString)

                    End If
                End If
                Return Nothing

            End Function

            Public Function Open() As Boolean Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.Open
                ' The result is whatever the base class's Connect reports.
                Return MyBase.Connect
            End Function

            ''' <summary>
            ''' The function has no Return statement, so after MyBase.Close it yields the Boolean
            ''' default of False.
            ''' </summary>
            Private Function IMessageSourceCon_Close() As Boolean Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.Close
                MyBase.Close()
            End Function

            Public Sub GetMessages(lst As List(Of String)) Implements NMLogic.LogicServiceFuncs.IMessageSourceCon.GetMessages

            End Sub

            ''' <summary>
            ''' Remembers which alert produced each spawned message, keyed by the message's
            ''' PrimaryKey.
            ''' </summary>
            Public Class MessageStore
                Private _parent As CashTraxConServerSocket
                Private _dict As New Dictionary(Of Long, Cmwrapper)
                Public Sub New(parent As CashTraxConServerSocket)
                    _parent = parent
                End Sub
                ''' <summary>
                ''' The first save for a key wins; a later save with the same key is ignored and the
                ''' original alert is kept.
                ''' </summary>
                Public Sub SaveMessage(cm As CurrentMessage, alertdata As Objects.AlertBase, otype As OutPutdataTypes)
                    If Not _dict.ContainsKey(cm.PrimaryKey) Then
                        _dict.Add(cm.PrimaryKey, New Cmwrapper(cm, alertdata, otype))
                    End If
                End Sub
                ''' <summary>
                ''' Gives Nothing when the message was never saved, for example for a jackpot alert
                ''' or a message that this socket did not spawn.
                ''' </summary>
                Public Function GetCmWrapper(cm As CurrentMessage) As Cmwrapper
                    If _dict.ContainsKey(cm.PrimaryKey) Then
                        Return _dict(cm.PrimaryKey)
                    End If
                    Return Nothing
                End Function
                ''' <summary>
                ''' Pairs a spawned message with the alert it came from and that alert's frame type.
                ''' </summary>
                Public Class Cmwrapper
                    Public cm As CurrentMessage
                    Public Alertdata As Objects.AlertBase

                    Public otype As OutPutdataTypes

                    Public Sub New(cm As CurrentMessage, alertdata As Objects.AlertBase, otype As OutPutdataTypes)
                        Me.cm = cm
                        Me.Alertdata = alertdata
                        Me.otype = otype
                    End Sub
                    ''' <summary>
                    ''' Builds the cancellation reply from the alert's own reply type and the state
                    ''' of the message. It returns Nothing when the alert type supplies no reply.
                    ''' </summary>
                    Public Function GetAlertReply(cmc As CMCancel, Cancelmessage As String, canceltime As Date, cmr As CMRemove) As Objects.JsonReply
                        Dim reply As Objects.JsonReply = Alertdata.GetnewReply
                        If reply Is Nothing Then Return Nothing
                        reply.SetMessageid(Alertdata.GetMessageId)
                        Dim defaultng As NotifyMachineGroup = Nothing
                        If cmc IsNot Nothing Then defaultng = cmc.NotifyMachineGroup_Parent


                        ' If the message was acknowledged, the location and tag id come from the
                        ' cancel's notify machine group when there is one; otherwise the location
                        ' is empty and the message's machine id is used. If it was not
                        ' acknowledged, both are empty and TimeAcknowledged keeps the reply's
                        ' initial value.
                        If cm.TimeAcknowleged <> EMPTYDATE Then
                            reply.TimeAcknowledged = cm.TimeAcknowleged
                            If defaultng IsNot Nothing Then

                                reply.LocationWhereAcknowledged = defaultng.CancelLocation
                                reply.MachineIdWhereAcknowledged = defaultng.NFCTagId
                            Else
                                reply.LocationWhereAcknowledged = ""
                                reply.MachineIdWhereAcknowledged = cm.Machine_IDString
                            End If

                        Else
                            reply.LocationWhereAcknowledged = ""
                            reply.MachineIdWhereAcknowledged = ""
                        End If

                        reply.CancellationMessage = Cancelmessage
                        reply.CustomIdentifier = Alertdata.CustomIdentifier
                        reply.CancellationTime = canceltime
                        reply.VenueId = Alertdata.VenueId
                        reply.AttendantName = cm.AttendantName
                        ' The user is looked up only when a remove record names one; an id of 0
                        ' means no user and leaves CancellingUser at its initial value.
                        If cmr IsNot Nothing AndAlso cmr.CancellingUser_ID <> 0 Then
                            Dim user As NMUser = NMUser.DB.GetOneByPk(cmr.CancellingUser_ID)
                            reply.CancellingUser = user.NMUserName
                        End If
                        Return reply

                    End Function


                End Class

            End Class
            ''' <summary>
            ''' Sends the cancellation reply for a message, but only when MessageStore holds its
            ''' alert and an output connection list has been received. The reply is built once and
            ''' sent with one awaited send at a time to each HTTP connection whose AMCon primary key
            ''' appears in the alert's OutputConnectPKs.
            ''' </summary>
            Public Async Function NotifyOutputCancellations(cm As CurrentMessage, cmc As CMCancel, Cancelmessage As String, canceltime As Date, cmr As CMRemove) As Task
                Dim cmw As MessageStore.Cmwrapper = _MessageStore.GetCmWrapper(cm)
                If cmw IsNot Nothing AndAlso _parent._OutPutConnectionList IsNot Nothing Then
                    Dim cl As List(Of HTTpConnection) = _parent._OutPutConnectionList.GetHTTPConnections(Me)
                    Dim reply As Objects.JsonReply = cmw.GetAlertReply(cmc, Cancelmessage, canceltime, cmr)

                    For Each hc In cl
                        If cmw.Alertdata.OutputConnectPKs.Contains(hc.AMCon.PrimaryKey) Then
                            Await hc.SendJsonobject(reply, cmw.Alertdata.VenueId, False)
                        End If
                    Next

                End If

            End Function

        End Class


        Partial Public Class Objects
            Public MustInherit Class AlertBase
                Implements ServiceBase.CashTraxConnection.Objects.ITraxAlert
                ''' <summary>
                ''' NotifyOutputCancellations compares these keys with AMCon.PrimaryKey to choose
                ''' where replies go.
                ''' </summary>
                Public Property OutputConnectPKs As List(Of Integer) Implements ITraxAlert.OutputConnectPKs 'Pks, indications of the output connection that the To Variables and From have been used.

                <JsonProperty(Order:=1)>
                Public Property CustomIdentifier As String 'only one connection with this number.


                <JsonProperty(Order:=1)>
                Public Overridable Property VenueId As String = ""
                <JsonProperty(Order:=2)>
                Public Overridable Property GMID As String = ""
                <JsonProperty(Order:=3)>
                Public Overridable Property MachineId As String = ""
                <JsonProperty(Order:=4)>
                Public Overridable Property SerialNumber As String = ""
                <JsonProperty(Order:=5)>
                Public Overridable Property GameName As String = ""
                <JsonProperty(Order:=6)>
                Public Overridable Property AlertTime As Date
                <JsonProperty(Order:=7)>
                Public Overridable Property AlertType As String
                <JsonProperty(Order:=8)>
                Public Overridable Property AlertSeverity As String


                ''' <summary>
                ''' Numeric strings are converted with CInt, so "123" gives 123 and "12.5" gives 12
                ''' by rounding half to even. Anything IsNumeric rejects, such as "A12" or "", gives
                ''' -1.
                ''' </summary>
                Public Overridable ReadOnly Property MachineIdInt As Integer Implements ITraxAlert.MachineIdInt
                    Get
                        If IsNumeric(MachineId) Then
                            Return CInt(MachineId)
                        End If
                        Return -1
                    End Get
                End Property

                ''' <summary>
                ''' The default adds nothing; overriding classes fill further message fields.
                ''' </summary>
                Public Overridable Sub SetCMData(cm As DAL.OBJ.CurrentMessage, ncs As NMConTraxSettings) Implements ITraxAlert.SetCMData

                End Sub

                MustOverride Function GetnewReply() As JsonReply
                MustOverride Function GetMessageId() As Long
                MustOverride ReadOnly Property Identifier As String Implements ITraxAlert.Identifier
                ''' <summary>
                ''' This text appears in the "No notification" and "No zonesequence" lines that
                ''' HandleSplitba sends.
                ''' </summary>
                Public Overrides Function ToString() As String
                    Return "Identifier " & Identifier & " MachineId " & MachineId
                End Function
                ''' <summary>
                ''' Defaults to MachineId. HandleSplitba uses it for both the zone lookup and
                ''' Machine_IDString, so overriding it changes both.
                ''' </summary>
                Public Overridable ReadOnly Property MachineidFromType As String Implements ITraxAlert.MachineidFromType
                    Get
                        Return MachineId
                    End Get
                End Property

                ''' <summary>
                ''' Excluded from JSON; HandleSplitba sets it from the parent's settings after each
                ''' frame is decoded.
                ''' </summary>
                <JsonIgnore()>
                Public Property NCS As NMConTraxSettings Implements ITraxAlert.NCS

            End Class
        End Class
    End Class

End Class
