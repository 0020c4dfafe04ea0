' Maps a notification rule to the CMENotifications table, keyed by CMENotification_ID, with its
' time window, message fields and the zones it watches. The group, escalation group and event name
' have no storage of their own. They are read and written through NotifyEvent_Parent, so they take
' effect only once that event is set. ContainsTime checks a moment against the StartTime–EndTime
' window by time of day. The watched zones arrive as the ZonePKs string: SetZoneList builds
' CmeZone_List from it and a dictionary, and UpdateCmeZonelist later swaps in newer CMeZone
' instances by ZoneId.
Imports System.Data.SqlClient
Imports System.ComponentModel.DataAnnotations
Imports GPI
Namespace OBJ
Public Class CMENotification
    Inherits SQLLib.SqlObject

    Private Shared _Prop As XProp
    ''' <summary>
    ''' Created on first access and reused afterwards, so every caller shares one XProp.
    ''' </summary>
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then
                _Prop = New XProp
            End If
            Return _Prop
        End Get
    End Property
    ''' <summary>
    ''' String constants equal to the property names, so code can name a column or property without
    ''' a literal.
    ''' </summary>
    Public Class XProp
        Inherits SQLLib.PropListBase
        Public FrequencyMinutes As String = "FrequencyMinutes"
        Public StartTime As String = "StartTime"
        Public EndTime As String = "EndTime"
        Public UseCMShiftTimes As String = "UseCMShiftTimes"
        Public NotifyEvent_Parent As String = "NotifyEvent_Parent"
        Public ZonePKs As String = "ZonePKs"
        Public MsgScript As String = "MsgScript"
        Public MsgCritical As String = "MsgCritical"
    End Class
    'Declared Table Name if different from "Automatic Pluralization" of ClassName 
    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "CMENotifications"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "CMENotification_ID"
        End Get
    End Property
#Region "Event Properties"
    Public Property MsgCritical As String = ""
    Public Property MsgScript As Object = ""
    Public Property ZonePKs As String = ""
    Public Property UseCMShiftTimes As Boolean

    <Required(ErrorMessage:="Please choose a notification event")>
    Public Property NotifyEvent_Parent As NotifyEvent
    ''' <summary>When time restricted what is minimum minutes between notifications</summary>
    Protected _FrequencyMinutes As System.Int32
    Public Overridable Property FrequencyMinutes() As System.Int32
        Get
            Return _FrequencyMinutes
        End Get
        Set(ByVal Value As System.Int32)
            _FrequencyMinutes = Value
        End Set
    End Property

    ''' <summary>When does notification start</summary>
    Protected _StartTime As System.DateTime = GPI.Dates.Standard.EMPTYDATE
    Public Overridable Property StartTime() As System.DateTime
        Get
            Return _StartTime
        End Get
        Set(ByVal Value As System.DateTime)
            _StartTime = Value
        End Set
    End Property

    ''' <summary>When does notification end</summary>
    Protected _EndTime As System.DateTime = GPI.Dates.Standard.EMPTYDATE
    Public Overridable Property EndTime() As System.DateTime
        Get
            Return _EndTime
        End Get
        Set(ByVal Value As System.DateTime)
            _EndTime = Value
        End Set
    End Property

#End Region
    Public Shared ReadOnly Property DB() As DAL.Serv.CMENotificationSv
        Get
            Return DAL.Serv.CMENotificationSv.Inst
        End Get
    End Property

#Region "Nav Properties"

    ''' <summary>
    ''' Returns an empty string, not Nothing, when no event or group is attached.
    ''' </summary>
    ReadOnly Property GroupName() As String
        Get
            If NotifyGroup_Parent IsNot Nothing Then Return NotifyGroup_Parent.DisplayName
            Return ""
        End Get
    End Property
    ReadOnly Property EscaclationGroup() As String
        Get
            If NotifyEvent_Parent IsNot Nothing Then Return NotifyEvent_Parent.EscalationGroup
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Setting this renames the attached NotifyEvent itself, so every holder of that event sees the
    ''' change. With no event, the value is dropped.
    ''' </summary>
    Property NotName() As String
        Get
            If NotifyEvent_Parent IsNot Nothing Then Return NotifyEvent_Parent.DisplayName
            Return ""
        End Get
        Set(ByVal value As String)
            If NotifyEvent_Parent IsNot Nothing Then NotifyEvent_Parent.DisplayName = value
        End Set
    End Property

    ''' <summary>
    ''' Required, yet the getter returns Nothing and the setter discards the value until
    ''' NotifyEvent_Parent is assigned, so assign the event before the group.
    ''' </summary>
    <Required(ErrorMessage:="Please choose a notification group")>
    Public Overridable Property NotifyGroup_Parent() As NotifyGroup
        Get
            If NotifyEvent_Parent IsNot Nothing Then Return NotifyEvent_Parent.NotifyGroup_Parent
            Return Nothing
        End Get
        Set(ByVal value As NotifyGroup)
            If NotifyEvent_Parent IsNot Nothing Then NotifyEvent_Parent.NotifyGroup_Parent = value
        End Set
    End Property

    ''' <summary>
    ''' Passes through to NotifyEvent_Parent like NotifyGroup_Parent, so it also needs the event set
    ''' first.
    ''' </summary>
    <Required(ErrorMessage:="Please choose an escalation group")>
    Public Overridable Property EscalationGroup_Parent() As EscalationGroup
        Get
            If NotifyEvent_Parent IsNot Nothing Then Return NotifyEvent_Parent.EscalationGroup_Parent
            Return Nothing
        End Get
        Set(ByVal value As EscalationGroup)
            If NotifyEvent_Parent IsNot Nothing Then NotifyEvent_Parent.EscalationGroup_Parent = value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Compares only times of day, so the dates are ignored, and both bounds are inclusive. With
    ''' start 08:00 and end 17:00, 12:00 gives True. With start 22:00 and end 06:00 the window wraps
    ''' midnight: 23:30 and 05:00 give True, 12:00 gives False. When UseCMShiftTimes is True, or
    ''' start and end share a time of day, no Return runs and the result is the Boolean default,
    ''' False.
    ''' </summary>
    Public Function ContainsTime(ByVal dtnow As DateTime) As Boolean
        If UseCMShiftTimes = False Then
            Dim tnow As TimeSpan = dtnow.TimeOfDay
            If _StartTime.TimeOfDay < _EndTime.TimeOfDay Then
                If tnow >= _StartTime.TimeOfDay And tnow <= _EndTime.TimeOfDay Then Return True
            ElseIf _StartTime.TimeOfDay > _EndTime.TimeOfDay Then
                If tnow >= _StartTime.TimeOfDay Or tnow <= _EndTime.TimeOfDay Then Return True
            End If
        End If
    End Function

    Public Function zonePkList() As List(Of Integer)
        Return CR.PropertyConverter.GetIntlistFromString(ZonePKs)
    End Function
#Region "Zone List"
    ''' <summary>
    ''' Starts empty, so UpdateCmeZonelist changes nothing until SetZoneList or the setter supplies
    ''' a list.
    ''' </summary>
    Private _CmeZone_List As New List(Of CMeZone)
    Public Property CmeZone_List As List(Of CMeZone)
        Get
            Return _CmeZone_List
        End Get
        Set(ByVal value As List(Of CMeZone))
            _CmeZone_List = value
        End Set
    End Property

    Public Sub SetZoneList(dict As Dictionary(Of Integer, CMeZone))
        ' Assigns a new list object, so a reference taken earlier from CmeZone_List keeps its old
        ' contents.
        _CmeZone_List = CR.PropertyConverter.GetObjectList(Of CMeZone)(dict, ZonePKs)
    End Sub

    ''' <summary>
    ''' Works in place and keeps count and order. Each entry whose ZoneId is a key of dict is
    ''' replaced by the dictionary's instance; unmatched entries stay. Because the same List object
    ''' changes, anyone holding CmeZone_List sees the new entries.
    ''' </summary>
    Public Sub UpdateCmeZonelist(dict As Dictionary(Of Integer, CMeZone))
        Dim cz As CMeZone
        For i As Integer = 0 To _CmeZone_List.Count - 1
            cz = _CmeZone_List(i)
            If dict.ContainsKey(cz.ZoneId) Then
                _CmeZone_List(i) = dict(cz.ZoneId)
            End If
        Next

    End Sub
#End Region


End Class

End Namespace
