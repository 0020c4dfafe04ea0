' Holds one configured alert as a row of the Alerts table keyed by Alert_ID, with persistence
' reached through the shared DB service and property names through the shared Prop list. A small
' set of generic stored values (MaxValue, PromptDelaySeconds, PromptCount, DaysBefore, MaxFloat
' and the Reserved fields) is reused under several alert-specific names, so writing one alias
' changes every other property that reads the same backing field. Naming, colour, image, group and
' reverse-message settings are not kept here but read and written through the attached
' NotifyEvent_Parent. Getters return a default when no parent is attached, but several setters
' need it present, so call CreateNotifyEvent or assign NotifyEvent_Parent first. Comma-separated
' key strings for zones, member groups and user groups are parsed on demand for membership checks.
Imports SQLLib

Namespace OBJ


Public Class Alert
    Inherits SqlObject

    Implements GPI.IDisplayFieldObject

    ''' <summary>
    ''' Created on the first read of Prop and then shared by every Alert instance.
    ''' </summary>
    Private Shared _Prop As XProp

    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then
                _Prop = New XProp
            End If
            Return _Prop
        End Get
    End Property

        ''' <summary>
        ''' Table name, and below it the key-column name, that the SqlObject base class asks for
        ''' through these overrides.
        ''' </summary>
        Public Overrides ReadOnly Property GetTableName() As String
            Get
                Return "Alerts"
            End Get
        End Property
        Public Overrides ReadOnly Property PrimaryKeyName() As String
            Get
                Return "Alert_ID"
            End Get
        End Property
    ''' <summary>
    ''' Machine ID text that SetMsgmachineId copies onto a CurrentMessage; the empty default means
    ''' no machine is assigned.
    ''' </summary>
    Public Property SMachineID As String = ""

    Public Property CustomNo As NMApp.Misc.AlertCustomNumbers = NMApp.Misc.AlertCustomNumbers.NoCustomField


    'MaxTimeatMachine = ReservedInt1
    Public Property Reservedint2 As Integer = 900
    'MinumumBreakMinsReset = reservedInt2


    Public Property ReservedInt1 As Integer
    ''' <summary>
    ''' Backing value for PMOnlySequentialPlays.
    ''' </summary>
    Public Property ReservedBool1 As Boolean
    ''' <summary>
    ''' Backing value for PMAllMachineInvestmentThreshold.
    ''' </summary>
    Public Property ReservedFloat1 As Double


    ''' <summary>
    ''' Backing value for PMInvestmentSizeThreshold.
    ''' </summary>
    Public Property MaxFloat As Double
    ''' <summary>
    ''' Added to DaysBefore by TotalDaysofAlert; with both defaults the total is 4 + 4 = 8.
    ''' </summary>
    Public Property DaysAfter As Short = 4

    ''' <summary>
    ''' Also acts as an encoded setting: ShouldSendResetMessage writes 1 or 4 here and CMAlertType
    ''' reads it, so changing any of these three affects the others.
    ''' </summary>
    Public Property DaysBefore As Short = 4
    ''' <summary>
    ''' Comma-separated member-group keys; ContainsMemberGroupPk parses it once and caches the list,
    ''' so later assignments here are not seen by that method.
    ''' </summary>
    Public Property MemberGroupPKs As String
    ''' <summary>
    ''' Shared by PromptDelay, PromptDelayInMinutes and PMNumberOfPlaysThreshhold, which read the
    ''' same number as seconds, minutes and a play count.
    ''' </summary>
    Public Property PromptDelaySeconds As Integer


    ''' <summary>
    ''' The same value is exposed as AverCallTimePeriodMinutes and PMWithDrawalPercentageThreshold.
    ''' </summary>
    Public Property PromptCount As Short = 1



    ''' <summary>
    ''' Read by the NotifyEvent_Parent setter, so it must be set before the parent for the
    ''' Identifier stamp to happen.
    ''' </summary>
    Protected _AlertType As NMApp.AlertTypes = NMApp.AlertTypes.Maximum_Time_In_Zone
    ''' <summary>
    ''' Interpreted as minutes by MaxTimeinZone but exposed as seconds by AlertLimitSeconds and
    ''' PMPlayTimeThreshholdSeconds; the unit depends on which alias the alert kind uses.
    ''' </summary>
    Protected _MaxValue As Integer


    ''' <summary>
    ''' Comma-separated zone keys, parsed and cached by ContainsZonepk and parsed again on each
    ''' getZonePkList read.
    ''' </summary>
    Protected _ZonePKs As String
    Protected _NotifyPKs As String
    ''' <summary>
    ''' ContainsSensorcategory checks sensor-category keys against this comma-separated list; the
    ''' empty default matches nothing.
    ''' </summary>
    Protected _UserGroupPKs As String = ""

    Protected _NotifyEvent_Parent As NotifyEvent


    ''' <summary>
    ''' Lazy caches for ContainsMemberGroupPk and ContainsZonepk; Nothing means the string has not
    ''' been parsed yet.
    ''' </summary>
    Private _membpklist As List(Of Integer)
    Private _Zonepklist As List(Of Integer)


    Public Overridable Property AlertType() As Global.NMApp.AlertTypes
        Get
            Return _AlertType
        End Get
        Set(ByVal Value As Global.NMApp.AlertTypes)
            _AlertType = Value
        End Set
    End Property


    Public Overridable Property MaxValue() As Integer
        Get
            Return _MaxValue
        End Get
        Set(ByVal Value As Integer)
            _MaxValue = Value
        End Set
    End Property

    <Attributes.CheckComboProperty(GetType(Zone))> _
      Public Overridable Property ZonePKs() As String
        Get
            Return _ZonePKs
        End Get
        Set(ByVal Value As String)
            _ZonePKs = Value
        End Set
    End Property


    Public Overridable Property NotifyPKs() As String
        Get
            Return _NotifyPKs
        End Get
        Set(ByVal Value As String)
            _NotifyPKs = Value
        End Set
    End Property


    Public Overridable Property UserGroupPKs() As String
        Get
            Return _UserGroupPKs
        End Get
        Set(ByVal Value As String)
            _UserGroupPKs = Value
        End Set
    End Property

    <ComponentModel.DataAnnotations.Required(ErrorMessage:="Please choose an notification event")> _
      Public Overridable Property NotifyEvent_Parent() As NotifyEvent
        Get
            Return _NotifyEvent_Parent
        End Get
        Set(ByVal Value As NotifyEvent)
            _NotifyEvent_Parent = Value
            ' For notificationfailure, ZeroCreditsplayed and systemStarted alerts the assigned
            ' event's Identifier is overwritten with the enum name, e.g. AlertType systemStarted
            ' gives Identifier "systemStarted"; other types leave it untouched, and assigning
            ' Nothing only clears the link.
            If _NotifyEvent_Parent IsNot Nothing Then
                If _AlertType = NMApp.AlertTypes.notificationfailure _
                    Or AlertType = NMApp.AlertTypes.ZeroCreditsplayed _
                    Or AlertType = NMApp.AlertTypes.systemStarted _
                    Then
                    _NotifyEvent_Parent.Identifier = _AlertType.ToString
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Declared without a type, so callers receive the AlertSv singleton as Object and bind late.
    ''' </summary>
    Public Shared ReadOnly Property DB()
        Get
            Return Serv.AlertSv.Inst
        End Get
    End Property


    ''' <summary>
    ''' is set in DaysBefore 
    ''' </summary>
    Public Overridable Property ShouldSendResetMessage As Boolean
        Get
            ' Reads True for any DaysBefore other than 4, e.g. 1 or 7; writing True stores 1 and
            ' False stores 4, which also changes TotalDaysofAlert and CMAlertType.
            Return _DaysBefore <> 4
        End Get
        Set(value As Boolean)
            If value Then
                _DaysBefore = 1
            Else
                _DaysBefore = 4
            End If

        End Set
    End Property
    Public ReadOnly Property MaxTimeinZone As TimeSpan
        Get
            ' MaxValue is taken as minutes here: 90 yields a span of 1 hour 30 minutes.
            Dim ts As New TimeSpan(0, _MaxValue, 0)
            Return ts
        End Get
    End Property

#Region " INotifyEvent children "

        ''' <summary>
        ''' IDisplayFieldObject members: a fixed description, and the name of the property (NotName)
        ''' that holds the display text.
        ''' </summary>
        Public ReadOnly Property Description As String Implements GPI.IDisplayFieldObject.Description
            Get
                Return "Alert"
            End Get
        End Property

        Public ReadOnly Property DisplayField As String _
    Implements GPI.IDisplayFieldObject.DisplayField
            Get

                Return "NotName"
            End Get
        End Property

        Public Sub SetParent(ByVal obj As GPI.IPK) Implements GPI.IDisplayFieldObject.SetParent
        End Sub


#End Region
#Region " INotifyEvent props "

        Public Overridable Property ReverseIdentifier() As String
            Get
                ' Forwards to the parent event; with no parent the getter returns an empty string
                ' and the setter does nothing.
                If _NotifyEvent_Parent IsNot Nothing Then
                    Return _NotifyEvent_Parent.ReverseIdentifier
                End If
                Return ""
            End Get
            Set(ByVal Value As String)
                If _NotifyEvent_Parent IsNot Nothing Then
                    _NotifyEvent_Parent.ReverseIdentifier = Value
                End If
            End Set
        End Property

        Public Sub SetReverseIdentifierParent()
            If _NotifyEvent_Parent IsNot Nothing Then
                ' Looks up, through the NotifyEvent service, the event that cancels the parent
                ' event and stores it on the parent; with no parent nothing happens.
                _NotifyEvent_Parent.ReverseNotType = NotifyEvent.DB.GetReversNotifyEvent(_NotifyEvent_Parent)
            End If

        End Sub

        'The Notify event that will be called to cancel this message
        Public Property ReverseNotType() As NotifyEvent
            Get
                If _NotifyEvent_Parent IsNot Nothing Then
                    Return _NotifyEvent_Parent.ReverseNotType
                End If
                Return Nothing
            End Get
            Set(ByVal Value As NotifyEvent)
                If _NotifyEvent_Parent IsNot Nothing Then
                    _NotifyEvent_Parent.ReverseNotType = Value
                    ' The change is reported under the name ReverseIdentifier, and only when a
                    ' parent exists to receive the value.
                    OnValueChanged("ReverseIdentifier")
                End If

            End Set
        End Property

        Public Property ImageName() As String
            Set(ByVal Value As String)
                ' Unlike the getter, this setter has no parent check, so NotifyEvent_Parent must
                ' be assigned first; the same holds for the EscalationGroup_Parent,
                ' NotifyGroup_Parent, Colour, NEImage_Child and CallDefOnClose setters.
                _NotifyEvent_Parent.ImageName = Value
            End Set
            Get
                If _NotifyEvent_Parent IsNot Nothing Then
                    Return _NotifyEvent_Parent.ImageName
                End If
                Return Nothing
            End Get
        End Property


        <ComponentModel.DataAnnotations.Required(ErrorMessage:="Please enter a name")>
        Public Property DisplayName() As String _
             Implements GPI.IDisplayFieldObject.DisplayName

            Get
                ' The Required check applies to the name held by the parent event; with no parent
                ' the empty result fails it.
                If _NotifyEvent_Parent IsNot Nothing Then
                    Return _NotifyEvent_Parent.DisplayName
                End If
                Return ""
            End Get
            Set(ByVal Value As String)
                If _NotifyEvent_Parent IsNot Nothing Then
                    _NotifyEvent_Parent.DisplayName = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' The name the alert editors show and edit: the DisplayName.
        ''' </summary>
        Public Property AlertName() As String
            Get
                Return DisplayName
            End Get
            Set(ByVal Value As String)
                DisplayName = Value
            End Set
        End Property

        ''' <summary>
        ''' The name of the alert's notify event (the DisplayField).
        ''' </summary>
        Public Property NotName() As String
            Get
                If _NotifyEvent_Parent IsNot Nothing Then
                    Return _NotifyEvent_Parent.NotName
                End If
                Return ""
            End Get
            Set(ByVal Value As String)
                If _NotifyEvent_Parent IsNot Nothing Then
                    _NotifyEvent_Parent.NotName = Value
                End If
            End Set
        End Property

    <ComponentModel.DataAnnotations.Required(ErrorMessage:="Please choose an escalation group")> _
    Public Property EscalationGroup_Parent() As EscalationGroup
        Get
            If _NotifyEvent_Parent IsNot Nothing Then
                Return _NotifyEvent_Parent.EscalationGroup_Parent
            End If
            Return Nothing
        End Get
        Set(ByVal Value As EscalationGroup)
            _NotifyEvent_Parent.EscalationGroup_Parent = Value
        End Set
    End Property

    <ComponentModel.DataAnnotations.Required(ErrorMessage:="Please choose a Notification Group")>
        Public Property NotifyGroup_Parent() As NotifyGroup
            Get
                If _NotifyEvent_Parent IsNot Nothing Then
                    Return _NotifyEvent_Parent.NotifyGroup_Parent
                End If
                Return Nothing
            End Get
            Set(ByVal Value As NotifyGroup)
                _NotifyEvent_Parent.NotifyGroup_Parent = Value
            End Set
        End Property


    'Colour for Display purposses
    Public Property Colour() As System.Drawing.Color
        Get
            If _NotifyEvent_Parent IsNot Nothing Then
                Return _NotifyEvent_Parent.Colour
            End If
            ' White is returned when no parent event is attached.
            Return Drawing.Color.White
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _NotifyEvent_Parent.Colour = Value
        End Set
    End Property


    Public Property NEImage_Child() As NEImage
        Get
            If _NotifyEvent_Parent IsNot Nothing Then
                Return _NotifyEvent_Parent.NEImage_Child
            End If
            Return Nothing
        End Get
        Set(ByVal Value As NEImage)
            _NotifyEvent_Parent.NEImage_Child = Value
        End Set
    End Property


    Public Property CallDefOnClose() As Boolean
        Get
            If _NotifyEvent_Parent IsNot Nothing Then
                Return _NotifyEvent_Parent.CallDefOnClose
            End If
            Return False
        End Get
        Set(ByVal Value As Boolean)
            _NotifyEvent_Parent.CallDefOnClose = Value
        End Set
    End Property


    Public ReadOnly Property EscalationGroup() As String
        Get
            If _NotifyEvent_Parent IsNot Nothing Then
                Return _NotifyEvent_Parent.EscalationGroup
            End If
            Return ""
        End Get
    End Property

    Public ReadOnly Property NotifyGroup() As String
        Get
            If _NotifyEvent_Parent Is Nothing Then
                Return ""
            Else
                Return _NotifyEvent_Parent.NotifyGroup
            End If

        End Get
    End Property

#End Region


    Public ReadOnly Property PromptDelay As TimeSpan
        Get
            Return DateHelper.GetTimeSpanFromSeconds(_PromptDelaySeconds)
        End Get

    End Property

    Public Sub CreateNotifyEvent()
        ' Replaces any existing parent with a new Alarm-type event; it writes the field directly,
        ' so the Identifier stamping in the NotifyEvent_Parent setter does not run.
        Me._NotifyEvent_Parent = New NotifyEvent
        _NotifyEvent_Parent.EventType = NMApp.service.EventTypes.Alarm
    End Sub

    Public ReadOnly Property AlertTypeString() As String
        Get
            ' Underscores become spaces: Maximum_Time_In_Zone reads as "Maximum Time In Zone".
            Return _AlertType.ToString.Replace("_", " ")
        End Get
    End Property

    Public Function ContainsMemberGroupPk(ByVal mgpk As Integer) As Boolean
        ' Parsed only on the first call; the cached list is reused afterwards even if
        ' MemberGroupPKs changes.
        If _membpklist Is Nothing Then
            _membpklist = CR.PropertyConverter.GetIntlistFromString(_MemberGroupPKs)
        End If
        Return _membpklist.Contains(mgpk)
    End Function

    Public Function ContainsZonepk(ByVal zpk As Integer) As Boolean
        ' Same one-time parse and cache as ContainsMemberGroupPk, applied to ZonePKs.
        If _Zonepklist Is Nothing Then
            _Zonepklist = CR.PropertyConverter.GetIntlistFromString(_ZonePKs)
        End If
        Return _Zonepklist.Contains(zpk)
    End Function

    Public Function ShouldRemoveFromId(ByVal nid As String) As Boolean
        ' A non-empty ReverseIdentifier on the parent event decides the answer; otherwise the
        ' original message's NEReverseIdentifier is compared, and with neither available the
        ' Nothing result converts to False.
        If _NotifyEvent_Parent IsNot Nothing Then
            If _NotifyEvent_Parent.ReverseIdentifier <> "" Then
                Return _NotifyEvent_Parent.ReverseIdentifier = nid
            End If
        End If

        If OriginalCurrentMessage IsNot Nothing Then
            Return OriginalCurrentMessage.NEReverseIdentifier = nid
        End If
        Return Nothing

    End Function
    ''' <summary>
    ''' Message set by callers; it supplies NotifyIdentifier and the fallback comparison in
    ''' ShouldRemoveFromId.
    ''' </summary>
    Public OriginalCurrentMessage As CurrentMessage
    Public ReadOnly Property NotifyIdentifier As String
        Get
            If OriginalCurrentMessage IsNot Nothing Then
                Return OriginalCurrentMessage.NotifyIdentifier
            End If
            Return ""
        End Get
    End Property
    Public TotalValue As Integer = 0

    Sub New()
    End Sub

    Public Property Tiers As String

    Public ReadOnly Property TotalDaysofAlert As Short
        Get
            Return _DaysAfter + _DaysBefore
        End Get
    End Property

    Public Function ContainsSensorcategory(ByVal sc As SensorCategory) As Boolean
        ' Compares the category's PrimaryKey with each entry of UserGroupPKs; a Nothing list
        ' yields False.
        If _UserGroupPKs IsNot Nothing Then
           Return StringContainsPK(_UserGroupPKs, sc.PrimaryKey)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Matches by text after trimming: for "3, 12" and pk 12 the piece " 12" is numeric, trims to
    ''' "12" and matches, while "012" would not match 12; non-numeric pieces are skipped.
    ''' </summary>
    Private Function StringContainsPK(ByVal strvalue As String, pk As Integer) As Boolean
        Dim sar() As String = strvalue.Split(","c)

        For Each foo As String In sar
            If IsNumeric(foo) Then
                If Trim(foo) = pk.ToString Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function


    Public ReadOnly Property getZonePkList() As List(Of Integer)
        Get
            ' Parsed again on each read, unlike the cached list used by ContainsZonepk.
            Return CR.PropertyConverter.GetIntlistFromString(_ZonePKs)
        End Get
    End Property

    Public Property PromptDelayInMinutes() As Integer
        Get
            If Me.PromptDelaySeconds = 0 Then
                Return 0
            Else
                ' CInt rounds halves to even: 90 seconds gives 1.5 and becomes 2, 150 seconds
                ' gives 2.5 and becomes 2; the setter stores whole minutes times 60.
                Return CInt(_PromptDelaySeconds / 60)
            End If
        End Get
        Set(value As Integer)
            _PromptDelaySeconds = value * 60
        End Set
    End Property

    Public Property AverCallTimePeriodMinutes As Short
        Get
            ' Shares PromptCount with PMWithDrawalPercentageThreshold.
            Return _PromptCount
        End Get
        Set(value As Short)
            _PromptCount = value
        End Set
    End Property

    ''' <summary>
    ''' number of seconds before the alert times out
    ''' </summary>
    Public Property AlertLimitSeconds As Integer
        Get
            ' Same field as MaxValue and PMPlayTimeThreshholdSeconds; MaxTimeinZone reads it as
            ' minutes instead.
            Return _MaxValue
        End Get
        Set(value As Integer)
            _MaxValue = value
        End Set
    End Property

    Public ReadOnly Property CMAlertType As NMApp.Sensors.CountMe.CMAlertTypes
        Get
            ' DaysBefore doubles as the CountMe alert type: 0 is promoted to 1 and the number is
            ' converted to the enum, so the default 4 gives the member whose value is 4.
            Dim ns As Integer = _DaysBefore
            If ns = 0 Then ns = 1
            Return ns
        End Get
    End Property


    Public Property PMNumberOfPlaysThreshhold() As Integer
        Get
            ' Stored in PromptDelaySeconds, so setting it also changes PromptDelay and
            ' PromptDelayInMinutes.
            Return _PromptDelaySeconds
        End Get
        Set(ByVal value As Integer)
            _PromptDelaySeconds = value
        End Set
    End Property

    Public Property PMInvestmentSizeThreshold() As Double
        Get
            Return _MaxFloat
        End Get
        Set(ByVal value As Double)
            _MaxFloat = value
        End Set
    End Property

    Public Property PMWithDrawalPercentageThreshold As Integer
        Get
            Return _PromptCount
        End Get
        Set(value As Integer)
            ' PromptCount is a Short, so a value outside that range fails the narrowing conversion
            ' here.
            _PromptCount = value
        End Set
    End Property
    <ComponentModel.DataAnnotations.Display(Name:="Number of seconds before alert times out ")>
    Public Property PMPlayTimeThreshholdSeconds As Integer
        Get
            Return _MaxValue
        End Get
        Set(value As Integer)
            _MaxValue = value
        End Set
    End Property

    Public Property PMAllMachineInvestmentThreshold() As Double
        Get
            Return _ReservedFloat1
        End Get
        Set(ByVal value As Double)
            _ReservedFloat1 = value
        End Set
    End Property

    Public Property PMOnlySequentialPlays() As Boolean
        Get
            Return _ReservedBool1
        End Get
        Set(ByVal value As Boolean)
            _ReservedBool1 = value
        End Set
    End Property

    Public Property PMHistoryTimeoutMinutes() As Integer
        Get
            ' ReservedInt1 is also read and written as MaxTimeatMachine.
            Return _ReservedInt1
        End Get
        Set(ByVal value As Integer)
            _ReservedInt1 = value
        End Set
    End Property


    Public Property PmAlertGapMaxMinutes As Integer
        Get
            ' Reservedint2 (default 900) is also MinumumBreakMinsReset; both names read and write
            ' the same value.
            Return Reservedint2
        End Get
        Set(value As Integer)
            Reservedint2 = value
        End Set
    End Property

    Public Property MinumumBreakMinsReset As Integer
        Get
            Return _Reservedint2
        End Get
        Set(value As Integer)
            _Reservedint2 = value
        End Set
    End Property


    Public Property MaxTimeatMachine As Integer
        Get

            Return _ReservedInt1
        End Get
        Set(value As Integer)
            _ReservedInt1 = value
        End Set
    End Property

    ''' <summary>
    ''' if a smachineid is found set a current message's machineid and name from this
    ''' </summary>
    ''' <param name="cm"></param>
    ''' <returns>True if a machineid is set</returns>
    Public Function SetMsgmachineId(cm As CurrentMessage) As Boolean

        Dim id As String
        id = SMachineID
        ' A non-empty SMachineID sets the string ID and sets the numeric ID only when it parses,
        ' so a non-numeric ID leaves the message's previous Machine_ID in place; an empty one
        ' clears both.
        If id <> "" Then
            cm.Machine_IDString = id
            If IsNumeric(id) Then
                cm.Machine_ID = CInt(id)
            End If
            Return True
        Else
            cm.Machine_ID = 0
            cm.Machine_IDString = ""
        End If
        Return False
    End Function

    ''' <summary>
    ''' Property-name strings reached through the shared Prop instance, letting callers name a
    ''' property without a literal; each value matches its field name.
    ''' </summary>
    Public Class XProp
        Inherits PropListBase

        Public AlertType As String = "AlertType"
        Public MaxValue As String = "MaxValue"
        Public ZonePKs As String = "ZonePKs"
        Public NotifyPKs As String = "NotifyPKs"
        Public UserGroupPKs As String = "UserGroupPKs"
        Public NotifyEvent_Parent As String = "NotifyEvent_Parent"
        Public PromptCount As String = "PromptCount"
        Public PromptDelaySeconds As String = "PromptDelaySeconds"
        Public MemberGroupPKs As String = "MemberGroupPKs"
        Public DaysBefore As String = "DaysBefore"


        Public DaysAfter As String = "DaysAfter"
        Public MaxFloat As String = "MaxFloat"
        Public ReservedInt1 As String = "ReservedInt1"
        Public Reservedint2 As String = "Reservedint2"

        Public ReservedFloat1 As String = "ReservedFloat1"
        Public CustomNo As String = "CustomNo"
        Public SMachineID As String = "SMachineID"

    End Class
End Class
End Namespace
