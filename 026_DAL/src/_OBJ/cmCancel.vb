' Defines a cancellation rule stored in the CMCancels table and decides, for each removed
' CurrentMessage, whether a cancel record is written. An All_Machines rule matches by a
' comma-separated list of notify event IDs, while MachineGroup and ScanMatchesFromMachine rules
' match by their parent NotifyMachineGroup. ShouldCreateCancel applies that test, and
' CreateCancelDataSave then writes a CMCancelData row. SName and DisplayName share one field, and
' the parent group link is made two-way when it is set through its property.
Imports SQLLib
Imports SQLLib.Attributes
Imports GPI
Imports NMApp.Data
Imports DAL.Interfaces
Imports DAL.Serv
Imports CR

Namespace OBJ


Public Class CMCancel
    Inherits SqlObject
    Implements IDisplayFieldObject


#Region "Property List"
    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property

    Public Class XProp
        Inherits PropListBase

        Public NotifyMachineGroup_Parent As String = "NotifyMachineGroup_Parent"
        Public CancelType As String = "CancelType"
        Public NotifyEventPKs As String = "NotifyEventPKs"
        Public SetAcknowlegedState As String = "SetAcknowlegedState"
        Public CloseCallType As String = "CloseCallType"
        Public SName As String = "SName"
        Public Definition_List As String = "Definition_List"
    End Class
#End Region

#Region " Class Properties"

    Public Property Definition_List As List(Of Definition)

    Private _SName As String
    Public Property DisplayName As String Implements IDisplayFieldObject.DisplayName
        Get
            Return _SName
        End Get
        Set(value As String)
            _SName = value
        End Set
    End Property
    ''' <summary>Column SName of the table; the same value as DisplayName.</summary>
    Public Property SName As String
        Get
            Return _SName
        End Get
        Set(value As String)
            ' Routed through DisplayName, so both names read the same _SName value.
            DisplayName = value
        End Set
    End Property

    Private _CloseCallType As NMApp.Machines.CloseCallTypes = NMApp.Machines.CloseCallTypes.Cancellation
    Public Property CloseCallType As NMApp.Machines.CloseCallTypes
        Get
            Return _CloseCallType
        End Get
        Set(value As NMApp.Machines.CloseCallTypes)
            _CloseCallType = value
        End Set
    End Property

    Public Property SetAcknowlegedState As Boolean = False

#End Region

#Region "Parent Class links"
    Private _NotifyEventPKs As String
    ''' <summary>
    ''' Setting the list raises OnValueChanged with this property's name, and AddNotifyEvent
    ''' triggers it too because it writes through this property.
    ''' </summary>
    <CheckComboProperty(GetType(NotifyEvent))>
    Public Property NotifyEventPKs As String
        Get
            Return _NotifyEventPKs
        End Get
        Set(value As String)
            _NotifyEventPKs = value
            Me.OnValueChanged(Prop.NotifyEventPKs)
        End Set
    End Property

    Public Property CancelType As CancelTypes = CancelTypes.All_Machines

    Private _NotifyMachineGroup_Parent As NotifyMachineGroup
    Public Property NotifyMachineGroup_Parent As NotifyMachineGroup
        Get
            Return _NotifyMachineGroup_Parent
        End Get
        Set(value As NotifyMachineGroup)
            _NotifyMachineGroup_Parent = value
            ' Also points the group back at this rule; SetMachineGroup further down sets only this
            ' side.
            If value IsNot Nothing Then value.CMCancel_Parent = Me
        End Set
    End Property
#End Region

    Public Shared ReadOnly Property DB As CMCancelSv
        Get
            Return CMCancelSv.Inst
        End Get
    End Property

    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "CMCancels"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "CMCancel_ID"
        End Get
    End Property

    Public ReadOnly Property CloseCallTypeString As String
        Get
            ' Empty unless SetAcknowlegedState is on; otherwise it is the enum name with
            ' underscores shown as spaces.
            If SetAcknowlegedState Then Return CloseCallType.ToString.Replace("_", " ")
            Return ""
        End Get
    End Property

    Public ReadOnly Property DisplayField As String Implements IDisplayFieldObject.DisplayField
        Get
            ' Returns the name of the property to display, "SName", not its value.
            Return Prop.SName
        End Get
    End Property

    Public ReadOnly Property Description As String Implements IDisplayFieldObject.Description
        Get
            Return "Cancellation Machine"
        End Get
    End Property

    Public ReadOnly Property CancelTypeString As String
        Get
            Return CancelType.ToString.Replace("_", " ")
        End Get
    End Property

    Public Shared ReadOnly Property Srv As CMCancelSv
        Get
            Return CMCancelSv.Inst
        End Get
    End Property

    Public Sub SaveMe()
        Srv.SaveObject(Me)
    End Sub

    Public Sub SaveOneProperty(sprop As String)
        Srv.SaveObjectOneProperty(Me, sprop)
    End Sub

    Public ReadOnly Property NotifyMachineGroupPK As Integer
        Get
            If NotifyMachineGroup_Parent IsNot Nothing Then Return CInt(NotifyMachineGroup_Parent.PrimaryKey)
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Removals by escalation never create a cancel. All_Machines matches when the message's notify
    ''' event ID is in NotifyEventPKs, so "4,9" matches event 9. MachineGroup and
    ''' ScanMatchesFromMachine need a removal by notify machine group whose group key equals this
    ''' rule's key. CMRemoveByGameStatusChange and CreditCancel return False here.
    ''' </summary>
    Public Overridable Function ShouldCreateCancel(cm As CurrentMessage) As Boolean
        If cm.RemoveByType = CurrentMessage.RemoveByTypes.Escalation Then Return False

        Select Case CancelType
            Case CancelTypes.All_Machines
                Dim pks As List(Of Integer) = CSV.Converter.Getlist(NotifyEventPKs)
                If pks.Contains(cm.NotifyEventPK) Then Return True
            Case CancelTypes.MachineGroup, CancelTypes.ScanMatchesFromMachine
                If cm.RemoveByType = CurrentMessage.RemoveByTypes.NotifyMachineGroup Then
                    If cm.NotifyMachineGroup_Parent IsNot Nothing Then
                        If NotifyMachineGroupPK = cm.NotifyMachineGroupPK Then Return True
                    End If
                End If
        End Select

        Return False
    End Function

    ''' <summary>
    ''' Writes one CMCancelData row stamped with the current local time. The message is the
    ''' CMRemove's DefinitionResult, or empty when cmr is Nothing. The group ID is this rule's group
    ''' key, or 0 with no group, and NMUser_ID is set only when the message has an available user.
    ''' </summary>
    Public Overridable Sub CreateCancelDataSave(cm As CurrentMessage, cmr As CMRemove)
        Dim cd As New CMCancelData
        cd.MachineId = cm.Machine_ID
        cd.CancelDate = Now
        Dim msg As String = ""
        If cmr IsNot Nothing Then msg = cmr.DefinitionResult
        cd.CancelMessage = msg
        cd.NotifyMachineGroup_ID = NotifyMachineGroupPK
        If cm.RemoveByType = CurrentMessage.RemoveByTypes.NotifyMachineGroup Then cd.NotifyMachineGroup_ID = NotifyMachineGroupPK
        If cm.UserAvailable_Parent IsNot Nothing Then cd.NMUser_ID = cm.UserAvailable_Parent.NMUserPK
        cd.NotifyEvent_ID = cm.NotifyEventPK
        cd.SaveMe()
    End Sub

    Public ReadOnly Property MachineIdDisplayString As String
        Get
            ' Shows the group's cancel machine ID only for group-based rules whose group cancels
            ' by the main cancel button; every other case gives empty text.
            If CancelType = CancelTypes.All_Machines Then Return ""
            If CancelType = CancelTypes.MachineGroup OrElse CancelType = CancelTypes.ScanMatchesFromMachine Then
                Dim nmg As NotifyMachineGroup = NotifyMachineGroup_Parent
                If nmg IsNot Nothing Then
                    If nmg.CancelBy = CancelBys.Main_Cancel_Button Then Return nmg.CancelMachineID.ToString
                    Return ""
                End If
            End If
            Return ""
        End Get
    End Property

    Public ReadOnly Property NotifyMachineGroupName As String
        Get
            If CancelType = CancelTypes.MachineGroup OrElse CancelType = CancelTypes.ScanMatchesFromMachine Then
                If NotifyMachineGroup_Parent IsNot Nothing Then Return NotifyMachineGroup_Parent.DisplayName
            End If
            Return ""
        End Get
    End Property

    Public Sub AddNotifyEvent(ne As NotifyEvent)
        ' Appends the event's key with a comma separator, so adding 5 and then 8 to "" gives
        ' "5,8", and adding the same event twice keeps both copies. A Nothing list compares equal
        ' to "" in VB, so it starts without a leading comma.
        If NotifyEventPKs = "" Then
            NotifyEventPKs &= ne.PrimaryKey.ToString
        Else
            NotifyEventPKs = NotifyEventPKs & "," & ne.PrimaryKey.ToString
        End If
    End Sub

    Public Sub SetMachineGroup(mg As NotifyMachineGroup)
        _NotifyMachineGroup_Parent = mg
    End Sub

    Public ReadOnly Property HasDefinitions As Boolean
        Get
            ' Loads the definitions from the database on the first read when the list is Nothing
            ' and keeps them; after that, the stored list is used as it is.
            If Definition_List IsNot Nothing Then Return Definition_List.Count > 0
            Definition_List = Definition.DB.ZGetFromCancelParent(Me)
            Return Definition_List.Count > 0
        End Get
    End Property

    ''' <summary>
    ''' Values are fixed explicitly and start at 2.
    ''' </summary>
    Public Enum CancelTypes
        All_Machines = 2
        MachineGroup = 3
        CMRemoveByGameStatusChange = 4
        CreditCancel = 5
        ''' <summary>A MachineGroup rule locked to its own machines: a scan at the group's tag closes only calls from the group's machines.</summary>
        ScanMatchesFromMachine = 6
    End Enum

    Public Sub SetParent(obj As GPI.IPK) Implements GPI.IDisplayFieldObject.SetParent
    End Sub
End Class
End Namespace
