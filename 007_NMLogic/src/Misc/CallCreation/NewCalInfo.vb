' Holds the choices for creating a call: the user, the notification event and the machine, given
' as an object or as a number. The zone comes from the zone sequence that contains the machine
' number when one matches, and otherwise from the machine's own zone. Setting MachineNumber
' rescans ZSList, so ZSList must be set first; changing the list later does not redo the match.
' Setters raise a change for ZoneName so bound displays refresh, and the Required attributes give
' the messages used when the user or the event is missing.
Imports DAL.OBJ
Imports DORMERIX.Objects
Imports Domain
Imports System.ComponentModel.DataAnnotations

Namespace Misc.CallCreation
Public Class NewCalInfo
    Inherits ValidityObject

    Private _UserAvailable_Parent As UserAvailable
    Private _ZSList As List(Of ZoneSequence)
    Private _NotifyEvent_Parent As NotifyEvent
    Private _NMMachine_Parent As NMMachine
    Private _MachineNumber As Integer
    Private _ZoneSequence_parent As ZoneSequence
    Public Sub New()
    End Sub
    <Required(ErrorMessage:="Please choose a user")>
    Public Property UserAvailable_Parent() As UserAvailable
        Get
            Return _UserAvailable_Parent
        End Get
        Set(ByVal Value As UserAvailable)
            _UserAvailable_Parent = Value
        End Set
    End Property
    Public Property ZSList() As List(Of ZoneSequence)
        Get
            Return _ZSList
        End Get
        Set(ByVal Value As List(Of ZoneSequence))
            _ZSList = Value
        End Set
    End Property
    ''' <summary>
    ''' A matched zone sequence takes priority over the machine. With neither, the result is
    ''' Nothing.
    ''' </summary>
    Public ReadOnly Property Zone_Parent As Zone
        Get
            If (ZoneSequence_parent Is Nothing) Then
                If (Not _NMMachine_Parent Is Nothing) Then Return _NMMachine_Parent.Zone_Parent
            Else
                Return ZoneSequence_parent.Zone_Parent
            End If
            Return Nothing
        End Get
    End Property
    <Required(ErrorMessage:="Please choose a notification event")>
    Public Property NotifyEvent_Parent() As NotifyEvent
        Get
            Return _NotifyEvent_Parent
        End Get
        Set(ByVal Value As NotifyEvent)
            _NotifyEvent_Parent = Value
        End Set
    End Property

    Public Property NMMachine_Parent() As NMMachine
        Get
            Return _NMMachine_Parent
        End Get
        Set(ByVal Value As NMMachine)
            _NMMachine_Parent = Value
            OnValueChanged("ZoneName")

        End Set
    End Property


    Public Property MachineNumber() As Integer
        Get
            Return _MachineNumber
        End Get
        Set
            _MachineNumber = Value
            ' The sequence is resolved before the change is raised, so anything reading ZoneName
            ' sees the new zone.
            setzonefromMachine()
            OnValueChanged("ZoneName")
        End Set
    End Property

    Public ReadOnly Property ZoneSequence_parent As ZoneSequence
        Get
            Return _ZoneSequence_parent
        End Get
    End Property

    ''' <summary>
    ''' The first sequence that contains the number wins. No list or no match clears the field, so a
    ''' match from an earlier number does not linger.
    ''' </summary>
    Private Sub setzonefromMachine()

        If (ZSList IsNot Nothing) Then
            For Each zs In ZSList
                If zs.Contains(MachineNumber) Then
                    _ZoneSequence_parent = zs
                    Return
                End If
            Next
        End If
        _ZoneSequence_parent = Nothing
        Return
    End Sub

    Public ReadOnly Property ZoneName() As String
        Get
            If (Not Zone_Parent Is Nothing) Then
                Return Zone_Parent.ZoneName
            End If
            Return ""
        End Get
    End Property
    Public Function Findzone(ByRef serr As String) As Zone
        Return Nothing
    End Function
    Public Sub CheckUserisinZone(ByRef serr As String)
        If Not Me.Zone_Parent Is Nothing Then
            ' A user must be chosen first. The user's Zones text is a CSV list of zone keys, each
            ' compared with this zone's key.
            Dim lstusr = CR.CSV.Converter.Getlist(Me.UserAvailable_Parent.Zones)

            For Each l In lstusr
                If l = Me.Zone_Parent.PrimaryKey Then Return
            Next
            ' serr is written only on failure; on a match the method returns and leaves it
            ' unchanged, so callers should clear it first.
            serr = Me.UserAvailable_Parent.NMUserName & " is not logged into " & Me.ZoneName
        Else
            serr = "Zone not found"
        End If
    End Sub

    Public Function GetZoneError() As String
        ' The machine counts as set if the number is nonzero or a machine object is assigned.
        ' Number 0 and no machine gives "Machine not set"; number 12 with no matching sequence and
        ' no machine gives "No zone found for machine".
        If Me.MachineNumber <> 0 Or Not Me.NMMachine_Parent Is Nothing Then
            If Me.Zone_Parent Is Nothing Then
                Return "No zone found for machine"
            End If
        Else
            Return "Machine not set"
        End If
        Return ""
    End Function
End Class
End Namespace
