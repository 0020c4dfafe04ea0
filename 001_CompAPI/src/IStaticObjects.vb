Public Interface IPKlongObject
    Property ID() As Long
End Interface
    Public Interface IPKIntObject
    Property ID() As Integer
End Interface

Public Interface IAlertHistoryObject
    ReadOnly Property AlertDateTime() As Date
    ReadOnly Property AlertData() As String
    ReadOnly Property AlertType() As String
    ''' <summary>
    ''' CompIncindent_ID and HasImage are the only settable members; the alert content itself is
    ''' read-only.
    ''' </summary>
    Property CompIncindent_ID() As Long
    Property HasImage() As Boolean
End Interface

''' <summary>
''' SName and ID come through INameId, as TestLocations implements INameId.SName and
''' IPKIntObject.ID.
''' </summary>
''' <summary>
''' A row with an integer key and a display name (locations, behaviours, behaviour types, notify
''' events).
''' </summary>
Public Interface INameId
    Inherits IPKIntObject
    Property SName() As String
End Interface
Public Interface IBehaviour
    Inherits INameId
End Interface
Public Interface IBehaviourType
    Inherits INameId
End Interface
Public Interface ILocation
    Inherits INameId
    ReadOnly Property ErrorStatus() As String

End Interface
Public Interface IMemberMachineInfo
    ReadOnly Property MemberId() As String
    ReadOnly Property MachineId() As String
    ReadOnly Property ErrorStatus() As String
End Interface
