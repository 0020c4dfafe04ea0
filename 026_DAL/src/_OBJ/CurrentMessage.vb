' Represents one active call as a database row in the CurrentMessages table, with its timestamps,
' the attendants it has been sent to, its escalation progress, the text sent to pagers, and log
' detail about who was chosen and why. A call enters through AddAndSave, which queues it with the
' handler in IMH and saves it. SpawnEscalations then walks the notify event's escalation list
' through AttemptEscations, getUserList or NormalUserAdding, and Escalate. Escalate reserves
' attendants, pages them through IMH.Pager, may print, refreshes the linked MessageData and saves
' through IMH.MessageSaver. IMH must be assigned before any of these run. Per-call escalation
' state lives in the nested EscalationHelpers, reached through EH, which records the keys of
' escalations completed and attempted.
Imports SQLLib
Imports DAL.DBconn
Imports System.Linq
Imports System.ComponentModel.DataAnnotations
Imports System.Runtime.CompilerServices
Imports System.Reflection
Imports System.Drawing
Imports NMApp
Imports NMApp.Users
Imports DAL.Interfaces
Imports NMApp.service
Imports GPI.Dates.Standard

Namespace OBJ
    ''' <summary>
    ''' Sorts by member-group priority and then by time received through IComparable, so a plain
    ''' List.Sort puts the most urgent and oldest call first.
    ''' </summary>
    Public Class CurrentMessage
        Inherits SqlObject
        Implements IComparable(Of CurrentMessage)

#Region "properties"

        ''' <summary>
        ''' Created on the first read of Prop and then reused by every instance, because the name
        ''' strings never change.
        ''' </summary>
        Private Shared _Prop As XProp

        Public Shared ReadOnly Property Prop As XProp
            Get
                ' Lazy creation: every caller gets the same XProp instance after the first read.
                If (_Prop Is Nothing) Then _Prop = New XProp
                Return _Prop
            End Get
        End Property

        ''' <summary>
        ''' Each field holds the exact name of a persisted property, so callers such as
        ''' RemoveUserSetUnacknowledgedSave can pass Prop.TimeAcknowleged to the DB service instead
        ''' of a literal; a value must still match its property name after any rename.
        ''' </summary>
        Public Class XProp
            Inherits PropListBase
            Public TimeAcknowleged As String = "TimeAcknowleged"
            Public Machine_ID As String = "Machine_ID"
            Public MemberGroup_Parent As String = "MemberGroup_Parent"
            Public ProductName As String = "ProductName"
            Public ServiceONOFF As String = "ServiceONOFF"
            Public NotifyEvent_Parent As String = "NotifyEvent_Parent"
            Public UserAvailable_Parent As String = "UserAvailable_Parent"
            Public Time_Received As String = "Time_Received"
            Public Time_Notified1 As String = "Time_Notified1"
            Public TimeEscalated1 As String = "TimeEscalated1"
            Public TimeEscalated2 As String = "TimeEscalated2"
            Public TimeFinalised As String = "TimeFinalised"
            Public IsFinalised As String = "IsFinalised"
            Public IsNotified As String = "IsNotified"
            Public CustomerFirstCard_ID As String = "CustomerFirstCard_ID"
            Public MemberName As String = "MemberName"
            Public Memberid As String = "Memberid"
            Public ZoneSequence_Parent As String = "ZoneSequence_Parent"
            Public Escalation_Parent As String = "Escalation_Parent"
            Public NMMachine_Parent As String = "NMMachine_Parent"
            Public LastDefinition As String = "LastDefinition"
            Public ScheduledEvent_Parent As String = "ScheduledEvent_Parent"
            Public Machine_IDString As String = "Machine_IDString"
            Public CustomMapping_ID1 As String = "CustomMapping_ID1"
            Public CustomMapping_ID2 As String = "CustomMapping_ID2"
            Public CustomMapping_ID3 As String = "CustomMapping_ID3"
            Public Zone_Parent As String = "Zone_Parent"
            Public UserTarget_ID As String = "UserTarget_ID"
            Public Alert_Parent As String = "Alert_Parent"
            Public Product_Parent As String = "Product_Parent"
            Public DPR As String = "DPR"
            Public DirectTarget As String = "DirectTarget"
            Public TimeDispatched As String = "TimeDispatched"
            Public TimeArrived As String = "TimeArrived"
            Public TimeAccepted As String = "TimeAccepted"
            Public TimeParked As String = "TimeParked"
            Public ParkReason As String = "ParkReason"
            Public EscalationDelayed As String = "EscalationDelayed"
            Public NotifyMachineGroup_ID As String = "NotifyMachineGroup_ID"
            Public CMCancel_ID As String = "CMCancel_ID"
            Public Custom1 As String = "Custom1"
            Public Custom2 As String = "Custom2"
            Public Custom3 As String = "Custom3"
            Public Camera_ID As String = "Camera_ID"

        End Class

        ''' <summary>
        ''' Table the SqlObject base persists this type to; changing it moves every load and save.
        ''' </summary>
        Public Overrides ReadOnly Property GetTableName As String
            Get
                Return "CurrentMessages"
            End Get
        End Property

        ''' <summary>
        ''' Key column name for the table; PrimaryKey, IsNew and CallId all depend on the row
        ''' carrying this key.
        ''' </summary>
        Public Overrides ReadOnly Property PrimaryKeyName As String
            Get
                Return "CurrentMessage_ID"
            End Get
        End Property

        ''' <summary>
        ''' The parameterless constructor builds the escalation helper eagerly. The OutMessageType
        ''' constructor does not, which is why EH also creates it lazily.
        ''' </summary>
        Public Sub New()
            _EscalationHelpers = New EscalationHelpers(Me)
        End Sub

#Region "ForeignKeys"

        Public Property Camera_ID As Integer = 0
        ''' <summary>
        ''' Without an initializer this takes the Integer default of 0, the same as Camera_ID.
        ''' </summary>
        Public Property CMCancel_ID As Integer

#End Region


#Region "properties"

        ''' <summary>
        ''' A value later than EMPTYDATE is what IsAcknowledged, DispatchTime and CustomerTime treat
        ''' as acknowledged; the misspelled name must stay in step with the Prop string used when
        ''' saving it.
        ''' </summary>
        Public Property TimeAcknowleged As Date = EMPTYDATE

        Private _NotifyMachineGroup_ID As Long = 0
        Public Property NotifyMachineGroup_ID As Long
            Get
                Return _NotifyMachineGroup_ID
            End Get
            Set(value As Long)
                _NotifyMachineGroup_ID = value
            End Set
        End Property

        Public Property CustomerFirstCard_ID As Integer = 0
        ''' <summary>
        ''' Starts as Not_Delayed for every new call; nothing in this class changes it.
        ''' </summary>
        Public Property EscalationDelayed As EscalationDelay = EscalationDelay.Not_Delayed
        ''' <summary>
        ''' The limit is a DataAnnotations attribute that validators read; the setter itself accepts
        ''' any length.
        ''' </summary>
        <MaxLength(70, ErrorMessage:="Reason should be no longer than 70 charaters")>
        Public Property ParkReason As String = ""
        ''' <summary>
        ''' Each of these four stamps drives a derived flag: TimeParked feeds IsParked, TimeArrived
        ''' feeds IsCheckedIn and TimeAccepted feeds IsAccepted, each true once the stamp passes
        ''' EMPTYDATE.
        ''' </summary>
        Public Property TimeParked As Date = EMPTYDATE
        Public Property TimeAccepted As Date = EMPTYDATE
        Public Property TimeArrived As Date = EMPTYDATE
        Public Property TimeDispatched As Date = EMPTYDATE

        Private _DirectTarget As String = ""
        Public Property DirectTarget As String
            Get
                ' Reads are capped at 100 characters, so a 130-character value comes back as its
                ' first 100 characters.
                If _DirectTarget.Length > 100 Then Return _DirectTarget.Substring(0, 100)
                Return _DirectTarget
            End Get
            Set(value As String)
            End Set
        End Property

        Private _DPR As String = ""
        Public Property DPR As String
            Get
                Return _DPR
            End Get
            Set(value As String)
                _DPR = value
            End Set
        End Property

        Private _Alert_ID As Integer
        Public Property Alert_ID As Integer
            Get
                Return _Alert_ID
            End Get
            Set(value As Integer)
                _Alert_ID = value
            End Set
        End Property

        Private _UserTarget_ID As Integer
        Public Property UserTarget_ID As Integer
            Get
                Return _UserTarget_ID
            End Get
            Set(value As Integer)
                _UserTarget_ID = value
            End Set
        End Property

        Private _CustomMapping_ID1 As Integer = 0
        Public Property CustomMapping_ID1 As Integer
            Get
                Return _CustomMapping_ID1
            End Get
            Set(value As Integer)
                _CustomMapping_ID1 = value
            End Set
        End Property
        Private _CustomMapping_ID2 As Integer = 0
        Public Property CustomMapping_ID2 As Integer
            Get
                Return _CustomMapping_ID2
            End Get
            Set(value As Integer)
                _CustomMapping_ID2 = value
            End Set
        End Property
        Private _CustomMapping_ID3 As Integer = 0
        Public Property CustomMapping_ID3 As Integer
            Get
                Return _CustomMapping_ID3
            End Get
            Set(value As Integer)
                _CustomMapping_ID3 = value
            End Set
        End Property

        ''' <summary>
        ''' An explicit string wins; otherwise the getter falls back to Machine_ID as text.
        ''' </summary>
        Private _Machine_IDString As String = ""
        Public Property Machine_IDString As String
            Get
                If _Machine_IDString <> "" Then Return _Machine_IDString
                ' Implicit Integer-to-String conversion, so a machine of 12 reads "12" and an
                ' unset machine reads "-1".
                Return Machine_ID
            End Get
            Set(value As String)
                _Machine_IDString = value
            End Set
        End Property

        Private _LastDefinition As String = ""
        Public Property LastDefinition As String
            Get
                Return _LastDefinition
            End Get
            Set(value As String)
                _LastDefinition = value
            End Set
        End Property


        ''' <summary>
        ''' -1 marks no machine; IsMachineSET compares against it, so keep this sentinel if the
        ''' default changes.
        ''' </summary>
        Private _Machine_ID As Integer = -1
        Public Property Machine_ID As Integer
            Get
                Return _Machine_ID
            End Get
            Set(value As Integer)
                _Machine_ID = value
            End Set
        End Property

        ''' <summary>
        ''' The Protected backing fields of these Overridable properties are read directly elsewhere
        ''' in the class (IsDifferent, ClearUser, UpdateMessageData), so a subclass override of the
        ''' property does not affect those paths.
        ''' </summary>
        Protected _MemberGroup_Parent As MemberGroup
        Public Overridable Property MemberGroup_Parent As MemberGroup
            Get
                Return _MemberGroup_Parent
            End Get
            Set(value As MemberGroup)
                _MemberGroup_Parent = value
            End Set
        End Property

        ''' <summary>
        ''' ServiceONOFF is stored in a field named _NotificationId; both names refer to the same
        ''' value.
        ''' </summary>
        Protected _NotificationId As MessageParts.ServiceONOFF
        Public Overridable Property ServiceONOFF As MessageParts.ServiceONOFF
            Get
                Return _NotificationId
            End Get
            Set(value As MessageParts.ServiceONOFF)
                _NotificationId = value
            End Set
        End Property

        Protected _UserAvailable_Parent As UserAvailable
        Public Overridable Property UserAvailable_Parent As UserAvailable
            Get
                Return _UserAvailable_Parent
            End Get
            Set(value As UserAvailable)
                _UserAvailable_Parent = value
            End Set
        End Property

        ''' <summary>
        ''' Time_Received orders calls in CompareTo and is the start point for CustomerTime,
        ''' TotalTimeduration and the expiry log duration.
        ''' </summary>
        Protected _Time_Received As Date = EMPTYDATE
        Public Overridable Property Time_Received As Date
            Get
                Return _Time_Received
            End Get
            Set(value As Date)
                _Time_Received = value
            End Set
        End Property

        ''' <summary>
        ''' Set to Now only on the first level-0 page in Escalate and reset to EMPTYDATE whenever
        ''' the attendant list empties; DispatchTime measures from it.
        ''' </summary>
        Protected _Time_Notified1 As Date = EMPTYDATE
        Public Overridable Property Time_Notified1 As Date
            Get
                Return _Time_Notified1
            End Get
            Set(value As Date)
                _Time_Notified1 = value
            End Set
        End Property

        Protected _TimeEscalated1 As Date = EMPTYDATE
        Public Overridable Property TimeEscalated1 As Date
            Get
                Return _TimeEscalated1
            End Get
            Set(value As Date)
                _TimeEscalated1 = value
            End Set
        End Property

        Protected _TimeEscalated2 As Date = EMPTYDATE
        Public Overridable Property TimeEscalated2 As Date
            Get
                Return _TimeEscalated2
            End Get
            Set(value As Date)
                _TimeEscalated2 = value
            End Set
        End Property

        Protected _TimeFinalised As Date = EMPTYDATE
        Public Overridable Property TimeFinalised As Date
            Get
                Return _TimeFinalised
            End Get
            Set(value As Date)
                _TimeFinalised = value
            End Set
        End Property

        ''' <summary>
        ''' Plain flags with no link to TimeFinalised; nothing here sets one from the other.
        ''' </summary>
        Protected _IsFinalised As Boolean
        Public Overridable Property IsFinalised As Boolean
            Get
                Return _IsFinalised
            End Get
            Set(value As Boolean)
                _IsFinalised = value
            End Set
        End Property

        Protected _IsNotified As Boolean
        Public Overridable Property IsNotified As Boolean
            Get
                Return _IsNotified
            End Get
            Set(value As Boolean)
                _IsNotified = value
            End Set
        End Property

        Public Property MemberName As String = ""
        Public Property Memberid As String = ""


        ''' <summary>
        ''' Assigned through EH.SetEscalation and cleared by EscalationHelpers; while Nothing,
        ''' EscalationLevel reads -1 and EscalationType reads Standard.
        ''' </summary>
        Private _Escalation_Parent As Escalation
        Public Property Escalation_Parent As Escalation

            Get
                Return _Escalation_Parent
            End Get

            Set(value As Escalation)
                _Escalation_Parent = value
            End Set
        End Property

        ''' <summary>
        ''' Numeric form of Memberid: "123" gives 123, while an empty or non-numeric id gives -1.
        ''' </summary>
        Public ReadOnly Property MemberidInt As Integer
            Get
                Dim sid = Memberid
                If IsNumeric(sid) Then Return Int32.Parse(sid)
                Return -1
            End Get
        End Property

#End Region
#Region "sqlvars"
        ''' <summary>
        ''' Shared gateway to the singleton service used for whole-object and partial saves of this
        ''' type.
        ''' </summary>
        Public Shared ReadOnly Property DB As DAL.Serv.CurrentMessageSv
            Get
                Return DAL.Serv.CurrentMessageSv.Inst
            End Get
        End Property

#End Region
#Region "non us vars"

        ''' <summary>
        ''' Keeps the outgoing type so the OMType indexer can report it for level-0 escalations; the
        ''' escalation helper is left for EH to build on first use.
        ''' </summary>
        Public Sub New(OmType As OutMessageType)
            _omtype = OmType
        End Sub

        ''' <summary>
        ''' Default indexed property: cm(esc) returns the stored type when esc is level 0 and
        ''' Escalation for any other level, so a level-2 escalation always reports
        ''' OutMessageType.Escalation.
        ''' </summary>
        Default Public ReadOnly Property OMType(esc As Escalation) As OutMessageType
            Get
                If esc.EscalationLevel = 0 Then Return _omtype
                Return OutMessageType.Escalation
            End Get
        End Property

        Public Property DirectMessage As String
        Private _omtype As OutMessageType

        ''' <summary>
        ''' When set, getUserList returns this attendant before any normal eligibility search.
        ''' </summary>
        Public Property Manual_User As UserAvailable

        ''' <summary>
        ''' Saves every mapped property; SaveOneProperty below writes a single column named by an
        ''' XProp string.
        ''' </summary>
        Public Sub SaveMe()
            DB.SaveObject(Me)
        End Sub

        Public Sub SaveOneProperty(sprop As String)
            DB.SaveObjectOneProperty(Me, sprop)
        End Sub


        ''' <summary>
        ''' True only for an alert of type Customer_BirthDayNotification; a call with no alert is
        ''' never a birthday alert.
        ''' </summary>
        Public ReadOnly Property IsBirthdayalert As Boolean
            Get
                If Not _Alert_Parent Is Nothing Then
                    Dim al = _Alert_Parent
                    If al.AlertType = AlertTypes.Customer_BirthDayNotification Then Return True
                Else
                End If
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Assigning through the property keeps _Alert_ID in step, while Nothing leaves the old id
        ''' in place.
        ''' </summary>
        Private _Alert_Parent As Alert
        Public Property Alert_Parent As Alert
            Get
                Return _Alert_Parent
            End Get
            Set(value As Alert)
                _Alert_Parent = value
                If value IsNot Nothing Then _Alert_ID = value.PrimaryKey
            End Set
        End Property
        ''' <summary>
        ''' Untyped payload that the message builders TryCast to UserAvailable, Customer,
        ''' CustomerFirstCard, sensor info and others, so the attached type decides the message
        ''' text.
        ''' </summary>
        Private _AlertAttachment As Object

        ''' <summary>
        ''' Can be alert event customer card etc
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AlertAttachment As Object
            Get
                Return _AlertAttachment
            End Get
            Set(value As Object)
                ' Stored first, so even an unrecognised object is kept; only a UserAvailable also
                ' copies its user key into UserTarget_ID, and a Nothing or other object leaves
                ' UserTarget_ID unchanged.
                _AlertAttachment = value
                If value Is Nothing Then Exit Property

                Dim t = TryCast(value, UserAvailable)

                If t IsNot Nothing Then
                    _UserTarget_ID = t.NMUserPK
                End If

                Return
            End Set
        End Property

        Private _NMUser_Target As NMUser
        Public Property NMUser_Target As NMUser
            Get
                Return _NMUser_Target
            End Get
            Set(value As NMUser)
                _NMUser_Target = value
            End Set

        End Property

        ''' <summary>
        ''' Empty when no target user has been assigned, so callers can concatenate it without a
        ''' null check.
        ''' </summary>
        Public ReadOnly Property UserTargetName As String
            Get
                If Not _NMUser_Target Is Nothing Then Return _NMUser_Target.Name
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' Derives a separate alert-type call from this one, copying member, machine, zone and tier
        ''' details, stamping dtnow as its received time and attaching the triggering object; this
        ''' message is not modified.
        ''' </summary>
        Public Overridable Function BuildAlertMessage(bo As SqlObject, al As Alert, dtnow As Date) As CurrentMessage

            Dim CmAlert = New CurrentMessage(OutMessageType.Alerts)
            IMH?.DebugWrite("creating alert for " & al.DisplayName)
            CmAlert.Memberid = _Memberid
            CmAlert.MemberName = _MemberName
            CmAlert.Machine_IDString = _Machine_IDString
            CmAlert.Machine_ID = _Machine_ID
            ' The notify event comes from the alert rather than from this call, so the new call
            ' escalates under the alert's event.
            CmAlert.NotifyEvent_Parent = al.NotifyEvent_Parent

            ' Only the stored zone field is copied; the new call's Zone_Parent getter can still
            ' fall back to the copied sequence.
            CmAlert.Zone_Parent = _Zone_Parent
            CmAlert.ZoneSequence_Parent = _ZoneSequence_Parent

            CmAlert.MemberGroup_Parent = _MemberGroup_Parent
            CmAlert.Time_Received = dtnow


            ' Setting Alert_Parent also fills the new call's _Alert_ID, and the attachment
            ' assignment below may fill UserTarget_ID when bo is a UserAvailable.
            CmAlert.Alert_Parent = al
            CmAlert.AlertAttachment = bo

            Return CmAlert
        End Function


        Public Property FirstCardFound As Boolean = False

        ''' <summary>
        ''' Change test used by AreListsDifferent to decide whether a displayed list needs
        ''' refreshing. It compares only the key, escalation key, current attendant key, the
        ''' accepted, checked-in and acknowledged states and NotifyMachineGroup_ID; text and other
        ''' timestamps are ignored.
        ''' </summary>
        Public Function IsDifferent(CM As CurrentMessage) As Boolean

            If PrimaryKey <> CM.PrimaryKey Then Return True

            ' Escalations are equal when both are Nothing or both have the same key; exactly one
            ' being Nothing counts as a difference.
            If Not _Escalation_Parent Is Nothing Then
                If CM._Escalation_Parent IsNot Nothing Then
                    If CM._Escalation_Parent.PrimaryKey <> _Escalation_Parent.PrimaryKey Then Return True
                Else
                    Return True
                End If


            Else
                If CM._Escalation_Parent IsNot Nothing Then Return True
            End If

            ' The current attendant follows the same rule: both Nothing is equal, one Nothing
            ' differs, otherwise keys are compared.
            If Not _UserAvailable_Parent Is Nothing Then
                If CM._UserAvailable_Parent IsNot Nothing Then
                    If CM._UserAvailable_Parent.PrimaryKey <> _UserAvailable_Parent.PrimaryKey Then Return True
                Else
                    Return True
                End If

            Else
                If CM._UserAvailable_Parent IsNot Nothing Then Return True
            End If
            If CM.IsAccepted <> IsAccepted Then Return True
            If CM.IsCheckedIn <> IsCheckedIn Then Return True

            If CM.NotifyMachineGroup_ID <> NotifyMachineGroup_ID Then Return True

            If CM.IsAcknowledged <> IsAcknowledged Then Return True

            Return False
        End Function

        ''' <summary>
        ''' Positional comparison: lists holding the same calls in a different order count as
        ''' different, and two Nothing lists count as equal while one Nothing does not.
        ''' </summary>
        Public Shared Function AreListsDifferent(lstsource As List(Of CurrentMessage), lsttarget As List(Of CurrentMessage)) As Boolean
            If Not lstsource Is Nothing Then
                If lsttarget Is Nothing Then Return True
                If lstsource.Count <> lsttarget.Count Then Return True

                ' Counts already match here, so indexing lsttarget by l stays in range.
                For l = 0 To lstsource.Count - 1
                    If lstsource(l).IsDifferent(lsttarget(l)) Then Return True
                Next
                Return False
            Else
                If lsttarget IsNot Nothing Then Return True
                Return False
            End If

        End Function


        ''' <summary>
        ''' Optional provider consulted by the Custom1 to Custom3 getters before their stored
        ''' values.
        ''' </summary>
        Private _CustomPart As ICustomParts
        Public Property CustomInfo As ICustomParts
            Get
                Return _CustomPart
            End Get
            Set(value As ICustomParts)
                _CustomPart = value
            End Set
        End Property


        Private _Custom1 As String = ""
        Public Property Custom1 As String
            Get
                If _CustomPart IsNot Nothing Then
                    ' The provider receives the stored value and may replace it. A non-empty
                    ' result wins, while an empty result falls back to the stored value, so a
                    ' provider cannot blank out a stored custom field.
                    Dim customValue As String = _CustomPart.GetStringValue(MessageParts.CustomNumbers.Custom1, _Custom1)
                    If customValue <> "" Then Return customValue
                End If
                Return _Custom1
            End Get
            Set(ByVal value As String)
                _Custom1 = value
            End Set

        End Property

        Private _Custom2 As String = ""
        Public Property Custom2 As String
            Get
                If _CustomPart IsNot Nothing Then
                    Dim customValue As String = _CustomPart.GetStringValue(MessageParts.CustomNumbers.Custom2, _Custom2)
                    If customValue <> "" Then Return customValue
                End If
                Return _Custom2
            End Get
            Set(ByVal value As String)
                _Custom2 = value
            End Set
        End Property


        Private _Custom3 As String = ""
        Public Property Custom3 As String
            Get
                If _CustomPart IsNot Nothing Then
                    Dim customValue As String = _CustomPart.GetStringValue(MessageParts.CustomNumbers.Custom3, _Custom3)
                    If customValue <> "" Then Return customValue
                End If
                Return _Custom3
            End Get
            Set(ByVal value As String)
                _Custom3 = value
            End Set
        End Property


        ''' <summary>
        ''' Writes the backing fields directly; later reads still pass through the CustomInfo
        ''' provider, and values outside Custom1 to Custom3 are ignored.
        ''' </summary>
        Public Sub SetCustom(custNo As MessageParts.CustomNumbers, str As String)
            Select Case custNo
                Case MessageParts.CustomNumbers.Custom1
                    _Custom1 = str
                Case MessageParts.CustomNumbers.Custom2
                    _Custom2 = str
                Case MessageParts.CustomNumbers.Custom3
                    _Custom3 = str
            End Select
        End Sub

        ''' <summary>
        ''' Same mapping as SetCustom but keyed by the alert-side enum, so alert code can fill the
        ''' fields without converting between enums.
        ''' </summary>
        Public Sub SetCustomFromalert(custNo As Misc.AlertCustomNumbers, str As String)
            Select Case custNo
                Case Misc.AlertCustomNumbers.Custom1
                    _Custom1 = str
                Case Misc.AlertCustomNumbers.Custom2
                    _Custom2 = str
                Case Misc.AlertCustomNumbers.Custom3
                    _Custom3 = str
            End Select
        End Sub


        ''' <summary>
        ''' Implemented outside this class and plugged in through CustomInfo.
        ''' </summary>
        Public Interface ICustomParts
            Function GetStringValue(customnum As MessageParts.CustomNumbers, customstr As String) As String
        End Interface

        ''' <summary>
        ''' Contract of IMH.Printer; this class calls ShouldPrint with the Assignment timing in
        ''' Escalate and the Always timing in SpawnEscalations, then PrintMessage when it returns
        ''' True.
        ''' </summary>
        Public Interface IPrinter
            Sub PrintMessage(cm As CurrentMessage)
            Function ShouldPrint(pt As NMApp.Product.Printing.PrintTiming, cm As CurrentMessage) As Boolean
            Sub InitRefresh(Optional logger As DebugSettings.IDebugWriter = Nothing)
            Property SendToHardware As Boolean
            Sub Close()
            ReadOnly Property PrintTiming As NMApp.Product.Printing.PrintTiming
        End Interface

        Private _EscalationHelpers As EscalationHelpers

        ''' <summary>
        ''' Always returns a helper, creating it when the OutMessageType constructor skipped that
        ''' step, so callers never need a null check.
        ''' </summary>
        Public ReadOnly Property EH As EscalationHelpers
            Get
                If _EscalationHelpers Is Nothing Then _EscalationHelpers = New EscalationHelpers(Me)
                Return _EscalationHelpers
            End Get

        End Property
        Public ReadOnly Property MsgMachineId As String
            Get
                Return Machine_IDString
            End Get
        End Property

        Public ReadOnly Property SequenceName As String
            Get
                If Not _ZoneSequence_Parent Is Nothing Then Return _ZoneSequence_Parent.DisplayName
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' Goes through the Zone_Parent getter, so a zone inherited from sequence, machine or
        ''' scheduled event is named too.
        ''' </summary>
        Public ReadOnly Property ZoneName As String
            Get
                If Not Zone_Parent Is Nothing Then Return Zone_Parent.DisplayName
                Return ""
            End Get
        End Property
        ''' <summary>
        ''' The fallback values differ: ZoneId gives 0 when there is no zone, but MemberGroupId
        ''' below gives -1 when there is no group, while MemberGroup_ParentPK gives 0.
        ''' </summary>
        Public ReadOnly Property ZoneId As Integer
            Get
                If Not Zone_Parent Is Nothing Then Return Zone_Parent.PrimaryKey
                Return 0
            End Get
        End Property
        Public ReadOnly Property MemberGroupName As String
            Get
                If Not _MemberGroup_Parent Is Nothing Then Return _MemberGroup_Parent.DisplayName
                Return ""
            End Get
        End Property
        Public ReadOnly Property MemberGroupId As Integer
            Get
                If Not _MemberGroup_Parent Is Nothing Then Return _MemberGroup_Parent.PrimaryKey
                Return -1
            End Get
        End Property

        ''' <summary>
        ''' Companion history record; created from this call on the first UpdateMessageData and
        ''' refreshed on every later one.
        ''' </summary>
        Private _MessageData_Parent As MessageData

        Public FREvent_ID As Long
        Public AML_Message_Id As Long = 0
        Public PlayerAlertMessage_ID As Long = 0
        Public MessageBase As MessageParts.MessageBase

        ''' <summary>
        ''' Copies the live call state onto MessageData, building that record on the first call and
        ''' overwriting its fields on each later call. Escalate and AddAndSave run it before saving
        ''' so the saved record matches.
        ''' </summary>
        Public Sub UpdateMessageData()
            If _MessageData_Parent Is Nothing Then _MessageData_Parent = MessageData.BuildFromCurrentMessage(Me)
            With _MessageData_Parent
                ' A manual removal marks ManualRemove only while unacknowledged, and nothing here
                ' resets it to False, so the flag stays once set.
                If Not CMRemove_parent Is Nothing Then
                    If Not IsAcknowledged Then .ManualRemove = True
                    .Definition = CMRemove_parent.Definition
                End If

                .TimeAcknowleged = TimeAcknowleged
                ' TimePageFirstSent is set once by EH.InitfirstTimeSent, so this copy is EMPTYDATE
                ' until the first page goes out.
                .TimePageFirstSent = EH.TimePageFirstSent
                .Time_Notified = _Time_Notified1
                .TimeFinalised = _TimeFinalised
                .TimeArrived = _TimeArrived
                .TimeDispatched = _TimeDispatched
                ' The attempted escalation keys joined by commas, for example "12,15".
                .Escalations = EH.GetEscalationString()
                .TimeAccepted = TimeAccepted
                .TimeParked = TimeParked
                .ParkReason = ParkReason
                .Machine_IDString = Machine_IDString
                .Machine_ID = Machine_ID
                .CancelSource = CancelSource

                ' NMUser_ID is only overwritten when both an attendant and its user are present;
                ' otherwise the last saved user stays on the record.
                Dim ua = _UserAvailable_Parent
                If ua IsNot Nothing Then
                    If ua.NMUser_Parent IsNot Nothing Then .NMUser_ID = ua.NMUser_Parent.PrimaryKey
                End If

            End With

        End Sub

        ''' <summary>
        ''' UpdateMessageData runs first so the record exists before the save.
        ''' </summary>
        Public Sub UpdateSaveMessageData()
            UpdateMessageData()
            MessageData.DB.SaveObject(_MessageData_Parent)
        End Sub

        Public ReadOnly Property MessageData_Parent As MessageData
            Get
                Return _MessageData_Parent
            End Get
        End Property


        ''' <summary>
        ''' Ordered list of attendants the call is reserved for; the first one added becomes
        ''' UserAvailable_Parent, and the same attendant may appear more than once.
        ''' </summary>
        Private _UserAvailable_list As New List(Of UserAvailable)
        Public ReadOnly Property UserAvailable_list As List(Of UserAvailable)
            Get
                If _UserAvailable_list Is Nothing Then _UserAvailable_list = New List(Of UserAvailable)
                Return _UserAvailable_list

            End Get
        End Property


        Public Property CustomerFirstCard_Parent As CustomerFirstCard

        Private _CMCancel_Parent As CMCancel
        Public Property CMCancel_Parent As CMCancel
            Get
                Return _CMCancel_Parent
            End Get
            Set(value As CMCancel)
                _CMCancel_Parent = value
            End Set
        End Property

        ''' <summary>
        ''' Comes from the notify machine group when there is one, otherwise empty.
        ''' </summary>
        Public ReadOnly Property CancelLocation As String
            Get
                If NotifyMachineGroup_Parent IsNot Nothing Then Return NotifyMachineGroup_Parent.CancelLocation
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' 0 when no group object is attached, independent of the NotifyMachineGroup_ID value.
        ''' </summary>
        Public ReadOnly Property NotifyMachineGroupPK As Integer
            Get
                If NotifyMachineGroup_Parent IsNot Nothing Then
                    Return NotifyMachineGroup_Parent.PrimaryKey
                End If
                Return 0
            End Get
        End Property

        Public NotifyMachineGroup_Parent As NotifyMachineGroup

        ''' <summary>
        ''' Records why the call is being removed; AttemptEscations sets Escalation when a cancel
        ''' escalation expires the call.
        ''' </summary>
        Public RemoveByType As RemoveByTypes = RemoveByTypes.Other

        ''' <summary>
        ''' The numeric values are explicit so stored or compared numbers stay fixed, and Expired
        ''' shares value 3 with Escalation.
        ''' </summary>
        Public Enum RemoveByTypes
            Other = 1
            NotifyMachineGroup = 2
            Escalation = 3
            CancelMessage = 4
            MessageAction = 5
            Internal = 6
            Cancel = 7
            ' A call whose escalations ran out is removed by its escalation.
            Expired = Escalation
        End Enum

        Private _MobieAppInfo As AppInfo
        Public Property MobileAppInfo As AppInfo
            Get
                Return _MobieAppInfo
            End Get
            Set(value As AppInfo)
                _MobieAppInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Tracks the mobile app messages sent for this call, each with the time it was added and
        ''' its own timeout.
        ''' </summary>
        Public Class AppInfo

            Public Class Appserviceids
                ''' <summary>
                ''' Stamps Now as the added time, so the timeout runs from when the entry is
                ''' created, not from when the message was sent.
                ''' </summary>
                Sub New(mam As MobileAppMessage, timoutsec As Integer)
                    Me.Mam = mam
                    Timeadded = Now
                    _timeoutsecs = timoutsec
                End Sub
                Public Mam As MobileAppMessage

                Public ReadOnly Property AppMessage_ID As Integer
                    Get
                        Return Mam.PrimaryKey
                    End Get

                End Property
                Public ReadOnly Property ServiceDevice_ID As Integer
                    Get
                        Return Mam.ServiceDevice_ID
                    End Get
                End Property

                Public Timeadded As Date = EMPTYDATE
                Private _timeoutsecs As Integer
                Public ReadOnly Property IsTimedOut As Boolean
                    Get
                        ' With a 30-second timeout, an entry added 31 seconds ago is timed out and
                        ' one added exactly 30 seconds ago is not.
                        If (Now - Timeadded).TotalSeconds > _timeoutsecs Then Return True
                        Return False
                    End Get
                End Property
            End Class

            Public lst As New List(Of Appserviceids)
            Sub New(MAM As MobileAppMessage, timoutsec As Integer, esc As Escalation, cm As CurrentMessage)
                ' A Nothing message leaves the list empty rather than adding an entry.
                If MAM IsNot Nothing Then lst.Add(New Appserviceids(MAM, timoutsec))

            End Sub

            Public ReadOnly Property FirstASId As Appserviceids
                Get
                    ' With an empty list the getter falls through and yields Nothing.
                    If lst.Count > 0 Then
                        Return lst(0)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Always appends, even if the same message is already tracked, and returns the new
            ''' entry so the caller can keep it.
            ''' </summary>
            Public Function AddMam(mam As MobileAppMessage, timoutsecs As Integer, esc As Escalation, cm As CurrentMessage) As Appserviceids
                Dim asi = New Appserviceids(mam, timoutsecs)
                lst.Add(asi)
                Return asi
            End Function

            Public Sub RemoveMam(mam As MobileAppMessage)
                ' Matches by reference, or by an equal positive primary key when both messages
                ' exist. Only the first match is removed, and passing Nothing matches an entry
                ' whose message is Nothing.
                Dim idx = lst.FindIndex(Function(a) a.Mam Is mam OrElse (mam IsNot Nothing AndAlso a.Mam IsNot Nothing AndAlso mam.PrimaryKey > 0 AndAlso a.Mam.PrimaryKey = mam.PrimaryKey))
                If idx >= 0 Then lst.RemoveAt(idx)
            End Sub

            ''' <summary>
            ''' Keys in list order, duplicates included.
            ''' </summary>
            Function GetAppids() As List(Of Integer)

                Dim lstint As New List(Of Integer)

                For Each appsvc In lst
                    lstint.Add(appsvc.AppMessage_ID)
                Next

                Return lstint
            End Function

        End Class

        ''' <summary>
        ''' True as soon as any listed attendant has a different key from ua, and False for an empty
        ''' list.
        ''' </summary>
        Public Function AlreadysenttoOtherUser(ua As UserAvailable) As Boolean
            For Each uap In UserAvailable_list
                If uap.PrimaryKey <> ua.PrimaryKey Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Above level 0 with fewer than two attendants listed, this answers True at once.
        ''' Otherwise it is True only when ua is listed at least twice: [A, A] gives True and [A, B]
        ''' at level 0 gives False.
        ''' </summary>
        Public Function AlreadysenttoUser(ua As UserAvailable, esclevel As Integer) As Boolean
            If esclevel > 0 Then If UserAvailable_list.Count < 2 Then Return True
            Dim sentCount As Integer
            For Each uap In UserAvailable_list
                If uap.PrimaryKey = ua.PrimaryKey Then sentCount += 1
            Next
            Return sentCount > 1
        End Function

        ''' <summary>
        ''' Removes one occurrence of ua. When the list empties, the call loses its current
        ''' attendant and its notified time; otherwise, if ua was current, the first remaining
        ''' attendant takes over. Returns whether anything was removed.
        ''' </summary>
        Public Function ClearUser(ua As UserAvailable) As Boolean
            Dim removed As Boolean = False
            If UserAvailable_list.Contains(ua) Then
                UserAvailable_list.Remove(ua)
                removed = True
            End If
            If UserAvailable_list.Count = 0 Then
                _UserAvailable_Parent = Nothing
                _Time_Notified1 = EMPTYDATE
            Else
                ' Equals is used rather than a key comparison, so the promotion follows whatever
                ' equality UserAvailable defines.
                If _UserAvailable_Parent.Equals(ua) Then _UserAvailable_Parent = UserAvailable_list(0)
            End If
            Return removed
        End Function

        ''' <summary>
        ''' Same as ClearUser, but an emptied list also wipes all escalation bookkeeping through
        ''' EH.Clear, which also clears Escalation_Parent, so every escalation can run again.
        ''' </summary>
        Public Function ClearUserandAllEscalation(ua As UserAvailable) As Boolean
            Dim removed As Boolean = False
            If UserAvailable_list.Contains(ua) Then
                UserAvailable_list.Remove(ua)
                removed = True
            End If
            If UserAvailable_list.Count = 0 Then
                _UserAvailable_Parent = Nothing
                _Time_Notified1 = EMPTYDATE
                EH.Clear()
                _Time_Notified1 = EMPTYDATE
            Else
                If _UserAvailable_Parent.Equals(ua) Then
                    If UserAvailable_list.Count > 0 Then _UserAvailable_Parent = UserAvailable_list(0)
                End If
            End If
            Return removed
        End Function

        ''' <summary>
        ''' Like ClearUserandAllEscalation but only forgets escalation escpk, and clears
        ''' Escalation_Parent only when it is that escalation.
        ''' </summary>
        Public Function ClearUserandEscalation(ua As UserAvailable, escpk As Integer) As Boolean
            Dim removed As Boolean = False
            If UserAvailable_list.Contains(ua) Then
                UserAvailable_list.Remove(ua)
                removed = True
            End If
            If UserAvailable_list.Count = 0 Then
                _UserAvailable_Parent = Nothing
                _Time_Notified1 = EMPTYDATE
                EH.ClearescFromPK(escpk)
                If _Escalation_Parent IsNot Nothing Then
                    If _Escalation_Parent.PrimaryKey = escpk Then _Escalation_Parent = Nothing
                End If
                _Time_Notified1 = EMPTYDATE
            Else
                If _UserAvailable_Parent.Equals(ua) Then
                    If UserAvailable_list.Count > 0 Then _UserAvailable_Parent = UserAvailable_list(0)
                End If
            End If
            Return removed
        End Function

        ''' <summary>
        ''' Unconditional reset of attendants and escalation state; the page-sent marks in _dictps
        ''' are left as they are.
        ''' </summary>
        Public Sub ResetClearUser()
            EH.Clear()
            UserAvailable_list.Clear()
            _UserAvailable_Parent = Nothing
            _Time_Notified1 = EMPTYDATE
        End Sub

        ''' <summary>
        ''' Parks the call at Now with the reason carried on the mobile app message; IsParked
        ''' becomes True from this point.
        ''' </summary>
        Public Sub setParked(mam As MobileAppMessage)
            TimeParked = Now
            ParkReason = mam.Reason
        End Sub

        Public Cancelling_Mam As MobileAppMessage


#End Region
        ''' <summary>
        ''' Many read-only properties below delegate to this event and return fixed defaults when it
        ''' is Nothing.
        ''' </summary>
        Private _NotifyEvent_Parent As NotifyEvent
        Public Property NotifyEvent_Parent As NotifyEvent
            Get
                Return _NotifyEvent_Parent
            End Get
            Set(value As NotifyEvent)
                _NotifyEvent_Parent = value
            End Set
        End Property

        Public _NotifyEvent_Reverse_Parent As NotifyEvent

        ''' <summary>
        ''' Reminder count for Time_In_Zone text: 1 produces "second reminder" through
        ''' GettNTHWord(2).
        ''' </summary>
        Public AlertNotifycount As Integer = 0

        Public ReadOnly Property CallDefOnClose As Boolean
            Get
                If _NotifyEvent_Parent IsNot Nothing Then Return _NotifyEvent_Parent.CallDefOnClose
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Without an event, deletion falls back to Never, which AllowsUserClose treats as not
        ''' allowed.
        ''' </summary>
        Public ReadOnly Property AllowDelete As UserDelete
            Get
                If _NotifyEvent_Parent IsNot Nothing Then Return _NotifyEvent_Parent.AllowDelete
                Return UserDelete.Never
            End Get
        End Property

        Public ReadOnly Property NotifyEventName As String
            Get
                If _NotifyEvent_Parent IsNot Nothing Then Return _NotifyEvent_Parent.DisplayName
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' An alert's identifier takes priority over the notify event's identifier.
        ''' </summary>
        Public ReadOnly Property NotifyIdentifier As String
            Get
                If _Alert_Parent IsNot Nothing Then Return _Alert_Parent.NotifyIdentifier
                If _NotifyEvent_Parent IsNot Nothing Then Return _NotifyEvent_Parent.Identifier
                Return ""
            End Get
        End Property

        Public ReadOnly Property NEReverseIdentifier As String
            Get
                If _NotifyEvent_Parent IsNot Nothing Then Return _NotifyEvent_Parent.ReverseIdentifier
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' Returns the notify event's own key, the same value as NotifyEventPK.
        ''' </summary>
        Public ReadOnly Property NEReversePK As Integer
            Get
                If _NotifyEvent_Parent IsNot Nothing Then Return _NotifyEvent_Parent.PrimaryKey
                Return 0
            End Get
        End Property

        ''' <summary>
        ''' Has no storage of its own: assigning writes onto the notify event object itself, and is
        ''' dropped when there is no event.
        ''' </summary>
        Public Property EscalationGroup_Parent As EscalationGroup
            Get
                If _NotifyEvent_Parent IsNot Nothing Then Return _NotifyEvent_Parent.EscalationGroup_Parent
                Return Nothing
            End Get
            Set(value As EscalationGroup)
                If _NotifyEvent_Parent IsNot Nothing Then _NotifyEvent_Parent.EscalationGroup_Parent = value
            End Set
        End Property

        Public ReadOnly Property NotifyEventPK As Integer
            Get
                If _NotifyEvent_Parent IsNot Nothing Then Return _NotifyEvent_Parent.PrimaryKey
                Return 0
            End Get
        End Property

        Public ReadOnly Property NotifyGroupPk As Integer
            Get
                If _NotifyEvent_Parent IsNot Nothing Then Return _NotifyEvent_Parent.NotifyGroupId
                Return 0
            End Get
        End Property

        Public ReadOnly Property FirstEscalation As Escalation
            Get
                If _NotifyEvent_Parent IsNot Nothing Then Return _NotifyEvent_Parent.FirstEscalation
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property Dispath_Complete As MessageParts.ServiceONOFF
            Get
                If _NotifyEvent_Parent IsNot Nothing Then Return _NotifyEvent_Parent.Dispath_Complete
                Return MessageParts.ServiceONOFF.NotApplicable
            End Get
        End Property

        Public ReadOnly Property CheckFirstCall As Boolean
            Get
                If _NotifyEvent_Parent IsNot Nothing Then Return _NotifyEvent_Parent.CheckFirstCall
                Return False
            End Get
        End Property

        Public ReadOnly Property HasNotifyEvent As Boolean
            Get
                Return _NotifyEvent_Parent IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property NotifyEventEmpty As Boolean
            Get
                Return _NotifyEvent_Parent Is Nothing
            End Get
        End Property

        Public ReadOnly Property NotIdentifier As String
            Get
                If _NotifyEvent_Parent IsNot Nothing Then Return _NotifyEvent_Parent.Identifier
                Return ""
            End Get
        End Property

        Public ReadOnly Property WasReserveType As Boolean
            Get
                If _NotifyEvent_Parent IsNot Nothing Then Return _NotifyEvent_Parent.WasReserveType
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Queue text is the normal pager text with a "Q " prefix.
        ''' </summary>
        Public Function GetQueuedMessage(builder As IMessageBuilder) As String
            Dim msg As String = ""
            msg = "Q "
            msg &= GetPagerMessage(builder)
            Return msg
        End Function

        ''' <summary>
        ''' Text source is picked in order: a count-zone attachment first, then an alert, then the
        ''' ordinary pager text, each with the escalation prefix in front.
        ''' </summary>
        Public Function GetMessage(esc As Escalation, builder As IMessageBuilder) As String
            Dim cmenz = TryCast(_AlertAttachment, CMENotandZone)
            If cmenz IsNot Nothing Then Return GetEscPrefix(esc) & GetCmeNotificationMessage(cmenz)
            If _Alert_Parent IsNot Nothing Then
                Return GetEscPrefix(esc) & GetAlertMessage(builder, esc)
            End If
            Return GetEscPrefix(esc) & GetPagerMessage(builder)
        End Function

        Private Function GetCmeNotificationMessage(cmenz As CMENotandZone) As String
            Dim msg As String = ""
            ' Uses the critical text once the count reaches the high-high level; below it, the
            ' script text is used.
            If cmenz.CmeZone.CurrentCount >= cmenz.CmeZone.HighHighAlarm Then
                msg = cmenz.CMENotification.MsgCritical
            Else
                msg = CStr(cmenz.CMENotification.MsgScript)
            End If

            Dim replacement As String = ""
            ' Each enum name becomes a bracketed placeholder with underscores turned into spaces,
            ' so Current_Count replaces "[Current Count]". With a count of 8 and a high-high level
            ' of 10, [Count Remaining] becomes 2, and the absolute value makes a count of 12 give
            ' 2 as well.
            For Each ns As NMApp.Sensors.CountMe.NotScript In [Enum].GetValues(GetType(NMApp.Sensors.CountMe.NotScript))
                Select Case ns
                    Case NMApp.Sensors.CountMe.NotScript.Current_Count
                        replacement = CStr(cmenz.CmeZone.CurrentCount)
                    Case NMApp.Sensors.CountMe.NotScript.Count_Remaining
                        replacement = CStr(Math.Abs(cmenz.CmeZone.HighHighAlarm - cmenz.CmeZone.CurrentCount))
                    Case NMApp.Sensors.CountMe.NotScript.High_High_Alarm
                        replacement = CStr(cmenz.CmeZone.HighHighAlarm)
                    Case NMApp.Sensors.CountMe.NotScript.High_Alarm
                        replacement = CStr(cmenz.CmeZone.HighAlarm)
                    Case NMApp.Sensors.CountMe.NotScript.Zone_Name
                        replacement = cmenz.CmeZone.ZoneName
                End Select
                msg = msg.Replace("[" & ns.ToString.Replace("_", " ") & "]", replacement)
            Next
            Return msg
        End Function

        ''' <summary>
        ''' Single_Alert gives "R ", Cancel_Alert gives "Cancel ", level 0 gives no prefix and any
        ''' other level gives "E" plus the level, so level 2 gives "E2 ".
        ''' </summary>
        Private Function GetEscPrefix(esc As Escalation) As String
            Select Case esc.EscalationType
                Case EscalationType.Single_Alert
                    Return "R "
                Case EscalationType.Cancel_Alert
                    Return "Cancel "
            End Select
            If esc IsNot Nothing Then
                If esc.EscalationLevel = 0 Then Return ""
                Return "E" & CStr(esc.EscalationLevel) & " "
            End If
            Return ""
        End Function

        ''' <summary>
        ''' The builder's template is used when it produces text; an empty result falls back to
        ''' PagerMessage, and a scheduled event's custom message is always appended.
        ''' </summary>
        Public Function GetPagerMessage(builder As IMessageBuilder) As String
            Dim msg As String = ""
            Dim dict = builder.GetDictionary(Me)
            If dict IsNot Nothing Then msg = builder.Buildmessage(Me, dict)
            If Not msg.Length > 0 Then msg = PagerMessage
            If _ScheduledEvent_Parent IsNot Nothing Then msg = msg & " " & _ScheduledEvent_Parent.CustomMessage
            Return msg
        End Function

        ''' <summary>
        ''' Same text as GetPagerMessage with "Reallocating " in front.
        ''' </summary>
        Public Function GetReallocateMessage(builder As IMessageBuilder) As String
            Dim msg As String = "Reallocating "
            msg &= GetPagerMessage(builder)
            Return msg
        End Function

        ''' <summary>
        ''' Needs a non-Nothing alert; GetMessage calls this only when one is present. Each alert
        ''' type builds its own wording, and most try the builder's template first and then add
        ''' details from AlertAttachment.
        ''' </summary>
        Public Function GetAlertMessage(builder As IMessageBuilder, esc As Escalation) As String
            Dim msg As String = ""
            Select Case _Alert_Parent.AlertType
                Case AlertTypes.Time_In_Zone
                    Dim ua = TryCast(_AlertAttachment, UserAvailable)
                    If ua IsNot Nothing Then msg = msg & ua.AttandantName & " "
                    ' With AlertNotifycount 1 this adds "second reminder", counting the original
                    ' notice as the first.
                    If AlertNotifycount > 0 Then msg = msg & " " & GettNTHWord(AlertNotifycount + 1) & " reminder"
                    msg = msg & " " & _Alert_Parent.AlertType.ToString.Replace("_", " ")
                    msg = msg & " " & ZoneName
                    msg = msg & " " & CStr(_Alert_Parent.MaxValue) & " minutes"

                Case AlertTypes.Customer_BirthDayNotification
                    Dim cust = TryCast(_AlertAttachment, Customer)
                    If cust IsNot Nothing Then
                        Dim added As Boolean = False
                        ' The birthday is attached to the member-name part of the template when
                        ' that part exists; otherwise the text is prefixed with "BDay" and the
                        ' short birthday.
                        Dim dictBday = builder.GetDictionary(Me)
                        If dictBday IsNot Nothing Then
                            If dictBday.ContainsKey(MessageParts.MessageItemParts.Member_Name) Then
                                dictBday(MessageParts.MessageItemParts.Member_Name).CMValue &= " " & cust.GetBdayshort()
                                added = True
                            End If
                            msg = builder.Buildmessage(Me, dictBday)
                        End If
                        If Not added Then msg = "BDay " & cust.GetBdayshort() & " " & msg
                    End If

                ' Ignores the builder and reads the alert's display name and total value, for
                ' example "Door 5 notifications".
                Case AlertTypes.Notification_Count
                    Dim alCount = Alert_Parent
                    If alCount IsNot Nothing Then
                        msg = alCount.DisplayName
                        msg = msg & " " & CStr(alCount.TotalValue) & " notifications"
                    End If

                Case AlertTypes.Customer_FirstCard
                    Dim alCard = Alert_Parent
                    Dim dictCard = builder.GetDictionary(Me)
                    If dictCard IsNot Nothing Then
                        msg = builder.Buildmessage(Me, dictCard)
                    Else
                        If alCard IsNot Nothing Then
                            msg = alCard.DisplayName
                            msg = msg & " " & Memberid
                        End If
                    End If
                    Dim fc = TryCast(_AlertAttachment, CustomerFirstCard)
                    If fc IsNot Nothing Then
                        ' The customer name is added only when the template could not have
                        ' included it, to avoid printing it twice.
                        If dictCard Is Nothing OrElse Not dictCard.ContainsKey(MessageParts.MessageItemParts.Customer_Name) Then msg = msg & " " & fc.CustomerName
                        If fc.CustomerInfo <> "" Then msg = msg & " " & fc.CustomerInfo
                    End If

                Case AlertTypes.Member_Alert
                    Dim alMember = Alert_Parent
                    Dim dictMember = builder.GetDictionary(Me)
                    If dictMember IsNot Nothing Then
                        msg = builder.Buildmessage(Me, dictMember)
                    Else
                        If alMember IsNot Nothing Then msg = alMember.DisplayName
                        msg = msg & " " & Memberid
                        msg = msg & " " & MemberName
                        msg = msg & " " & MemberGroupName
                    End If

                Case AlertTypes.Sensor_High_Alarm, AlertTypes.Sensor_Low_Alarm, AlertTypes.Sensor_Fault
                    Dim dictSensor = builder.GetDictionary(Me)
                    If dictSensor IsNot Nothing Then msg = builder.Buildmessage(Me, dictSensor)
                    ' Sensor attachments come in two shapes, each indexed by the alert type to get
                    ' the state text; the sensor name is added after the template text, or used on
                    ' its own when there is none.
                    Dim ai = TryCast(AlertAttachment, AnaSensor.AlertInfo)
                    If ai IsNot Nothing Then
                        If msg <> "" Then
                            msg = msg & " " & ai.ANS.DisplayName & " " & ai(_Alert_Parent.AlertType)
                        Else
                            msg = ai.ANS.DisplayName & ai.ANS.ZoneName & " " & ai(_Alert_Parent.AlertType)
                        End If
                    Else
                        Dim ao = TryCast(AlertAttachment, AnaSensor.AlamSateOBJBase)
                        If ao IsNot Nothing Then
                            If msg <> "" Then
                                msg = msg & " " & ao.ANS.DisplayName & " " & ao(_Alert_Parent.AlertType)
                            Else
                                msg = ao.ANS.DisplayName & ao.ANS.ZoneName & " " & ao(_Alert_Parent.AlertType)
                            End If
                        End If
                    End If

                Case AlertTypes.Custom_Alert, AlertTypes.External_Alert
                    Dim dictCustom = builder.GetDictionary(Me)
                    If dictCustom IsNot Nothing Then
                        msg = builder.Buildmessage(Me, dictCustom)
                    Else
                        msg = Alert_Parent.DisplayName & " "
                    End If
                    ' Anything attached is appended through its ToString, directly after the
                    ' template or display-name text.
                    If AlertAttachment IsNot Nothing Then msg &= AlertAttachment.ToString

                Case AlertTypes.Flow_Count
                    Dim dictFlow = builder.GetDictionary(Me)
                    If dictFlow IsNot Nothing Then
                        msg = builder.Buildmessage(Me, dictFlow)
                    Else
                        msg = Alert_Parent.DisplayName & " "
                    End If
                    ' Flow results are appended only when the attachment exposes a flow result
                    ' string.
                    Dim fr = TryCast(_AlertAttachment, NMApp.Sensors.CountMe.IFlowResultString)
                    If fr IsNot Nothing Then msg = msg & " " & fr.FlowResultString

                Case AlertTypes.Sensor_No_Data
                    Dim dictNoData = builder.GetDictionary(Me)
                    If dictNoData IsNot Nothing Then
                        msg = builder.Buildmessage(Me, dictNoData)
                    Else
                        msg = Alert_Parent.DisplayName & " "
                    End If
                    ' No-data and low-battery alerts both end with the sensor unit's last data
                    ' time.
                    Dim sbuNoData = TryCast(AlertAttachment, SensorBaseUnit)
                    If sbuNoData IsNot Nothing Then msg = msg & " Last Data " & sbuNoData.LastDataReceivedShortString

                Case AlertTypes.Sensor_Low_Battery
                    Dim dictBattery = builder.GetDictionary(Me)
                    If dictBattery IsNot Nothing Then
                        msg = builder.Buildmessage(Me, dictBattery)
                    Else
                        msg = Alert_Parent.DisplayName & " "
                    End If
                    Dim sbuBattery = TryCast(AlertAttachment, SensorBaseUnit)
                    If sbuBattery IsNot Nothing Then msg = msg & " Last Data " & sbuBattery.LastDataReceivedShortString
            End Select
            Return msg
        End Function

        ''' <summary>
        ''' Same wording as the Time_In_Zone case of GetAlertMessage without the attendant name;
        ''' needs a non-Nothing alert.
        ''' </summary>
        Public Function GetTimeinZoneMessageforUser(notifyCount As Integer) As String
            Dim msg As String = _Alert_Parent.AlertType.ToString.Replace("_", " ")
            If notifyCount > 0 Then msg = msg & " " & GettNTHWord(notifyCount + 1) & " reminder"
            msg = msg & " " & ZoneName
            msg = msg & " " & CStr(_Alert_Parent.MaxValue) & " minutes"
            Return msg
        End Function

        ''' <summary>
        ''' Fallback text made from machine, zone and sequence, event, member group and member name,
        ''' used when the builder gives nothing.
        ''' </summary>
        Public ReadOnly Property PagerMessage As String
            Get
                Dim msg As String = ""
                msg &= MachineandZoneandSequence
                msg = msg & " " & NotifyEventName & " " & MemberGroupName
                msg = msg & " " & MemberName
                Return msg
            End Get
        End Property


        ''' <summary>
        ''' Keyed by attendant primary key; an entry means a page went out, and only True is ever
        ''' stored.
        ''' </summary>
        Private _dictps As Dictionary(Of Integer, Boolean)

        ''' <summary>
        ''' True adds or overwrites the attendant's mark; False removes it, so absence means not
        ''' sent.
        ''' </summary>
        Public Sub PageSent(ua As UserAvailable, bissent As Boolean)
            If _dictps Is Nothing Then _dictps = New Dictionary(Of Integer, Boolean)

            If bissent Then
                If Not _dictps.ContainsKey(ua.PrimaryKey) Then
                    _dictps.Add(ua.PrimaryKey, bissent)
                Else
                    _dictps(ua.PrimaryKey) = bissent
                End If
            Else
                If _dictps.ContainsKey(ua.PrimaryKey) Then _dictps.Remove(ua.PrimaryKey)
            End If
        End Sub

        Private Sub ClearPageSent()
            If _dictps IsNot Nothing Then _dictps.Clear()
        End Sub

        ''' <summary>
        ''' True for an empty attendant list; EscalationStatusDebug checks the count before relying
        ''' on this.
        ''' </summary>
        Private Function AllPagesSent() As Boolean
            For Each uav In UserAvailable_list

                If Not isPagesent(uav) Then
                    Return False
                End If
            Next

            Return True
        End Function

        Private Function isPagesent(ua As UserAvailable) As Boolean
            If _dictps IsNot Nothing Then
                Return _dictps.ContainsKey(ua.PrimaryKey)
            End If
            Return False
        End Function

        Private _Product_ID As Integer = 0
        Public Property Product_ID As Integer
            Get
                Return _Product_ID
            End Get
            Set(value As Integer)
                _Product_ID = value
            End Set
        End Property

        Private _Product_Parent As Product
        ''' <summary>
        ''' Assigning a product also copies its name and key; assigning Nothing keeps the previous
        ''' name and key.
        ''' </summary>
        Public Property Product_Parent As Product
            Get
                Return _Product_Parent
            End Get
            Set(value As Product)
                _Product_Parent = value
                If value IsNot Nothing Then
                    _ProductName = value.ProductName
                    _Product_ID = value.PrimaryKey
                End If
            End Set
        End Property

        Protected _ProductName As String = ""
        ''' <summary>
        ''' The live product's name wins over the stored copy whenever a product is attached.
        ''' </summary>
        Public Overridable Property ProductName As String
            Get
                If _Product_Parent Is Nothing Then Return _ProductName

                Return _Product_Parent.ProductName
            End Get
            Set(value As String)
                _ProductName = value
            End Set
        End Property

        Public ReadOnly Property CategoryName As String
            Get
                If _Product_Parent IsNot Nothing Then Return _Product_Parent.CategoryName 'messs with update CM
                Return ""
            End Get
        End Property

        Public ReadOnly Property PrinterConnectId As Integer
            Get
                If _Product_Parent IsNot Nothing Then Return _Product_Parent.PrinterConnectId 'messs with update CM
                Return 0
            End Get
        End Property

        ''' <summary>
        ''' Without a product the getter falls through and yields the enum's default value.
        ''' </summary>
        Public ReadOnly Property PrintTiming As NMApp.Product.Printing.PrintTiming
            Get
                If _Product_Parent IsNot Nothing Then Return _Product_Parent.PrintTiming 'messs with update CM
            End Get
        End Property


        Public ReadOnly Property ProductIdentifier As String
            Get
                If _Product_Parent IsNot Nothing Then Return _Product_Parent.ProductIdentifier
                Return ""
            End Get
        End Property

        Public ReadOnly Property NMCurrentUserPK As Integer
            Get
                ' 0 when there is no current attendant.
                If UserAvailable_Parent IsNot Nothing Then Return UserAvailable_Parent.NMUserPK
                Return 0
            End Get
        End Property


        <Display(Name:="Is Parked")>
        Public ReadOnly Property IsParked As Boolean
            Get
                Return TimeParked > EMPTYDATE
            End Get

        End Property
        <Display(Name:="Checked-In")>
        Public ReadOnly Property IsCheckedIn As Boolean
            Get
                Return TimeArrived > EMPTYDATE
            End Get

        End Property
        <Display(Name:="Accepted")>
        Public ReadOnly Property IsAccepted As Boolean
            Get
                Return TimeAccepted > EMPTYDATE
            End Get

        End Property

        ''' <summary>
        ''' White when there is no notify event.
        ''' </summary>
        Public ReadOnly Property NotifyColour As Drawing.Color
            Get
                If _NotifyEvent_Parent IsNot Nothing Then Return _NotifyEvent_Parent.Colour

                Return Color.White
            End Get
        End Property

        ''' <summary>
        ''' The machine part appears only for a numeric machine id. Machine "12" in zone "Z1" with
        ''' no sequence gives " Machine  12 in Z1", including the leading space and the double space
        ''' from the literal.
        ''' </summary>
        Public ReadOnly Property MachineandZoneandSequence As String
            Get
                Dim rs = ""
                If IsNumeric(Machine_IDString) Then rs &= " Machine  " & Machine_IDString & ""
                rs &= " in " & ZoneName
                If _ZoneSequence_Parent IsNot Nothing Then rs &= " at " & SequenceName

                Return rs
            End Get

        End Property
        Public ReadOnly Property EventandMachine As String
            Get
                ' Same numeric-id rule: a non-numeric id leaves only the event name.
                If IsNumeric(Machine_IDString) Then Return NotifyEventName & " Machine " & Machine_IDString
                Return NotifyEventName
            End Get
        End Property

        ''' <summary>
        ''' Scheduled calls have no machine to check, so an existing attendant at the machine is
        ''' only looked for on other calls.
        ''' </summary>
        Public ReadOnly Property ShouldCheckExistingUserAtMachine As Boolean
            Get
                Return _ScheduledEvent_Parent Is Nothing
            End Get
        End Property

        Public ReadOnly Property MachineIdentifier As String
            Get
                If _NMMachine_Parent IsNot Nothing Then Return _NMMachine_Parent.MachineIdentifier
                If _ScheduledEvent_Parent IsNot Nothing Then
                    Return ""
                End If
                Return ""
            End Get

        End Property

        ''' <summary>
        ''' Needs both a machine object and a Machine_ID other than the -1 sentinel.
        ''' </summary>
        Public ReadOnly Property IsMachineSET As Boolean
            Get
                If _NMMachine_Parent IsNot Nothing Then Return Machine_ID <> -1
                Return False
            End Get

        End Property

        Public ReadOnly Property DeviceName As String
            Get
                If _UserAvailable_Parent IsNot Nothing Then Return _UserAvailable_Parent.DeviceName
                Return ""
            End Get
        End Property
        ''' <summary>
        ''' Level 0 with an attendant uses the event colour. Level 0 without one uses the event
        ''' colour only when the escalation does not reserve, and white otherwise. Higher levels
        ''' take the escalation's colour. With no escalation the level reads -1, so the Else branch
        ''' runs and returns white.
        ''' </summary>
        Public ReadOnly Property Colour As Drawing.Color
            Get
                If EscalationLevel = 0 Then
                    If _UserAvailable_Parent IsNot Nothing Then
                        If Not _NotifyEvent_Parent Is Nothing Then Return _NotifyEvent_Parent.Colour
                        Return Color.White

                    Else
                        If _Escalation_Parent IsNot Nothing Then
                            If _Escalation_Parent.ShouldReserve = 0 Then
                                If Not _NotifyEvent_Parent Is Nothing Then Return _NotifyEvent_Parent.Colour
                            End If
                        End If
                        Return Color.White
                    End If
                Else
                    If _Escalation_Parent IsNot Nothing Then Return _Escalation_Parent.Colour
                    Return Color.White
                End If

            End Get
        End Property

        ''' <summary>
        ''' Empty for first-call-check events or before the first notification. Otherwise it
        ''' measures from notification to acknowledgement, or to Now while unacknowledged: notified
        ''' at 10:00 and acknowledged at 10:03 gives a three-minute span.
        ''' </summary>
        Public ReadOnly Property DispatchTime As String
            Get
                If _NotifyEvent_Parent IsNot Nothing Then
                    If _NotifyEvent_Parent.CheckFirstCall Then Return ""
                End If
                If _Time_Notified1 = EMPTYDATE Then Return ""
                Dim td As Date = Now
                If TimeAcknowleged > EMPTYDATE Then td = TimeAcknowleged
                Return NMApp.Formatting.Message.GetshortTimeSpanString(td - Time_Notified1)

            End Get
        End Property


        ''' <summary>
        ''' Same rules as DispatchTime but measured from when the call was received.
        ''' </summary>
        Public ReadOnly Property CustomerTime As String
            Get
                If _NotifyEvent_Parent IsNot Nothing Then
                    If _NotifyEvent_Parent.CheckFirstCall Then Return ""
                End If
                If _Time_Received = EMPTYDATE Then Return ""
                Dim td As Date = Now
                If TimeAcknowleged > EMPTYDATE Then td = TimeAcknowleged
                Return NMApp.Formatting.Message.GetshortTimeSpanString(td - _Time_Received)

            End Get
        End Property

        ''' <summary>
        ''' -1 means no escalation yet, which keeps it apart from the real level 0.
        ''' </summary>
        Public ReadOnly Property EscalationLevel As Short
            Get
                If _Escalation_Parent Is Nothing Then Return -1

                Return _Escalation_Parent.EscalationLevel
            End Get
        End Property

        Public ReadOnly Property EscalationType As EscalationType
            Get
                If _Escalation_Parent Is Nothing Then Return EscalationType.Standard

                Return _Escalation_Parent.EscalationType
            End Get
        End Property

        Public ReadOnly Property AttendantName As String
            Get
                If _UserAvailable_Parent IsNot Nothing Then Return _UserAvailable_Parent.AttandantName
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' The first-notified time when set, otherwise the received time.
        ''' </summary>
        Public ReadOnly Property MaxTimeNotifyOrAdded As Date
            Get
                If _Time_Notified1 = EMPTYDATE Then Return Time_Received
                Return _Time_Notified1
            End Get
        End Property

        Public ReadOnly Property DebugName As String
            Get
                Return "Machine " & EventandMachine & " " & AttendantName & " " & MemberName & " " & DeviceName

            End Get
        End Property

        ''' <summary>
        ''' Single_Alert shows nothing; other types show their enum name with spaces, for example a
        ''' name with an underscore gains a space in its place.
        ''' </summary>
        Public ReadOnly Property EscalationTypeString As String
            Get
                If EscalationType = EscalationType.Single_Alert Then Return ""
                Return EscalationType.ToString.Replace("_", " ")
            End Get
        End Property
        Public ReadOnly Property Escalation As String
            Get
                If _Escalation_Parent Is Nothing Then Return "No escalation "
                Return _Escalation_Parent.EscalationLevel.ToString
            End Get
        End Property

        ''' <summary>
        ''' Formatted span from received to finalised; the value is only meaningful once
        ''' TimeFinalised has been set.
        ''' </summary>
        Public ReadOnly Property TotalTimeduration As String
            Get

                Dim tspndiff = _TimeFinalised - _Time_Received

                Return "Duration  " & NMApp.Formatting.Message.GetmsTimeSpanString(tspndiff)
            End Get
        End Property


        Public ReadOnly Property ZoneSequencePK As Integer
            Get
                If _ZoneSequence_Parent IsNot Nothing Then Return _ZoneSequence_Parent.PrimaryKey
                Return 0
            End Get
        End Property

        Public ReadOnly Property MemberGroup_ParentPK As Integer
            Get
                If _MemberGroup_Parent IsNot Nothing Then Return _MemberGroup_Parent.PrimaryKey
                Return 0
            End Get
        End Property

        ''' <summary>
        ''' False when there is no member group.
        ''' </summary>
        Public ReadOnly Property IsMemberGroupFirstCardCheck As Boolean
            Get
                If _MemberGroup_Parent IsNot Nothing Then Return _MemberGroup_Parent.FirstCardCheck
                Return False
            End Get
        End Property


        Public ReadOnly Property HasUaparent As Boolean
            Get
                Return _UserAvailable_Parent IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property UaParentIsEmpty As Boolean
            Get
                Return _UserAvailable_Parent Is Nothing
            End Get
        End Property

        ''' <summary>
        ''' Uses UserAvailable.Equals, and is False when there is no current attendant.
        ''' </summary>
        Public ReadOnly Property IsSameUser(ua As UserAvailable) As Boolean
            Get
                If _UserAvailable_Parent IsNot Nothing Then Return _UserAvailable_Parent.Equals(ua)
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Needs a machine id text and both a notify event and a zone-parent object; the
        ''' non-short-circuit And is harmless because both sides are plain null checks.
        ''' </summary>
        Public ReadOnly Property IsOkForSaving As Boolean
            Get
                If Machine_IDString = "" Then Return False
                Return _NotifyEvent_Parent IsNot Nothing And ZPObject IsNot Nothing

            End Get
        End Property

        ''' <summary>
        ''' Manual cancel is allowed with no cancel record, or with one that does not demand the
        ''' acknowledged state; a cancel record that demands it allows manual cancel only after
        ''' acknowledgement.
        ''' </summary>
        Public ReadOnly Property ShoudAllowManualCancel As Boolean
            Get
                If CMCancel_Parent IsNot Nothing Then
                    If CMCancel_Parent.SetAcknowlegedState Then
                        If IsAcknowledged Then Return True
                    Else
                        Return True
                    End If
                Else
                    Return True
                End If

                Return False

            End Get

        End Property

        ''' <summary>
        ''' Without an event the user may always close. Otherwise Always allows it, NoAttendantNo
        ''' allows it only with no attendant, NoAttendantYes only with one, and anything else such
        ''' as Never refuses.
        ''' </summary>
        Public ReadOnly Property AllowsUserClose As Boolean
            Get
                If NotifyEvent_Parent Is Nothing Then Return True
                Select Case AllowDelete
                    Case UserDelete.Always
                        Return True
                    Case UserDelete.NoAttendantNo
                        Return UserAvailable_Parent Is Nothing
                    Case UserDelete.NoAttendantYes
                        Return UserAvailable_Parent IsNot Nothing
                End Select
                Return False
            End Get
        End Property


        ''' <summary>
        ''' Completed-call counts are updated unless the call was removed manually, with first-card
        ''' calls counted in either case.
        ''' </summary>
        Public ReadOnly Property ShoulUpdateCallsCompleted As Boolean
            Get
                If CMRemove_parent Is Nothing Then Return True
                If CustomerFirstCard_Parent IsNot Nothing Then Return True
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Each call overwrites the cancel source; SetToBedeletedIfNotSet is the variant that keeps
        ''' the first one.
        ''' </summary>
        Public Sub SetToBedeleted(cs As Misc.CancelSources)
            CancelSource = cs
            _ToBeDeleted = True

        End Sub

        ''' <summary>
        ''' Keeps the cancel source of a call already flagged.
        ''' </summary>
        Public Sub SetToBedeletedIfNotSet(cs As Misc.CancelSources)
            If Not _ToBeDeleted Then SetToBedeleted(cs)
        End Sub

        ''' <summary>
        ''' Writes one entry about this call to the application log.
        ''' </summary>
        Public Sub LogCall(level As NMApp.AppLogging.AppLogLevel, source As String, msg As String, tags As String(), Optional detail As String = Nothing)
            ' Forwards to the shared application logger; it does not add CallId, so callers put it
            ' in msg.
            NMApp.AppLogging.AppLogger.Inst.Log(level, source, msg, tags, detail)
        End Sub

        Private _ToBeDeleted As Boolean = False

        Public ReadOnly Property ToBeDeleted As Boolean
            Get
                Return _ToBeDeleted
            End Get
        End Property

        ''' <summary>
        ''' When set, UpdateMessageData copies its definition and may mark the record as manually
        ''' removed.
        ''' </summary>
        Public CMRemove_parent As CMRemove

        Public ReverseCm As CurrentMessage

        Public CancellationDataSaved As Boolean

        ''' <summary>
        ''' An alert's own rule takes precedence; otherwise the call matches when nid equals the
        ''' notify event's reverse identifier.
        ''' </summary>
        Public Function ShouldRemoveFromId(nid As String) As Boolean
            If _Alert_Parent IsNot Nothing Then Return _Alert_Parent.ShouldRemoveFromId(nid)
            If NEReverseIdentifier = nid Then Return True
            Return False
        End Function

        Public ReadOnly Property IsAcknowledged As Boolean
            Get
                Return (TimeAcknowleged > EMPTYDATE)
            End Get
        End Property

        ''' <summary>
        ''' Lower numbers sort first, and a call without a member group gets 99 so it sorts after
        ''' grouped calls.
        ''' </summary>
        Public ReadOnly Property PriorityLevel As Integer
            Get
                If _MemberGroup_Parent Is Nothing Then Return 99
                Return _MemberGroup_Parent.PriorityLevel
            End Get
        End Property

        Private Const I_AM_AFTER As Integer = 1
        Private Const I_AM_BEFORE As Integer = -1
        Private Const I_AM_THE_SAME As Integer = 0

        ''' <summary>
        ''' Priority decides first, then the earlier received time: priority 1 sorts before priority
        ''' 2, and at equal priority a call received at 10:00 sorts before one received at 10:05.
        ''' </summary>
        Public Function CompareTo(other As CurrentMessage) As Integer Implements IComparable(Of CurrentMessage).CompareTo
            If PriorityLevel > other.PriorityLevel Then Return I_AM_AFTER
            If PriorityLevel < other.PriorityLevel Then Return I_AM_BEFORE
            Return GetTimeRecsort(other)
        End Function


        Private Function GetTimeRecsort(other As CurrentMessage) As Integer
            If Time_Received > other.Time_Received Then Return I_AM_AFTER
            If Time_Received = other.Time_Received Then Return I_AM_THE_SAME
            Return I_AM_BEFORE
        End Function


#End Region

#Region "logging / dumps"

        ''' <summary>
        ''' Shared counter for provisional tags; Interlocked.Increment gives each unsaved call a
        ''' distinct number even across threads.
        ''' </summary>
        Private Shared _callTagSeq As Integer = 0
        Private _callTag As String

        ''' <summary>
        ''' Stable identifier for log entries relating to this call. Populated
        ''' with the DB primary key once the message has been saved; provisional
        ''' before that.
        ''' </summary>
        Public ReadOnly Property CallId As String
            Get
                If PrimaryKey > 0 Then Return "Call#" & PrimaryKey.ToString
                ' The provisional tag is created once and kept, so repeated reads before saving
                ' agree, for example "Call#T7"; once the row has a key the id becomes the key
                ' form, such as "Call#42".
                If String.IsNullOrEmpty(_callTag) Then _callTag = "T" & Threading.Interlocked.Increment(_callTagSeq).ToString
                Return "Call#" & _callTag
            End Get
        End Property

        ''' <summary>
        ''' Negative spans clamp to 0 seconds. 45 seconds gives "45s" and 125 seconds gives "2m 5s";
        ''' rounding happens before the threshold, so 59.6 seconds rounds to 60 and prints "0m 59s".
        ''' </summary>
        Public Shared Function FormatCallDuration(ts As TimeSpan) As String
            Dim secs As Integer = CInt(Math.Max(0, Math.Round(ts.TotalSeconds)))
            If secs < 60 Then Return String.Format("{0}s", secs)
            Return String.Format("{0}m {1}s", CInt(Math.Floor(ts.TotalMinutes)), ts.Seconds)
        End Function

        ''' <summary>
        ''' Optional parts are skipped when missing, and any exception just ends the text early, so
        ''' logging can never fail here; TrimEnd removes the final line break.
        ''' </summary>
        Public Function BuildNewCallDetail() As String
            Dim sb As New System.Text.StringBuilder
            Try
                If NotifyEvent_Parent IsNot Nothing Then sb.AppendLine("Event: " & NotifyEvent_Parent.DisplayName)
                sb.AppendLine("Machine: " & Machine_IDString)
                If ZoneSequence_Parent IsNot Nothing Then sb.AppendLine("Sequence: " & ZoneSequence_Parent.DisplayName)
                If MemberGroup_Parent IsNot Nothing Then sb.AppendLine("Tier: " & MemberGroup_Parent.DisplayName)
            Catch
            End Try
            Return sb.ToString.TrimEnd()
        End Function

        ''' <summary>
        ''' Describes what an attendant had to match at this escalation; with a Nothing escalation
        ''' only the event, group and sequence lines appear.
        ''' </summary>
        Private Function BuildCallRequirements(esc As Escalation) As String
            Dim sb As New System.Text.StringBuilder
            Try
                If NotifyEvent_Parent IsNot Nothing Then
                    sb.AppendLine("Notify event: " & NotifyEvent_Parent.DisplayName)
                    If NotifyEvent_Parent.NotifyGroup_Parent IsNot Nothing Then sb.AppendLine("Notify group: " & NotifyEvent_Parent.NotifyGroup_Parent.DisplayName)
                End If
                If ZoneSequence_Parent IsNot Nothing Then sb.AppendLine("Zone sequence: " & ZoneSequence_Parent.DisplayName)
                If esc IsNot Nothing Then
                    sb.AppendLine("Escalation level: " & CStr(esc.EscalationLevel))
                    sb.AppendLine("Escalation type: " & esc.EscalationTypeString)
                    sb.AppendLine("Target type: " & esc.UserTargetType.ToString)
                    If esc.UserGroup_Parent IsNot Nothing Then sb.AppendLine("Target user group: " & esc.UserGroup_Parent.DisplayName)
                End If
            Catch
            End Try
            Return sb.ToString.TrimEnd()
        End Function

        ''' <summary>
        ''' Swallows failures so a partly loaded attendant still yields the lines built before the
        ''' error.
        ''' </summary>
        Private Shared Function DescribeAttendant(ua As UserAvailable) As String
            Dim sb As New System.Text.StringBuilder
            Try
                sb.AppendLine("Attendant: " & ua.NMUserName)
                sb.AppendLine("  User groups: " & NzOrNone(ua.UserGroups))
                sb.AppendLine("  Notification groups: " & NzOrNone(NotifyGroupNames(ua)))
                sb.AppendLine("  Notification events: " & NzOrNone(ua.NotifyEventNames))
                sb.AppendLine("  Zones: " & NzOrNone(ua.ZoneNames))
                sb.AppendLine("  Online: " & ua.IsOnline.ToString)
                ' An attendant with no call list counts as 0 active calls.
                sb.AppendLine("  Active calls: " & If(ua.UserAvailCM_List Is Nothing, 0, ua.UserAvailCM_List.Count).ToString)
                sb.AppendLine("  Last available: " & ua.LastAvailableTime.ToString("yyyy-MM-dd HH:mm:ss"))
            Catch
            End Try
            Return sb.ToString.TrimEnd()
        End Function

        Private Shared Function NotifyGroupNames(ua As UserAvailable) As String
            ' Notification groups aren't stored directly; derive them from each
            ' notify event's NotifyGroup_Parent.
            Dim names As New List(Of String)
            ' HashSet.Add returns False for a key already seen, so each group is named once:
            ' events 3 and 5 in the same group produce one name.
            Dim seen As New HashSet(Of Integer)
            Try
                Dim dictNE = If(ua.UserHandler Is Nothing, Nothing, ua.UserHandler.dictNE)
                ' The comma-separated id string resolved through the handler's event dictionary
                ' takes priority, with the event object list as the fallback; ids that fail to
                ' parse or aren't in the dictionary are skipped.
                If dictNE IsNot Nothing AndAlso Not String.IsNullOrEmpty(ua.NotifyEvents) Then
                    For Each neId In ua.NotifyEvents.Split(","c)
                        Dim id As Integer
                        If Integer.TryParse(neId, id) AndAlso dictNE.ContainsKey(id) Then
                            Dim grp = dictNE(id).NotifyGroup_Parent
                            If grp IsNot Nothing AndAlso seen.Add(CInt(grp.PrimaryKey)) Then names.Add(grp.DisplayName)
                        End If
                    Next
                ElseIf ua.NotifyEvent_List IsNot Nothing Then
                    For Each ne In ua.NotifyEvent_List
                        If ne.NotifyGroup_Parent IsNot Nothing AndAlso seen.Add(ne.NotifyGroup_Parent.PrimaryKey) Then names.Add(ne.NotifyGroup_Parent.DisplayName)
                    Next
                End If
            Catch
            End Try
            Return String.Join(", ", names)
        End Function

        ''' <summary>
        ''' Blank or whitespace values print as "(none)" so an empty association is visible in the
        ''' log.
        ''' </summary>
        Private Shared Function NzOrNone(s As String) As String
            If String.IsNullOrWhiteSpace(s) Then Return "(none)"
            Return s
        End Function

        ''' <summary>
        ''' Full call requirements plus every attendant the dispatch logic
        ''' signed in, with their associations. Used for the "no attendant"
        ''' log so a missed assignment is explainable. Tolerant to missing
        ''' parents — every step is guarded so no field can throw the capture.
        ''' </summary>
        Public Function BuildSignedInDump(esc As Escalation) As String
            Dim sb As New System.Text.StringBuilder
            Try
                sb.AppendLine("=== Call requirements ===")
                sb.AppendLine(BuildCallRequirements(esc))
                sb.AppendLine()
                sb.AppendLine("=== Signed-in attendants ===")
                ' Without a handler or user list only the requirements section is written.
                If IMH IsNot Nothing AndAlso IMH.UserHandler IsNot Nothing Then
                    For Each ua In IMH.UserHandler.UserList
                        sb.AppendLine(DescribeAttendant(ua))
                        sb.AppendLine()
                    Next
                End If
            Catch
            End Try
            Return sb.ToString.TrimEnd()
        End Function

        ''' <summary>
        ''' Assigned attendant(s) plus the selection reason and the eligible
        ''' pool that was searched, with every candidate's associations.
        ''' Tolerant to missing parents.
        ''' </summary>
        Public Function BuildAssignedDetail(esc As Escalation, chosen As List(Of UserAvailable)) As String
            ' Reads _lastCandidates and _lastSelectionReason left by the latest getUserList run,
            ' so it must follow that selection, as it does inside Escalate.
            Dim sb As New System.Text.StringBuilder
            Try
                sb.AppendLine("Selected: " & String.Join(", ", chosen.Select(Function(u) u.NMUserName)))
                sb.AppendLine("Reason: " & If(String.IsNullOrWhiteSpace(_lastSelectionReason), "Selected by escalation rules.", _lastSelectionReason))
                ' When no candidate list was recorded, the chosen count stands in for the eligible
                ' count.
                Dim eligibleCount = If(_lastCandidates IsNot Nothing, _lastCandidates.Count, chosen.Count)
                sb.AppendLine("Eligible attendants: " & eligibleCount)
                If esc IsNot Nothing Then
                    sb.AppendLine()
                    sb.AppendLine("=== Call requirements ===")
                    sb.AppendLine(BuildCallRequirements(esc))
                End If
                If _lastCandidates IsNot Nothing AndAlso _lastCandidates.Count > 0 Then
                    sb.AppendLine()
                    sb.AppendLine("=== Eligible pool ===")
                    For Each ua In _lastCandidates
                        sb.AppendLine(DescribeAttendant(ua))
                        sb.AppendLine()
                    Next
                End If
            Catch
            End Try
            Return sb.ToString.TrimEnd()
        End Function

        ''' <summary>
        ''' Reset at the start of every getUserList call and read by BuildAssignedDetail.
        ''' </summary>
        Friend _lastCandidates As List(Of UserAvailable)
        Friend _lastSelectionReason As String = ""

#End Region
#Region "cm"

        ''' <summary>
        ''' Walks the event's escalation list in order and evaluates each escalation not yet
        ''' completed whose ShouldEscalate returns True; the caller must make sure
        ''' EscalationGroup_Parent and IMH are set.
        ''' </summary>
        Private Sub AttemptEscations()
            For Each ESC As Escalation In EscalationGroup_Parent.Escalation_List
                If Not EH.AlreadyEscalated(ESC) Then
                    If ESC.ShouldEscalate(Me) Then

                        ' A due cancel escalation expires the call: it is logged, flagged for
                        ' deletion with the Escalation cancel source, marked attempted, and the
                        ' loop stops so no later level runs.
                        If ESC.EscalationType = EscalationType.Cancel_Alert Then
                            ESC.ShouldEscalate(Me)
                            IMH?.DebugWrite("Mark for deletion " & DebugName)
                            NMApp.AppLogging.AppLogger.Inst.Log(NMApp.AppLogging.AppLogLevel.Info, "Escalation", String.Format("[{0}] Call expired - all escalation levels exhausted. No attendant responded. Duration: {1}.", CallId, FormatCallDuration(Now - _Time_Received)), {"Call", "Expired"}, Nothing)
                            RemoveByType = RemoveByTypes.Escalation
                            SetToBedeleted(Misc.CancelSources.Escalation)
                            EH.SetEscalationAttempted(ESC)
                            Exit For
                        End If
                        ' Fails only for a reserving, non-immediate escalation while the call
                        ' already has an attendant, so a held call is not offered again.
                        If PassAlreadyAllocatedTest(ESC) Then
                            EH.SetEscalation(ESC)
                            Dim lstUsers = getUserList(ESC)

                            ' When attendants are logged in but busy and the escalation forbids
                            ' forwarding, paging is skipped, yet the escalation is still marked
                            ' attempted below.
                            If CheckNoUserCallFoward(ESC) Then
                                ' Attempted marking happens after this check, so the warning or
                                ' info entry is logged only on the first pass for each escalation.
                                If Not EH.EscAlreadyAttempted(ESC) Then
                                    If lstUsers.Count = 0 Then
                                        ' Only fires when a notification is assigned a tier/event with no user available, we dont want lots of these.
                                        NMApp.AppLogging.AppLogger.Inst.Log(NMApp.AppLogging.AppLogLevel.Warning, "Escalation", String.Format("[{0}] No suitable attendant for: {1}. Escalation level: {2}. Signed-in: {3}. UserLoggedInButBusy: {4}.",
                                            CallId, DebugName, ESC.EscalationLevel, IMH.UserHandler.UserList.Count, UserLoggedInButBusy), {"Escalation", "User"}, BuildSignedInDump(ESC))
                                    Else
                                        NMApp.AppLogging.AppLogger.Inst.Log(NMApp.AppLogging.AppLogLevel.Info, "Escalation", String.Format("[{0}] Escalating to level {1}.", CallId, ESC.EscalationLevel), {"Call", "Escalation"}, Nothing)
                                    End If
                                End If

                                Escalate(ESC, lstUsers)
                            End If
                            EH.SetEscalationAttempted(ESC)

                        End If

                    End If
                End If
            Next

        End Sub

        ''' <summary>
        ''' With attendants found, pages and reserves them and saves the call with its new
        ''' assignment records; with none, only the escalation change is saved so the next pass can
        ''' retry.
        ''' </summary>
        Private Sub Escalate(esc As Escalation, lst As List(Of UserAvailable))

            If lst.Count <> 0 Then
                Dim cmls As New List(Of UserAvailCM)
                If esc.EscalationLevel > 0 Then IMH?.DebugWrite("Escalating at " & CStr(esc.EscalationLevel) & " " & DebugName)
                ' Marked complete before paging, so AttemptEscations skips this escalation on
                ' later passes.
                EH.SetEscalation(esc)
                EH.MarkEscalationComplete(esc)
                NMApp.AppLogging.AppLogger.Inst.Log(NMApp.AppLogging.AppLogLevel.Info, "Escalation", String.Format("[{0}] Call assigned. Attendant(s): {1}. Escalation level: {2}.",
                    CallId, String.Join(", ", lst.Select(Function(u) u.NMUserName)), esc.EscalationLevel), {"Escalation", "Assignment"}, BuildAssignedDetail(esc, lst))


                ' Only reserving escalations add the attendants to the call and create UserAvailCM
                ' links; a non-reserving one only pages.
                If esc.ShouldReserve <> 0 Then

                    For Each ua In lst
                        AddUseravilable(ua)
                        cmls.Add(ua.AddCurrentmessage(Me, esc))

                    Next
                End If
                EH.InitfirstTimeSent()
                UpdateMessageData()


                For Each ua In lst
                    ' For escalations other than Active, the attendant's finish time is stamped
                    ' before paging and the page is recorded as sent afterwards.
                    If esc.ShouldReserve <> ServiceONOFF.Active Then ua.CallFinishedTime = Now

                    IMH.Pager.BuildandPage(esc, ua, Me)
                    If esc.EscalationLevel = 0 Then
                        ' Only the first level-0 page stamps the notified time; later pages and
                        ' higher levels leave it alone.
                        If Time_Notified1 = EMPTYDATE Then Time_Notified1 = Now
                    End If

                    If esc.ShouldReserve <> ServiceONOFF.Active Then PageSent(ua, True)
                Next


                If lst.Count > 0 Then
                    If esc.EscalationLevel = 0 Then
                        If IMH.Printer.ShouldPrint(NMApp.Product.Printing.PrintTiming.Assignment, Me) Then
                            IMH.Printer.PrintMessage(Me)
                        End If

                    End If
                End If


                ' Runs again after paging so the saved record includes the notified time set in
                ' the loop.
                UpdateMessageData()
                IMH.MessageSaver.SaveMessage(Me, cmls)

                ' Tells the handler the call lists changed so views can refresh.
                IMH.SetListChange()


            Else
                If IsNew Then
                    IMH?.DebugWrite("found new message saving escalation" & DebugName)
                End If
                ' Saves only when Escalation_Parent differs by reference from the last one saved,
                ' so repeated empty passes do not write again.
                EH.SaveEscelation(Me)

                If Not EH.EscAlreadyAttempted(esc) Then IMH?.DebugWrite("Nobody found to handle escalation " & CStr(esc.EscalationLevel) & " " & DebugName)

            End If

        End Sub

        ''' <summary>
        ''' Chooses who to page. A manual attendant comes first, then, when another call of another
        ''' type exists for the same place, its attendant if that attendant can also take this one;
        ''' otherwise the normal eligibility search runs. The candidates and reason are recorded for
        ''' logging.
        ''' </summary>
        Private Function getUserList(esc As Escalation) As List(Of UserAvailable)

            _lastCandidates = New List(Of UserAvailable)
            _lastSelectionReason = ""
            Dim cmx As Boolean = False
            ' cmx is filled by the handler alongside the returned call, and True sends selection
            ' to the normal search.
            Dim cma As CurrentMessage = IMH.FindCMOtherType(Me, cmx)
            Dim uagetlist As New List(Of UserAvailable)
            If Manual_User IsNot Nothing Then
                If cma IsNot Nothing Then
                    ' The manual attendant's default indexed property is checked against the other
                    ' call, and a True result falls through to the remaining rules.
                    If Manual_User(cma) = False Then
                        uagetlist.Add(Manual_User)
                        _lastCandidates = New List(Of UserAvailable)(uagetlist)
                        _lastSelectionReason = "Manually assigned attendant."
                        Return uagetlist
                    End If
                Else
                    'if I had the notification that sparks manual allocation no user then this will create duplicate notifications
                    uagetlist.Add(Manual_User)

                    _lastCandidates = New List(Of UserAvailable)(uagetlist)
                    _lastSelectionReason = "Manually assigned attendant."
                    Return uagetlist
                End If
            End If

            If cma Is Nothing Then
                Return NormalUserAdding(esc)
            Else
                ' When the other call's attendant exists but cannot take this call, or the target
                ' is a customer card, the list returned is empty and the normal search is not
                ' tried.
                If cmx = False Then
                    Dim ua = cma.UserAvailable_Parent()
                    If ua IsNot Nothing Then
                        If Not esc.UserTargetType = UserTargetType.Customer_Card Then
                            If ua.AlreadyAtmachineCanHandle(Me, esc) Then
                                If esc.ShouldReserve = ServiceONOFF.Active Then
                                    IMH?.DebugWrite("trying to add to existing user " & DebugName)
                                Else
                                    LogOnce(esc, "found different type on same machine can handle but do not reserve " & DebugName & " esc " & CStr(esc.EscalationLevel))
                                End If

                                uagetlist.Add(ua)
                                _lastCandidates = New List(Of UserAvailable)(uagetlist)
                                _lastSelectionReason = "Attendant already handling another call at this machine."
                            End If
                        End If
                    Else
                        Return NormalUserAdding(esc)
                    End If
                Else
                    Return NormalUserAdding(esc)

                End If

            End If
            Return uagetlist

        End Function

        ''' <summary>
        ''' Filters every signed-in attendant through CheckCanHandle and sorts them with
        ''' UserAvailable's own comparison. Nominated_Attendants takes every eligible attendant; any
        ''' other target type takes only the first, so three eligible attendants give three pages or
        ''' one.
        ''' </summary>
        Private Function NormalUserAdding(esc As Escalation) As List(Of UserAvailable)
            Dim uagetlist As New List(Of UserAvailable)

            Dim eligible As New List(Of UserAvailable)
            For Each ua In IMH.UserHandler.UserList
                If ua.CheckCanHandle(Me, esc, IMH, Nothing) Then eligible.Add(ua)
            Next

            eligible.Sort()

            For Each ua In eligible
                uagetlist.Add(ua)
                If esc.UserTargetType <> UserTargetType.Nominated_Attendants Then
                    Exit For
                End If
            Next

            ' Record the eligible pool and why this selection was made, so a
            ' log entry can show the full call requirements and candidate set.
            _lastCandidates = New List(Of UserAvailable)(eligible)
            If uagetlist.Count > 0 Then
                If esc.UserTargetType = UserTargetType.Nominated_Attendants Then
                    _lastSelectionReason = String.Format("All {0} eligible attendant(s) in the target group were paged.", eligible.Count)
                Else
                    _lastSelectionReason = String.Format("Chosen as the attendant idle longest (earliest last-available time) of {0} eligible.", eligible.Count)
                End If
            End If

            Return uagetlist
        End Function

        ''' <summary>
        ''' Entry point after a call is added or rechecked: runs the escalations, then, if still
        ''' unassigned, offers a queue notice to every attendant who can take it, and finally prints
        ''' when the product's timing is Always.
        ''' </summary>
        Public Sub SpawnEscalations()
            If EscalationGroup_Parent IsNot Nothing Then AttemptEscations()
            If UaParentIsEmpty Then
                Dim egrp = EscalationGroup_Parent()
                If egrp Is Nothing Then
                    Exit Sub
                End If

                If egrp?.Escalation_List.Count > 0 Then
                    Dim ESC = egrp.Escalation_List(0)
                    ' Queue notices go out only when the first escalation does not reserve and the
                    ' event type allows escalating.
                    If (ESC.ShouldReserve = ServiceONOFF.NotApplicable) Then
                        If ESC.ShouldEscalateOnType(Me) Then

                            For Each ua As UserAvailable In IMH.UserHandler.UserList
                                If ua.CanHandleQMessage(Me, ESC, IMH) Then IMH.Pager.BuildandPage(ESC, ua, Me, OutMessageType.Que)
                            Next
                        End If

                    End If

                End If

            End If

            If IMH.Printer.ShouldPrint(NMApp.Product.Printing.PrintTiming.Always, Me) Then
                IMH.Printer.PrintMessage(Me)
            End If
        End Sub
        ''' <summary>
        ''' The first attendant added becomes the current one; duplicates are not checked, which is
        ''' what lets AlreadysenttoUser count repeats.
        ''' </summary>
        Public Function AddUseravilable(ua As UserAvailable) As UserAvailable
            If UserAvailable_list.Count = 0 Then _UserAvailable_Parent = ua
            UserAvailable_list.Add(ua)
            Return ua
        End Function

        ''' <summary>
        ''' Reserves attendants only when this call is first in the queue of unallocated calls; a
        ''' non-reserving escalation is marked complete but nobody is reserved.
        ''' </summary>
        Private Sub CreatenewMessageEscalate(esc As Escalation, lst As List(Of UserAvailable))
            Dim cmls As New List(Of UserAvailCM)

            If IMH.IsFirstUnallocatedinQue(Me) Then
                If lst.Count > 0 Then EH.MarkEscalationComplete(esc)
                If esc.ShouldReserve = 0 Then Exit Sub

                For Each ua In lst
                    AddUseravilable(ua)
                    cmls.Add(ua.AddCurrentmessage(Me, esc))
                Next

            End If
        End Sub

        Public MessageAdded As Boolean
        ''' <summary>
        ''' Unknown until SetToBedeleted records a source; UpdateMessageData copies it to the
        ''' history record.
        ''' </summary>
        Friend CancelSource As Misc.CancelSources = Misc.CancelSources.Unknown

        ''' <summary>
        ''' New call introduced into the system: add it to the queue, write its
        ''' DB record and a dedicated "New call" event-log entry.
        ''' </summary>
        Public Sub AddAndSave()
            Dim cmEsc As New List(Of UserAvailCM)
            ' Captured before saving so the log decision reflects the state on entry, whatever the
            ' save does to IsNew.
            Dim wasNew = IsNew
            If IsNew Then
                ' Only a new call is queued with the handler, so calling again on a saved call
                ' just refreshes and saves it.
                IMH.AddnewMessage(Me)
                MessageAdded = True
            End If

            UpdateMessageData()
            IMH.MessageSaver.SaveMessage(Me, cmEsc)


            ' Business event: a new call was introduced into the call-routing system.
            If wasNew Then NMApp.AppLogging.AppLogger.Inst.Log(NMApp.AppLogging.AppLogLevel.Info, "Call", String.Format("[{0}] New call received: {1}", CallId, DebugName), {"Call", "New"}, BuildNewCallDetail())
        End Sub
#End Region

        ''' <summary>
        ''' Debug text written only before the escalation is marked attempted, so it appears once
        ''' per escalation.
        ''' </summary>
        Private Sub LogOnce(esc As Escalation, msg As String)
            If Not EH.EscAlreadyAttempted(esc) Then IMH?.DebugWrite(msg)
        End Sub


        ''' <summary>
        ''' True when any attendant is in both calls' lists, using List.Contains equality.
        ''' </summary>
        Public Function HasCommonUserParent(cmdiff As CurrentMessage) As Boolean
            For Each ua In UserAvailable_list
                If cmdiff.UserAvailable_list.Contains(ua) Then Return True
            Next
            Return False
        End Function


        ''' <summary>
        ''' Blocks forwarding only when attendants are signed in but busy and the escalation has
        ''' NoUserCallForward set.
        ''' </summary>
        Private Function CheckNoUserCallFoward(esc As Escalation) As Boolean
            If UserLoggedInButBusy And esc.NoUserCallForward Then Return False
            Return True
        End Function


        Public WasSentToPrinter As Boolean = False
        Public UserLoggedInButBusy As Boolean = False

        ''' <summary>
        ''' Handler for queueing, paging, printing, saving and user lists; escalation and save paths
        ''' call it without null checks, so it must be assigned first.
        ''' </summary>
        Public IMH As IMessageHandler

#Region "users"

        ''' <summary>
        ''' Writes only the attendant and acknowledgement columns after the local change, then
        ''' deletes this attendant's assignment rows for the call.
        ''' </summary>
        Public Sub RemoveUserSetUnacknowledgedSave(ua As UserAvailable)
            RemoveUser(ua)
            TimeAcknowleged = EMPTYDATE
            DB.SaveObjectTwoProperties(Me, Prop.UserAvailable_Parent, Prop.TimeAcknowleged)
            UserAvailCM.DB.DeletAllFrom(ua, Me)

        End Sub


        ''' <summary>
        ''' Goes through the property setters, unlike ClearUser, and clears the page-sent mark, but
        ''' does not promote another attendant or reset the notified time.
        ''' </summary>
        Public Sub RemoveUser(ua As UserAvailable)
            If UserAvailable_Parent IsNot Nothing Then
                If UserAvailable_Parent.Equals(ua) Then
                    UserAvailable_Parent = Nothing
                End If
            End If
            If UserAvailable_list.Contains(ua) Then
                UserAvailable_list.Remove(ua)
                PageSent(ua, False)
            End If
        End Sub

        Public Sub ReallowEscalation(uacm As UserAvailCM)

            EH.ReallowEscalation(uacm)

        End Sub

#End Region

        ''' <summary>
        ''' Non-Active reservations, cancel alerts and single alerts always pass. Other escalations
        ''' pass when they start immediately or when the call has no attendant, so a scheduled-start
        ''' escalation on an attended call is held back.
        ''' </summary>
        Private Function PassAlreadyAllocatedTest(esc As Escalation) As Boolean
            If esc.ShouldReserve <> ServiceONOFF.Active Then Return True
            Select Case esc.EscalationType
                Case EscalationType.Cancel_Alert
                    Return True
                Case EscalationType.Single_Alert
                    Return True
                Case Else
                    If esc.StartTimeType = EscalationStartTime.Immediate Then Return True
                    If Not HasUaparent Then Return True
                    Return False


            End Select
        End Function

#Region "IZoneParentOBJ"


        Private _ScheduledEvent_Parent As ScheduledEvent
        ''' <summary>
        ''' The scheduled event also sets the notify event, and its zone only when it carries a
        ''' notify event; the setter reads value without a null check.
        ''' </summary>
        Public Property ScheduledEvent_Parent As ScheduledEvent
            Set(value As ScheduledEvent)
                _ScheduledEvent_Parent = value
                If value.NotifyEvent_Parent IsNot Nothing Then
                    _NotifyEvent_Parent = value.NotifyEvent_Parent
                    If value.Zone_Parent IsNot Nothing Then
                        _Zone_Parent = value.Zone_Parent
                    End If
                End If
            End Set
            Get
                Return _ScheduledEvent_Parent
            End Get
        End Property

        Private _NMMachine_Parent As NMMachine
        Public Property NMMachine_Parent As NMMachine
            Set(value As NMMachine)

                ' Nothing is ignored and the previous machine kept; a machine sets both the
                ' numeric and the text machine id, the text by implicit conversion.
                If value IsNot Nothing Then
                    _NMMachine_Parent = value
                    Machine_ID = _NMMachine_Parent.Machine_ID
                    Machine_IDString = _NMMachine_Parent.Machine_ID
                    If value.Zone_Parent IsNot Nothing Then
                        _Zone_Parent = value.Zone_Parent
                    End If
                End If
            End Set
            Get
                Return _NMMachine_Parent

            End Get
        End Property

        Protected _ZoneSequence_Parent As ZoneSequence
        Public Overridable Property ZoneSequence_Parent As ZoneSequence
            Get
                Return _ZoneSequence_Parent
            End Get
            Set(value As ZoneSequence)
                ' Nothing is ignored, and the sequence's zone replaces the stored zone when it has
                ' one.
                If value IsNot Nothing Then
                    _ZoneSequence_Parent = value
                    If value.Zone_Parent IsNot Nothing Then _Zone_Parent = value.Zone_Parent
                End If
            End Set
        End Property

        Public ReadOnly Property Venue_Parent As Venue
            Get
                ' Null-propagating, so no zone gives no venue.
                Return Zone_Parent?.Venue_Parent
            End Get
        End Property


        Private _Zone_Parent As Zone
        Public Property Zone_Parent As Zone
            Set(value As Zone)
                _Zone_Parent = value
            End Set
            Get
                ' Falls back from the stored zone to the sequence's, then the machine's, then the
                ' scheduled event's zone, returning Nothing only when all are missing.
                Dim z = _Zone_Parent
                If z Is Nothing Then If _ZoneSequence_Parent IsNot Nothing Then z = _ZoneSequence_Parent.Zone_Parent
                If z Is Nothing Then If _NMMachine_Parent IsNot Nothing Then z = _NMMachine_Parent.Zone_Parent
                If z Is Nothing Then If _NMMachine_Parent IsNot Nothing Then z = _NMMachine_Parent.Zone_Parent
                If z Is Nothing Then If _ScheduledEvent_Parent IsNot Nothing Then z = _ScheduledEvent_Parent.Zone_Parent
                Return z
            End Get
        End Property

        ''' <summary>
        ''' The setter first takes the object's zone, then stores the object in the matching parent
        ''' by exact runtime type, so subclasses of these types do not match. For a Zone value the
        ''' zone ends up as the value itself. The getter reports the most specific parent, checking
        ''' sequence, machine, scheduled event and then zone.
        ''' </summary>
        Public Property ZPObject As IZoneParentOBJ
            Set(value As IZoneParentOBJ)
                If value Is Nothing Then Exit Property
                Zone_Parent = value.Zone_Parent
                If value Is Nothing Then Exit Property
                If value.GetType Is GetType(ZoneSequence) Then ZoneSequence_Parent = value
                If value.GetType Is GetType(NMMachine) Then NMMachine_Parent = value
                If value.GetType Is GetType(ScheduledEvent) Then ScheduledEvent_Parent = value
                If value.GetType Is GetType(Zone) Then Zone_Parent = value

            End Set
            Get
                If _ZoneSequence_Parent IsNot Nothing Then Return _ZoneSequence_Parent
                If _NMMachine_Parent IsNot Nothing Then Return _NMMachine_Parent
                If _ScheduledEvent_Parent IsNot Nothing Then Return _ScheduledEvent_Parent
                If _Zone_Parent IsNot Nothing Then Return _Zone_Parent
                Return Nothing
            End Get

        End Property


        Public ReadOnly Property Zone_ID As Integer
            Get
                ' Uses the fallback getter, so an inherited zone also yields its key; no zone
                ' gives 0.
                Dim z = Zone_Parent
                If z IsNot Nothing Then Return z.PrimaryKey
                Return 0

            End Get
        End Property

#End Region

        ''' <summary>
        ''' Per-call escalation bookkeeping held as two primary-key lists. "Complete" means someone
        ''' was paged at that escalation; "attempted" means the escalation was evaluated. Both lists
        ''' start as Nothing and are created on first use, and Nothing is treated as empty.
        ''' </summary>
        ''' <summary>
        ''' The ordinal word of n for reminder texts: 2 gives "second". Past the tenth, the number with
        ''' its suffix (11th, 22nd).
        ''' </summary>
        Private Shared Function GettNTHWord(n As Integer) As String
            ' 2 gives "second"; values above ten fall through to the numeric form.
            Dim words() As String = {"first", "second", "third", "fourth", "fifth", "sixth", "seventh", "eighth", "ninth", "tenth"}
            If n >= 1 AndAlso n <= words.Length Then Return words(n - 1)
            Dim suffix As String = "th"
            ' 11, 12 and 13 in the last two digits keep "th", so 113 gives "113th", while 101
            ' gives "101st" and 23 gives "23rd"; zero and negative numbers also fall through here,
            ' 0 giving "0th".
            If n Mod 100 < 11 OrElse n Mod 100 > 13 Then
                Select Case n Mod 10
                    Case 1 : suffix = "st"
                    Case 2 : suffix = "nd"
                    Case 3 : suffix = "rd"
                End Select
            End If
            Return n & suffix
        End Function
        ''' <summary>
        ''' Created per call with a back-reference to it, and changes the call's Escalation_Parent
        ''' directly; also holds the first page time, an expedited escalation, the last non-cancel
        ''' escalation and the last one saved.
        ''' </summary>
        Public Class EscalationHelpers
            Private _lstEscalationPK As List(Of Integer)
            Private _lstEscAttemptedPK As List(Of Integer)
            Public TimePageFirstSent As Date = EMPTYDATE
            Private cm As CurrentMessage
            Public Property ExpeditedEscalation As Escalation
            Public LastNonCancelEscalation As Escalation
            Private _lastEscalationSaved As Escalation

            Public Sub New(parent As CurrentMessage)
                cm = parent
            End Sub

            ''' <summary>
            ''' Matches by primary key, so an equal escalation loaded separately still counts.
            ''' </summary>
            Public Function ShouldExpedite(esc As Escalation) As Boolean
                If ExpeditedEscalation IsNot Nothing Then
                    If esc.PrimaryKey = ExpeditedEscalation.PrimaryKey Then Return True
                End If
                Return False
            End Function

            ''' <summary>
            ''' Only the first page sets the time; later calls keep it.
            ''' </summary>
            Public Sub InitfirstTimeSent()
                If TimePageFirstSent = EMPTYDATE Then TimePageFirstSent = Now
            End Sub

            ''' <summary>
            ''' Returns True when the key was in either list.
            ''' </summary>
            Public Function ClearescFromPK(escpk As Integer) As Boolean
                Dim cleared As Boolean
                If _lstEscalationPK IsNot Nothing Then
                    If _lstEscalationPK.Contains(escpk) Then
                        _lstEscalationPK.Remove(escpk)
                        cleared = True
                    End If
                End If
                If _lstEscAttemptedPK IsNot Nothing Then
                    If _lstEscAttemptedPK.Contains(escpk) Then
                        _lstEscAttemptedPK.Remove(escpk)
                        cleared = True
                    End If
                End If
                Return cleared
            End Function

            ''' <summary>
            ''' A record with escalation key 0 changes nothing. Otherwise its escalation is
            ''' forgotten in both lists, and the call's escalation is cleared once no attempted keys
            ''' remain or none were ever recorded.
            ''' </summary>
            Public Sub ReallowEscalation(uacm As UserAvailCM)
                Dim escpk As Integer = uacm.EscalationPk
                If uacm.EscalationPk <> 0 Then
                    If _lstEscalationPK IsNot Nothing Then
                        If _lstEscalationPK.Contains(escpk) Then _lstEscalationPK.Remove(escpk)
                    End If
                    If _lstEscAttemptedPK IsNot Nothing Then
                        If _lstEscAttemptedPK.Contains(escpk) Then _lstEscAttemptedPK.Remove(escpk)
                    End If
                    If _lstEscAttemptedPK IsNot Nothing Then
                        If _lstEscAttemptedPK.Count = 0 Then cm._Escalation_Parent = Nothing
                    Else
                        cm._Escalation_Parent = Nothing
                    End If
                End If
            End Sub

            ''' <summary>
            ''' A list that was never created counts as empty.
            ''' </summary>
            Friend Function NoSuccesfulEscalation() As Boolean
                If _lstEscalationPK Is Nothing Then Return True
                If _lstEscalationPK.Count = 0 Then Return True
                Return False
            End Function

            Friend Function NotYetEscalated() As Boolean
                If _lstEscAttemptedPK Is Nothing Then Return True
                If _lstEscAttemptedPK.Count = 0 Then Return True
                Return False
            End Function

            ''' <summary>
            ''' Empties both lists but keeps them, and detaches the call's current escalation.
            ''' </summary>
            Friend Sub Clear()
                If _lstEscalationPK IsNot Nothing Then _lstEscalationPK.Clear()
                If _lstEscAttemptedPK IsNot Nothing Then _lstEscAttemptedPK.Clear()
                cm._Escalation_Parent = Nothing
            End Sub

            ''' <summary>
            ''' Clears the call's escalation only when nothing is recorded as attempted; the lists
            ''' themselves are untouched.
            ''' </summary>
            Friend Sub ClearEscalations()
                If _lstEscAttemptedPK IsNot Nothing Then
                    If _lstEscAttemptedPK.Count = 0 Then cm._Escalation_Parent = Nothing
                Else
                    cm._Escalation_Parent = Nothing
                End If
            End Sub

            Public Sub SetEscalation(esc As Escalation)
                ' Goes through the public property; a cancel escalation does not replace
                ' LastNonCancelEscalation.
                cm.Escalation_Parent = esc
                If Not esc.EscalationType = NMApp.EscalationType.Cancel_Alert Then LastNonCancelEscalation = esc
            End Sub

            ''' <summary>
            ''' Compares by reference with the last escalation saved, so repeated calls for an
            ''' unchanged escalation write once; the parameter hides the cm field.
            ''' </summary>
            Public Sub SaveEscelation(cm As CurrentMessage)
                If _lastEscalationSaved IsNot cm.Escalation_Parent Then
                    cm.IMH.MessageSaver.SaveEscalation(cm)
                    _lastEscalationSaved = cm.Escalation_Parent
                End If
            End Sub

            ''' <summary>
            ''' Key-based overload; duplicates are skipped so the list holds each key once.
            ''' </summary>
            Public Sub MarkEscalationComplete(escalationid As Integer)
                If _lstEscalationPK Is Nothing Then _lstEscalationPK = New List(Of Integer)
                If Not _lstEscalationPK.Contains(escalationid) Then _lstEscalationPK.Add(escalationid)
            End Sub

            Public Sub MarkEscalationComplete(esc As Escalation)
                If esc IsNot Nothing Then
                    If _lstEscalationPK Is Nothing Then _lstEscalationPK = New List(Of Integer)
                    If Not _lstEscalationPK.Contains(esc.PrimaryKey) Then _lstEscalationPK.Add(esc.PrimaryKey)
                End If
            End Sub

            ''' <summary>
            ''' Needs a non-Nothing escalation; an empty or missing list means not escalated.
            ''' </summary>
            Public Function AlreadyEscalated(esc As Escalation) As Boolean
                If _lstEscalationPK IsNot Nothing Then Return _lstEscalationPK.Contains(esc.PrimaryKey)
                Return False
            End Function

            ''' <summary>
            ''' Unlike the UserAvailCM overload, this leaves the call's Escalation_Parent as it is.
            ''' </summary>
            Public Sub ReallowEscalation(escpk As Integer)
                If _lstEscalationPK IsNot Nothing AndAlso _lstEscalationPK.Contains(escpk) Then _lstEscalationPK.Remove(escpk)
                If _lstEscAttemptedPK IsNot Nothing AndAlso _lstEscAttemptedPK.Contains(escpk) Then _lstEscAttemptedPK.Remove(escpk)
            End Sub

            Public Sub SetEscalationAttempted(esc As Escalation)
                If esc IsNot Nothing Then
                    If _lstEscAttemptedPK Is Nothing Then _lstEscAttemptedPK = New List(Of Integer)
                    If Not _lstEscAttemptedPK.Contains(esc.PrimaryKey) Then _lstEscAttemptedPK.Add(esc.PrimaryKey)
                End If
            End Sub

            ''' <summary>
            ''' Returns a boxed Boolean typed as Object.
            ''' </summary>
            Public Function EscAlreadyAttempted(esc As Escalation) As Object
                If _lstEscAttemptedPK IsNot Nothing Then
                    If _lstEscAttemptedPK.Contains(esc.PrimaryKey) Then Return True
                End If
                Return False
            End Function

            ''' <summary>
            ''' Debug summary such as " escalation attempted count = 2, escalation done count = 1,".
            ''' </summary>
            Friend ReadOnly Property escalationstring As Object
                Get
                    Dim s As String = ""
                    If _lstEscAttemptedPK Is Nothing Then
                        s &= " no escalation attempted"
                    Else
                        s = s & " escalation attempted count = " & CStr(_lstEscAttemptedPK.Count)
                    End If
                    If _lstEscalationPK Is Nothing Then
                        s &= ", no escalation done ,"
                    Else
                        s = s & ", escalation done count = " & CStr(_lstEscalationPK.Count) & ","
                    End If
                    Return s
                End Get
            End Property

            ''' <summary>
            ''' Attempted keys in the order recorded, for example "12,15"; the trailing comma is
            ''' removed, and a missing list gives an empty string.
            ''' </summary>
            Friend Function GetEscalationString() As String
                If _lstEscAttemptedPK Is Nothing Then Return ""
                Dim s As String = ""
                For Each pk In _lstEscAttemptedPK
                    s = s & CStr(pk) & ","
                Next
                If s.Length > 0 Then s = s.Remove(s.Length - 1)
                Return s
            End Function

            ''' <summary>
            ''' Returns the first argument that is not EMPTYDATE, in the order given, rather than
            ''' comparing dates.
            ''' </summary>
            Private Function GetEarliestSetTime(ParamArray times As Date()) As Date
                For Each t As Date In times
                    If t <> EMPTYDATE Then Return t
                Next
                Return EMPTYDATE
            End Function

            ''' <summary>
            ''' Writes nothing when attendants are listed and every one has been paged; otherwise it
            ''' logs duration, escalation counts, reversal and manual removal for the call.
            ''' </summary>
            Public Sub EscalationStatusDebug()
                With cm
                    If .UserAvailable_list.Count > 0 Then
                        If .AllPagesSent() Then Return
                    End If
                    Dim s As String = .TotalTimeduration
                    s &= escalationstring & " " & .DebugName
                    If .ReverseCm IsNot Nothing Then s = s & "reversed by " & .ReverseCm.DebugName
                    If .CMRemove_parent IsNot Nothing Then s &= " removed manually"
                    cm?.IMH?.DebugWrite(s)
                End With
            End Sub

            ''' <summary>
            ''' The product's escalation group id, or 0 when no product is attached.
            ''' </summary>
            Public ReadOnly Property ProductEscGroupID As Integer
                Get
                    With cm
                        If ._Product_Parent IsNot Nothing Then Return ._Product_Parent.EscGroupID
                        Return 0
                    End With
                End Get
            End Property
        End Class
    End Class

End Namespace
