' Maps one row of the PassThroughFilters table to a filter that decides whether a CurrentMessage
' is passed on. NotifyEvents and Zones hold comma-separated keys; Allow splits them once into
' cached arrays and requires the message's notify event and zone to each match its list, with an
' empty list matching everything. HasFilter switches the check off entirely. PassName labels the
' filter by its parent connection's device name, and DB returns the shared PassThroughFilterSv
' service.
Imports SQLLib
Imports DAL.Serv
Imports DAL.Interfaces

Namespace OBJ
Public Class PassThroughFilter
    Inherits SqlObject
    Implements IPassThroughFilter

#Region "Implementation of SQLObejct"
    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "PassThroughFilters"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "PassThroughFilter_ID"
        End Get
    End Property

    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp()
            Return _Prop
        End Get
    End Property
    Public Class XProp : Inherits PropListBase
        Public NotifyEvents As String = "NotifyEvents"
        Public Zones As String = "Zones"
        Public HasFilter As String = "HasFilter"
        Public DelayMs As String = "DelayMs"
        Public NMConnection_Parent As String = "NMConnection_Parent"
        Public ShouldPassthrough As String = "ShouldPassthrough"
        Public IsSelbeNorFilter As String = "IsSelbeNorFilter"
    End Class
#End Region

    ''' <summary>
    ''' Defaults to True, so a new filter has pass-through on until it is set otherwise.
    ''' </summary>
    Private _ShouldPassThrough As Boolean = True
    Public Property ShouldPassthrough As Boolean Implements IPassThroughFilter.ShouldPassthrough
        Get
            Return _ShouldPassThrough
        End Get
        Set(value As Boolean)
            _ShouldPassThrough = value

        End Set
    End Property

    ''' <summary>
    ''' Comma-separated notify event keys; an empty string leaves events unrestricted in Allow.
    ''' </summary>
    Protected _NotifyEvents As String = ""
    Public Overridable Property NotifyEvents() As String
        Get
            Return _NotifyEvents
        End Get
        Set(ByVal Value As String)
            _NotifyEvents = Value

        End Set

    End Property


    ''' <summary>
    ''' Comma-separated zone IDs, applied the same way to the message's Zone_ID.
    ''' </summary>
    Protected _Zones As String = ""
    Public Overridable Property Zones() As String
        Get
            Return _Zones
        End Get
        Set(ByVal Value As String)
            _Zones = Value
        End Set


    End Property

    Protected _HasFilter As Boolean
    Public Overridable Property HasFilter() As Boolean Implements IPassThroughFilter.HasFilter
        Get
            Return _HasFilter
        End Get
        Set(ByVal Value As Boolean)
            _HasFilter = Value
        End Set


    End Property

    Protected _DelayMs As Integer
    Public Overridable Property DelayMs() As Integer Implements IPassThroughFilter.DelayMs
        Get
            Return _DelayMs
        End Get
        Set(ByVal Value As Integer)
            _DelayMs = Value
        End Set


    End Property

    Protected _NMConnection_Parent As NMConnection
    Public Overridable Property NMConnection_Parent() As NMConnection
        Get
            Return _NMConnection_Parent
        End Get
        Set(ByVal Value As NMConnection)
            _NMConnection_Parent = Value
        End Set

    End Property
    ''' <summary>
    ''' Split forms of NotifyEvents and Zones, filled on the first Allow call with HasFilter on and
    ''' then kept, so later changes to those strings are not seen by Allow on this instance.
    ''' </summary>
    Private _sarrNotify() As String
    Private _sarrZones() As String

    Public Overridable Property IsSelbeNorFilter As Boolean

    Shared ReadOnly Property DB As PassThroughFilterSv
        Get
            Return PassThroughFilterSv.Inst
        End Get
    End Property

    ''' <summary>
    ''' A filter with no parent connection is the SelbeNor filter.
    ''' </summary>
    ReadOnly Property PassName As String
        Get
            If _NMConnection_Parent Is Nothing Then
                Return "SelbeNor"
            Else
                Return _NMConnection_Parent.DeviceName
            End If

        End Get
    End Property

    ''' <summary>
    ''' whether filter allows the passthrough of this call
    ''' </summary>
    ''' <param name="cm"></param>
    Public Function Allow(cm As CurrentMessage) As Boolean Implements IPassThroughFilter.Allow
        ' With HasFilter off every message passes and the lists are never split.
        If Not HasFilter Then Return True


        If _sarrZones Is Nothing Then _sarrZones = _Zones.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
        If _sarrNotify Is Nothing Then _sarrNotify = _NotifyEvents.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)

        ' Keys are compared as exact strings after CStr, so an entry written " 7" does not match
        ' zone 7. Both tests must pass: Zones "3,7" with NotifyEvents "" passes a zone 7 message
        ' of any event and rejects zone 5.
        If _sarrNotify.Count = 0 OrElse _sarrNotify.Contains(CStr(cm.NotifyEventPK)) Then
            If _sarrZones.Count = 0 OrElse _sarrZones.Contains(CStr(cm.Zone_ID)) Then
                Return True
            End If
        End If

        Return False

    End Function
End Class

End Namespace
