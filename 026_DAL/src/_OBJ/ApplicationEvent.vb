' Records one application event as a row of the ApplicationEvents table keyed by
' ApplicationEvent_ID: its type, acting and authorising users, free-text info, creation time, and
' comma-separated key lists of zones, notify events, user groups and service devices. The key
' lists are stored as raw strings, and their readable names exist only after the caller passes
' lookup dictionaries to SetZoneNames, SetNotifyGroups, SetUserGroups or SetDevices. DisplayInfo
' then picks the resolved names or the info text according to the event type.
Imports System.Collections.Generic
Imports SQLLib

Namespace OBJ


    Public Class ApplicationEvent
    Inherits SqlObject
#Region " object/property definition neccessary to call the DAL "

    ''' <summary>
    ''' Created on the first read of Prop and shared by all instances.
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

        Public Overrides ReadOnly Property GetTableName() As String
            Get
                Return "ApplicationEvents"
            End Get
        End Property
        Public Overrides ReadOnly Property PrimaryKeyName() As String
            Get
                Return "ApplicationEvent_ID"
            End Get
        End Property
#End Region

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Comma-separated device keys that SetDevices resolves to names.
        ''' </summary>
        Private _ServiceDevicePKS As String = ""
        Public Property ServiceDevicePKS As String
            Get
                Return _ServiceDevicePKS
            End Get
            Set(value As String)
                _ServiceDevicePKS = value
            End Set
        End Property


        Private _UserGroupPks As String = ""
    Public Property UserGroupPks() As String
        Get
            Return _UserGroupPks
        End Get
        Set(ByVal Value As String)
            _UserGroupPks = Value
        End Set
    End Property


        ''' <summary>
        ''' Comma-separated notify-event keys that SetNotifyGroups maps to their notification
        ''' groups.
        ''' </summary>
        Private _NotifyPks As String = ""
    Public Property NotifyPks() As String
        Get
            Return _NotifyPks
        End Get
        Set(ByVal Value As String)
            _NotifyPks = Value
        End Set
    End Property


        Private _Zonespks As String = ""

    Public Property Zonespks() As String
        Get
            Return _Zonespks
        End Get
        Set(ByVal Value As String)
            _Zonespks = Value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to the local time at construction, so a new event is timestamped when the object is
    ''' created.
    ''' </summary>
    Private _Date_Time As Date = Now
    Public Property Date_Time() As Date
        Get
            Return _Date_Time
        End Get
        Set(ByVal Value As Date)
            _Date_Time = Value
        End Set
    End Property


    Protected _EventType As NMApp.Reports.AppEvents

    Public Overridable Property EventType() As NMApp.Reports.AppEvents
        Get
            Return Me._EventType
        End Get
        Set(ByVal Value As NMApp.Reports.AppEvents)
            Me._EventType = Value
        End Set
    End Property

    Protected _NMUser_Parent As NMUser


    Protected _NMUser_Auth_Parent As NMUser


    Protected _EventInfo As String


    ''' <summary>
    ''' Kept in step with AuthNMUser_Parent only when a non-Nothing user is assigned; clearing the
    ''' parent leaves the old ID.
    ''' </summary>
    Private _AuthNMUser_ID As Integer

    Public Overridable Property NMUser_Parent() As NMUser
        Get
            Return _NMUser_Parent
        End Get
        Set(ByVal Value As NMUser)
            _NMUser_Parent = Value
        End Set
    End Property

    Public Overridable Property EventInfo() As String
        Get
            Return _EventInfo
        End Get
        Set(ByVal Value As String)
            _EventInfo = Value
        End Set
    End Property

    Public Shared ReadOnly Property DB As DAL.Serv.ApplicationEventSv
        Get
            Return Serv.ApplicationEventSv.Inst
        End Get
    End Property

    Public Overridable Property AuthNMUser_ID() As Integer
        Get
            Return _AuthNMUser_ID
        End Get
        Set(ByVal Value As Integer)
            _AuthNMUser_ID = Value
        End Set
    End Property


    Public Overridable Property AuthNMUser_Parent() As NMUser
        Get
            Return _NMUser_Auth_Parent
        End Get
        Set(ByVal Value As NMUser)
            _NMUser_Auth_Parent = Value

            If Value IsNot Nothing Then
                _AuthNMUser_ID = Value.PrimaryKey
            End If
        End Set
    End Property

    Public ReadOnly Property Date_TimeString() As String
        Get
            Return NMApp.Formatting.DateFMT.DateandTime(_Date_Time)
        End Get
    End Property

    Public ReadOnly Property EventTypeString() As String
        Get
            ' Underscores become spaces, e.g. NotifyGp_Edit reads as "NotifyGp Edit".
            Return _EventType.ToString.Replace("_", " ")
        End Get
    End Property


    Public Sub SetZoneNames(ByVal dict As Dictionary(Of Integer, Zone))
        ' Resolves Zonespks against the given zone dictionary; SetZoneName below sets the text
        ' directly instead.
        _ZoneNames = GetNameStrings(Of Zone)(dict, _Zonespks)

    End Sub

    Public Sub SetZoneName(ByVal name As String)
        _ZoneNames = name
    End Sub


    ''' <summary>
    ''' Splits on commas whatever delimiter is passed; the delimiter only joins the output.
    ''' Non-numeric pieces and keys absent from the dictionary are skipped, and order and repeats
    ''' follow the input: "3,x,7,3" with 3 and 7 present gives the name of 3, the name of 7, then
    ''' the name of 3 again. An empty string yields "".
    ''' </summary>
    Public Shared Function GetNameStrings(Of t As {GPI.IPK, GPI.IDisplayFieldObject})(ByVal dict As Dictionary(Of Integer, t), ByVal strvalue As String, Optional ByVal delimiter As String = ",") As String
        Dim sar() As String = strvalue.Split(","c)
        Dim i As Integer

        Dim retstring As String = ""
        Dim no_ As t

        For Each foo As String In sar
            If IsNumeric(foo) Then
                i = CInt(foo)
                If dict.ContainsKey(i) Then
                    no_ = dict(i)
                    If retstring = "" Then
                        retstring = no_.DisplayName
                    Else
                        retstring = retstring & delimiter & no_.DisplayName
                    End If

                End If

            End If

        Next
        Return retstring
    End Function

    Private _ZoneNames As String
    Public ReadOnly Property ZoneNames() As String
        Get
            Return _ZoneNames
        End Get
    End Property

    Public Sub SetNotifyGroups(Of t As {NotifyEvent})(dict As Dictionary(Of Integer, t))

        ' Collects each distinct NotifyGroup_Parent of the listed notify events, e.g. keys "4,9"
        ' whose events share one group yield a single entry; unknown keys are skipped.
        Dim sar() As String = _NotifyPks.Split(","c)
        Dim i As Integer

        Dim retstring As String = ""
        Dim no_ As NotifyEvent

        For Each foo As String In sar
            If IsNumeric(foo) Then
                i = CType(foo, Integer)
                If dict.ContainsKey(i) Then
                    no_ = dict(i)
                    ' Created only on the first match, so the list stays Nothing when no key
                    ' resolves; repeated calls add to it rather than replacing it.
                    If _Notificationgroups Is Nothing Then
                        _Notificationgroups = New List(Of NotifyGroup)
                    End If

                    If Not _Notificationgroups.Contains(no_.NotifyGroup_Parent) Then
                        _Notificationgroups.Add(no_.NotifyGroup_Parent)
                    End If

                End If

            End If
        Next
    End Sub
    Private _Notificationgroups As List(Of NotifyGroup)
    Public ReadOnly Property NotificationgroupNames As String
        Get
            Return CR.PropertyConverter.GetNamesFromList(_Notificationgroups)
        End Get

    End Property

    Public Sub SetUserGroups(dict As Dictionary(Of Integer, UserGroup))
        ' Replaces the list on each call, unlike SetNotifyGroups, which adds to its list.
        _UserGroups = CR.PropertyConverter.GetList(dict, _UserGroupPks)
    End Sub
    Private _UserGroups As List(Of UserGroup)
    Public ReadOnly Property UsergroupNames As String
        Get
            Return CR.PropertyConverter.GetNamesFromList(_UserGroups)
        End Get
    End Property


    Public ReadOnly Property DisplayInfo As String
        Get
            ' Zone, notify-group and user-group edits show the resolved names, which stay unset
            ' until the matching Set method has run; other events show EventInfo.
            Select Case EventType
                Case NMApp.Reports.AppEvents.NotifyGp_Edit
                    Return NotificationgroupNames
                Case NMApp.Reports.AppEvents.UserGroup_Edit
                    Return UsergroupNames
                Case NMApp.Reports.AppEvents.Zone_Edit
                    Return ZoneNames
                Case Else
                    Return EventInfo
            End Select
        End Get
    End Property


    Public Sub SetDevices(ByVal dict As Dictionary(Of Integer, ServiceDevice), dictas As Dictionary(Of Integer, AnaSensor))

        ' Sensor events resolve ServiceDevicePKS against the AnaSensor dictionary and all other
        ' events against the ServiceDevice dictionary; names are joined with spaces.
        Select Case _EventType
            Case NMApp.Reports.AppEvents.Sensor_Add, NMApp.Reports.AppEvents.Sensor_Del, NMApp.Reports.AppEvents.Sensor_Edit, NMApp.Reports.AppEvents.Sensor_View

                _SeviceDeviceNames = CR.PropertyConverter.GetNameStrings(Of AnaSensor)(dictas, _ServiceDevicePKS, " ")
            Case Else
                _SeviceDeviceNames = CR.PropertyConverter.GetNameStrings(Of ServiceDevice)(dict, _ServiceDevicePKS, " ")
        End Select


    End Sub
    Private _SeviceDeviceNames As String

    Public ReadOnly Property SeviceDeviceNames As String
        Get
            Return _SeviceDeviceNames
        End Get
    End Property

        ''' <summary>
        ''' Property-name strings reached through Prop; each value matches its field name.
        ''' </summary>
        Public Class XProp
        Inherits PropListBase


        Public EventType As String = "EventType"
        Public NMUser_Parent As String = "NMUser_Parent"
        Public AuthNMUser_Parent As String = "AuthNMUser_Parent"
        Public EventInfo As String = "EventInfo"
        Public Date_Time As String = "Date_Time"

        Public Zonespks As String = "Zonespks"
        Public NotifyPks As String = "NotifyPks"
        Public UserGroupPks As String = "UserGroupPks"
        Public ServiceDevicePKS As String = "ServiceDevicePKS"

    End Class
    End Class
End Namespace
