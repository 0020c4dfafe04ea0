' Represents one row of the NotifyMachineGroups table: a named group of machines tied to a notify
' event, with the settings that decide how a cancel applies to the group. XProp and the shared
' Prop instance supply the member-name strings used for change notices and single-property saves.
' Setting NFCTagId can feed CancelMachineID, which may in turn rewrite CancelLocation and raises
' change notices for both. Saving goes through the shared NotifyMachineGroupSv instance, which DB
' and Srv both return.
Imports DAL.OBJ.NotifyMachineGroup
Imports SQLLib

Namespace OBJ

    Public Class NotifyMachineGroup : Inherits SqlObject : Implements GPI.IDisplayFieldObject

        ''' <summary>
        ''' Each field holds the name of a member as a string. CancelLocation maps to "Location",
        ''' not to its own member name.
        ''' </summary>
        Public Class XProp : Inherits SQLLib.PropListBase
            Public GroupName As String = "GroupName"
            Public NotifyEvent_Parent As String = "NotifyEvent_Parent"
            Public Notifications As String = "Notifications"
            Public NMGMachine_List As String = "NMGMachine_List"
            Public CancelMachineID As String = "CancelMachineID"
            Public CancelLocation As String = "Location"
            Public CancelBy As String = "CancelBy"
            Public CMCancel_Parent As String = "CMCancel_Parent"
            Public SetAcknowlegedState As String = "SetAcknowlegedState"
            Public NFCTagId As String = "NFCTagId"
            Public LocationType As String = "LocationType"
            Public PlayerAlertTypes As String = "PlayerAlertTypes"

        End Class

        Public Shared ReadOnly Property Prop As XProp
            Get
                ' Created on first read and reused by every later caller, so all instances share
                ' one XProp.
                If _Prop Is Nothing Then _Prop = New XProp
                Return _Prop
            End Get
        End Property : Private Shared _Prop As XProp

        Public Property LocationType As NMApp.Compliance.LocationTypes = NMApp.Compliance.LocationTypes.Location

        Public Property SetAcknowlegedState As Boolean

        ''' <summary>
        ''' Starts as an empty string, so NFCTagId reads as "" until it is set.
        ''' </summary>
        Private _NFCTagId As String = ""

        Public Property NFCTagId As String
            Get
                Return _NFCTagId
            End Get
            Set(value As String)
                _NFCTagId = value
                ' A whole-number tag ID also becomes the cancel machine ID, which can rewrite
                ' CancelLocation. Any other tag, such as "1.5", leaves both unchanged.
                Dim machineId As Integer
                If Integer.TryParse(value, machineId) Then CancelMachineID = machineId
            End Set
        End Property

        Private _CMCancel_Parent As CMCancel

        Public Property CMCancel_Parent As CMCancel
            Get
                Return _CMCancel_Parent
            End Get
            Set(value As CMCancel)
                ' The new CMCancel is told about this group before it is stored. Assigning Nothing
                ' clears the link without any call.
                If value IsNot Nothing Then value.SetMachineGroup(Me)
                _CMCancel_Parent = value
            End Set
        End Property

        Public Property CancelBy As CancelBys = CancelBys.All_In_Group

        <ComponentModel.DataAnnotations.MaxLength(100)>
        Public Property CancelLocation As String

        Protected _CancelMachineID As Integer = -1

        Public Property CancelMachineID As Long
            Get
                Return _CancelMachineID
            End Get

            Set(ByVal value As Long)
                ' CancelLocation follows the machine ID only while it is empty or Nothing, is "0",
                ' or still equals the old ID's text. For example, with ID -1 and location "",
                ' setting 42 gives location "42"; setting 43 next turns "42" into "43"; a location
                ' of "Lobby" stays unchanged.
                If CancelLocation = "" Or CancelLocation = "0" Or _CancelMachineID.ToString = CancelLocation Then CancelLocation = value.ToString
                ' Stored as Integer; CInt throws OverflowException for values outside the Integer
                ' range.
                _CancelMachineID = CInt(value)
                ' Both notices are raised even when CancelLocation did not change.
                OnValueChanged(Prop.CancelMachineID)
                OnValueChanged(Prop.CancelLocation)
            End Set
        End Property

        Protected _GroupName As String
        Public Overridable Property DisplayName As String Implements GPI.IDisplayFieldObject.DisplayName
            Get
                Return _GroupName
            End Get
            Set(ByVal Value As String)
                _GroupName = Value
            End Set
        End Property
        ''' <summary>Column GroupName of the table; the same value as DisplayName.</summary>
        Public Property GroupName As String
            Get
                Return _GroupName
            End Get
            Set(value As String)
                ' Writes go through the overridable DisplayName, so a subclass override also
                ' governs GroupName writes. Reads bypass it and return the field directly.
                DisplayName = value
            End Set
        End Property

        Protected _NotifyEvent_Parent As NotifyEvent
        Public Overridable Property NotifyEvent_Parent As NotifyEvent
            Get
                Return _NotifyEvent_Parent
            End Get
            Set(ByVal Value As NotifyEvent)
                _NotifyEvent_Parent = Value
            End Set
        End Property

        ''' <summary>
        ''' Holds comma-separated values; the attribute names NotifyEvent as the source of the
        ''' choices.
        ''' </summary>
        <Attributes.CheckComboProperty(GetType(NotifyEvent))>
        Public Property Notifications As String = ""

        Public Property NMGMachine_List As List(Of NMGMachine)

        ''' <summary>
        ''' Holds comma-separated alert types, which IscorrectPlayerAlertType reads.
        ''' </summary>
        <Attributes.CheckComboProperty(GetType(NMApp.service.PlayerAlertTypes))>
        Public Property PlayerAlertTypes As String = ""

        Public Overrides ReadOnly Property GetTableName() As String
            Get
                Return "NotifyMachineGroups"
            End Get
        End Property

        Public Overrides ReadOnly Property PrimaryKeyName() As String
            Get
                Return "NotifyMachineGroup_ID"
            End Get
        End Property

        Public Shared ReadOnly Property DB As Serv.NotifyMachineGroupSv
            Get
                ' DB and Srv return the same shared service instance.
                Return Serv.NotifyMachineGroupSv.Inst
            End Get
        End Property

        Public Shared ReadOnly Property Srv As Serv.NotifyMachineGroupSv
            Get
                Return Serv.NotifyMachineGroupSv.Inst
            End Get
        End Property

        Public ReadOnly Property Description As String Implements GPI.IDisplayFieldObject.Description
            Get
                ' Returns a constant label, regardless of the group's data.
                Return "Location"
            End Get
        End Property

        Public ReadOnly Property DisplayField() As String Implements GPI.IDisplayFieldObject.DisplayField
            Get
                ' Returns the name of the GroupName member, not its value.
                Return Prop.GroupName
            End Get
        End Property

        Public Sub SaveMe()
            Srv.SaveObject(Me)
        End Sub

        Public Sub SaveOneProperty(sprop As String)
            ' The property name is passed on unchanged; the strings in Prop are the names this
            ' class uses for its members.
            Srv.SaveObjectOneProperty(Me, sprop)
        End Sub

        Public ReadOnly Property ParentNotifications As String
            Get
                ' Draws from the cancel parent, not from Notifications; without a parent the
                ' result is an empty string.
                If CMCancel_Parent IsNot Nothing Then Return CMCancel_Parent.NotifyEventPKs
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' True when the event's PlayerAlertType is one of the group's PlayerAlertTypes.
        ''' </summary>
        Public Function IscorrectPlayerAlertType(ne As NotifyEvent) As Boolean
            ' For example, PlayerAlertTypes "1,3" and an event type of 3 give True, while 2 gives
            ' False. A Nothing event throws.
            Return CR.CSV.Converter.Getlist(PlayerAlertTypes).Contains(CInt(ne.PlayerAlertType))
        End Function

        Public Overloads Overrides Function Equals(obj As Object) As Boolean
            ' Equality is left entirely to SqlObject.
            Dim r = MyBase.Equals(obj)
            Return r
        End Function

        Public Sub New()
        End Sub

        Public Sub SetParent(obj As GPI.IPK) Implements GPI.IDisplayFieldObject.SetParent
        End Sub
    End Class


End Namespace
