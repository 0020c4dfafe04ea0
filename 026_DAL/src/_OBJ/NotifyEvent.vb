' Models a notification event row of the NotifyEvents table and links it to a notify group, an
' escalation group, a user group, a reverse event and an image child. The Dispath_Complete switch
' controls much of the behaviour. When it is Off, the notify and escalation group getters return
' Nothing, AllowDelete reports NoUserDelete, the reverse event can be neither read nor set, and
' group validation passes; the backing fields are left intact. Selection state is kept in step
' with NotifyGroup through the afterclick flag. MobileEventType is a bit mask that AppEventTypes
' converts to and from a comma-separated list of names.
Imports System.ComponentModel.DataAnnotations
Imports System.Drawing
Imports DAL.Serv
Imports GPI
Imports NMApp
Imports NMApp.MobileApp
Imports SQLLib.InitOld

Namespace OBJ
''' <summary>
''' The group references (notify, escalation and user group) and the image child are
''' NonSerialized, so serializing an event never carries its groups or image with it.
''' </summary>
<Serializable()>
Public Class NotifyEvent
    Inherits SQLLib.SqlObject
    Implements IDisplayFieldObject
    Implements IIDentifierObject
    Implements ICloneable
    Implements IImagObject
    Implements IComparable
    Implements Reports.IDisplaySelected

    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "NotifyEvents"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "NotifyEvent_ID"
        End Get
    End Property

    <NonSerialized>
    Private _NotifyGroup_Parent As NotifyGroup
    Protected _NotName As String
    ''' <summary>
    ''' Defaults to On, so a new event starts with its groups, reverse event and delete setting
    ''' readable. Many getters below test this field against Off.
    ''' </summary>
    Protected _Dispath_Complete As MessageParts.ServiceONOFF = MessageParts.ServiceONOFF.[On]
    ''' <summary>
    ''' Colour packed as an ARGB integer. The Colour property reads it with Color.FromArgb and
    ''' writes it with ToArgb.
    ''' </summary>
    Private _ColourValue As Integer = 65535


    <NonSerialized>
    Private _EscalationGroup_Parent As EscalationGroup

    ''' <summary>
    ''' Created on the first read and then shared by every instance. Its fields hold property names
    ''' as text, which DisplayField, IndentifierProperty and AppEventTypes pass on.
    ''' </summary>
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then
                _Prop = New XProp()
            End If
            Return _Prop
        End Get
    End Property

    Private Shared _Prop As XProp

    ''' <summary>
    ''' Each field holds the name of the matching property as text.
    ''' </summary>
    Public Class XProp
        Inherits SQLLib.PropListBase
        Public TagCheckType As String = "TagCheckType"
        Public MobileEventType As String = "MobileEventType"
        Public Identifier As String = "Identifier"
        Public NotName As String = "NotName"
        Public Dispath_Complete As String = "Dispath_Complete"
        Public ReverseIdentifier As String = "ReverseIdentifier"
        Public ColourValue As String = "ColourValue"
        Public CheckFirstCall As String = "CheckFirstCall"
        Public EscalationGroup_Parent As String = "EscalationGroup_Parent"
        Public UserGroup_Parent As String = "UserGroup_Parent"
        Public NotifyGroup_Parent As String = "NotifyGroup_Parent"
        Public AllowDelete As String = "AllowDelete"
        Public CallDefOnClose As String = "CallDefOnClose"
        Public EventType As String = "EventType"
        Public ReverseNotType As String = "ReverseNotType"
        Public NEImage_Child As String = "NEImage_Child"
        Public ApplicationType As String = "ApplicationType"
        Public CardMovementType As String = "CardMovementType"
        Public PlayerAlertType As String = "PlayerAlertType"

    End Class
    Public Property PlayerAlertType As service.PlayerAlertTypes = service.PlayerAlertTypes.BothSoundandText

    Public Property CardMovementType As service.CardEventTypes = service.CardEventTypes.CardMovementandMsg

    Public Property ApplicationType As Notifications.ApplicationTypes = Notifications.ApplicationTypes.NETDPlayerApp
    Public Property TagCheckType As Devices.Tags.CheckType = Devices.Tags.CheckType.NoCheck
    ''' <summary>
    ''' Bit mask of message types. AppEventTypes and GetremovedAppeventType read and change it one
    ''' bit at a time.
    ''' </summary>
    Public Property MobileEventType As Short = 0
    <NonSerialized>
    Private _UserGroup_Parent As UserGroup
    Public Property UserGroup_Parent As UserGroup
        Get
            Return _UserGroup_Parent
        End Get
        Set(value As UserGroup)
            _UserGroup_Parent = value
        End Set
    End Property
    Private _EventType As service.EventTypes
    Public Property EventType() As service.EventTypes
        Get
            Return _EventType
        End Get
        Set(ByVal value As service.EventTypes)
            _EventType = value
        End Set
    End Property
    Private _CallDefOnClose As Boolean
    Public Property CallDefOnClose() As Boolean
        Get
            Return _CallDefOnClose
        End Get
        Set(ByVal value As Boolean)
            _CallDefOnClose = value
        End Set
    End Property
    Private _AllowDelete As Users.UserDelete = Users.UserDelete.AllowUserDelete
    Public Property [AllowDelete]() As Users.UserDelete
        Get
            ' When dispatch is Off, the stored _AllowDelete is ignored and deletion is reported as
            ' not allowed. The setter still records the value, and that value applies again once
            ' dispatch is back On.
            If _Dispath_Complete = MessageParts.ServiceONOFF.Off Then

                Return Users.UserDelete.NoUserDelete


            End If
            Return _AllowDelete
        End Get
        Set(ByVal value As Users.UserDelete)
            _AllowDelete = value
        End Set
    End Property
    Public Overridable Property ReverseIdentifier() As String = ""




    Protected _Identifier As String = ""
    Public Overridable Property Identifier() As String Implements IIDentifierObject.Identifier
        Get
            Return _Identifier
        End Get
        Set(ByVal value As String)
            _Identifier = value
        End Set
    End Property

    <Required(ErrorMessage:="Please enter a name")>
    Public Overridable Property DisplayName() As String Implements GPI.IDisplayFieldObject.DisplayName
        Get
            Return _NotName
        End Get
        Set(ByVal value As String)
            _NotName = value
        End Set
    End Property
    ''' <summary>Column NotName of the table; the same value as DisplayName.</summary>
    Public Property NotName As String
        Get
            Return _NotName
        End Get
        Set(value As String)
            ' Writing through DisplayName keeps both names on one field, and lets an override of
            ' DisplayName apply to NotName writes as well.
            DisplayName = value
        End Set
    End Property

    Public Overridable Property Dispath_Complete() As MessageParts.ServiceONOFF
        Get
            Return _Dispath_Complete
        End Get
        Set(ByVal value As MessageParts.ServiceONOFF)
            _Dispath_Complete = value
        End Set
    End Property

    Public Property ColourValue() As Integer
        Get
            Return _ColourValue
        End Get
        Set(ByVal value As Integer)
            _ColourValue = value
        End Set
    End Property


    Public Property CheckFirstCall As Boolean


    Public Property EscalationGroup_Parent() As EscalationGroup

        Get
            ' Off hides the escalation group without clearing the field. FirstEscalation,
            ' WasReserveType and EscalationGroup read the field directly, so they still see the
            ' group.
            If _Dispath_Complete = MessageParts.ServiceONOFF.Off Then

                Return Nothing

            End If

            Return _EscalationGroup_Parent
        End Get
        Set(ByVal value As EscalationGroup)
            _EscalationGroup_Parent = value
        End Set
    End Property
    <NotifyEvent.NGvalidator>
    Public Property NotifyGroup_Parent() As NotifyGroup

        Get
            ' Off hides the group without clearing the field. NotifyGroupId, NotifyGroup and
            ' UpdateParentonselectionChange read the field directly, so they still see it.
            If _Dispath_Complete = MessageParts.ServiceONOFF.Off Then

                Return Nothing

            End If

            Return _NotifyGroup_Parent
        End Get
        Set(ByVal value As NotifyGroup)
            _NotifyGroup_Parent = value
        End Set
    End Property
    ''' <summary>
    ''' Checks NotifyGroup_Parent, which is required only while dispatch is On. The value it checks
    ''' comes from the getter, which already gives Nothing when Off. Without the Off test below,
    ''' every Off event would fail validation.
    ''' </summary>
    Private Class NGvalidator
        Inherits ValidationAttribute

        Sub New()
            MyBase.New("Please choose a Notification Group")

        End Sub


        Public Overrides ReadOnly Property RequiresValidationContext() As Boolean
            Get
                Return True
            End Get
        End Property
        Protected Overrides Function IsValid(ByVal value As Object, ByVal validationContext As ValidationContext) As ValidationResult
            ' With no context there is no event to read Dispath_Complete from, so the check
            ' passes.
            If validationContext Is Nothing Then
                Return ValidationResult.Success

            End If

            Dim ne As NotifyEvent
            Dim obj As Object = validationContext.ObjectInstance
            ' The attribute sits on NotifyGroup_Parent of this class, so the validated instance is
            ' read as a NotifyEvent.
            ne = obj
            If ne.Dispath_Complete = MessageParts.ServiceONOFF.Off Then
                Return ValidationResult.Success
            End If
            If value Is Nothing Then
                Return New ValidationResult(ErrorMessage)
            End If

            Return ValidationResult.Success
        End Function

    End Class
    Public Shared ReadOnly Property DB() As DAL.Serv.NotifyEventSv
        Get
            Return DAL.Serv.NotifyEventSv.Inst

        End Get
    End Property

    ''' <summary>
    ''' Reads the field rather than the property, so it returns the group key even when dispatch is
    ''' Off. A result of 0 means the event has no group.
    ''' </summary>
    Public ReadOnly Property NotifyGroupId As Integer
        Get
            If _NotifyGroup_Parent IsNot Nothing Then

                Return CInt(_NotifyGroup_Parent.PrimaryKey)
            End If

            Return 0
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements IDisplayFieldObject.Description
        Get
            Return "NotifyEvent"
        End Get
    End Property

    Public ReadOnly Property DisplayField() As String Implements IDisplayFieldObject.DisplayField
        Get
            ' Returns the property name NotName, not the event's own name.
            Return Prop.NotName
        End Get
    End Property

    Public Sub SetParent(ByVal obj As IPK) Implements IDisplayFieldObject.SetParent

    End Sub

    Public ReadOnly Property IndentifierProperty() As String Implements IIDentifierObject.IndentifierProperty
        Get
            Return Prop.Identifier
        End Get

    End Property

    Public Property Colour() As Color
        Get
            ' FromArgb(Integer) takes the top byte as alpha, so the stored value must carry an
            ' alpha byte for the colour to be opaque.
            Return Color.FromArgb(_ColourValue)
        End Get
        Set(ByVal value As Color)
            _ColourValue = value.ToArgb
        End Set
    End Property
    Private _ReverseNotType As NotifyEvent
    <SQLLib.JoinColumn("ReverseNotifyEvent_ID", "NotifyEvent_ID")>
    Public Property ReverseNotType As NotifyEvent

        Get
            ' When dispatch is Off, the getter reaches its end without a Return and so gives
            ' Nothing.
            If Me.Dispath_Complete = MessageParts.ServiceONOFF.On Then

                Return _ReverseNotType
            End If

        End Get
        Set(ByVal value As NotifyEvent)
            ' Assignments made while Off are dropped entirely. Setting an event copies its
            ' identifier into ReverseIdentifier. Setting Nothing clears the reference but leaves
            ' ReverseIdentifier as it was.
            If Me.Dispath_Complete = MessageParts.ServiceONOFF.On Then
                If Not value Is Nothing Then
                    Me.ReverseIdentifier = value._Identifier

                End If
                _ReverseNotType = value

            End If


        End Set
    End Property
    Public Sub LogProblems()
        If _Dispath_Complete = MessageParts.ServiceONOFF.On Then
            If _ReverseIdentifier = "" Then
            End If
        End If

    End Sub
    Public ReadOnly Property FirstEscalation As Escalation
        Get
            If _EscalationGroup_Parent IsNot Nothing Then
                Return _EscalationGroup_Parent.FirstEscalation
            End If
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property WasReserveType As Boolean
        Get
            If _EscalationGroup_Parent IsNot Nothing Then
                Return _EscalationGroup_Parent.WasReserveType

            End If

            Return False
        End Get
    End Property

    Public Function Clone() As Object Implements ICloneable.Clone
        ' The reverse event is cloned by its own DBCloneobject call and written straight to the
        ' copy's field. This bypasses the setter, so ReverseIdentifier is not touched and the
        ' Dispath_Complete check is skipped.
        Dim n As NotifyEvent = CType(TWMHolder.Inst.DBCloneobject(Me), NotifyEvent)
        If _ReverseNotType IsNot Nothing Then
            n._ReverseNotType = CType(TWMHolder.Inst.DBCloneobject(_ReverseNotType), NotifyEvent)
        End If

        Return n
    End Function
    <NonSerialized>
    Private _NEImage_Child As NEImage
    <SQLLib.JoinColumn("NotifyEvent_ID", "NotifyEvent_ID")>
    Public Property NEImage_Child() As NEImage
        Get
            Return _NEImage_Child
        End Get
        Set(ByVal value As NEImage)
            _NEImage_Child = value
        End Set
    End Property

    Private _EventImage As Byte()

    ''' <summary>
    ''' Writing a name or image creates the NEImage child on demand and links it back to this event.
    ''' Reading never creates the child; with no child it gives an empty string, or Nothing for the
    ''' bytes.
    ''' </summary>
    Public Property ImageName As String Implements IImagObject.ImageName
        Set(ByVal value As String)
            If _NEImage_Child Is Nothing Then
                _NEImage_Child = New NEImage
                _NEImage_Child.NotifyEvent_Parent = Me

            End If
            _NEImage_Child.ImageName = value
        End Set
        Get
            If _NEImage_Child Is Nothing Then
                Return ""

            End If
            Return _NEImage_Child.ImageName
        End Get
    End Property

    Public Property ImageBytes() As Byte() Implements IImagObject.ImageBytes
        Get
            If _NEImage_Child Is Nothing Then
                Return Nothing
            End If
            Return _NEImage_Child.EventImage
        End Get
        Set(ByVal value As Byte())
            If _NEImage_Child Is Nothing Then
                _NEImage_Child = New NEImage
                _NEImage_Child.NotifyEvent_Parent = Me

            End If
            _NEImage_Child.EventImage = value
        End Set
    End Property
    Public ReadOnly Property EscalationGroup() As String
        Get
            If _EscalationGroup_Parent Is Nothing Then
                Return ""
            End If
            Return _EscalationGroup_Parent.DisplayName
        End Get
    End Property
    Public ReadOnly Property NotifyGroup() As String
        Get
            If _NotifyGroup_Parent Is Nothing Then
                Return ""
            End If
            Return _NotifyGroup_Parent.DisplayName
        End Get
    End Property
    ''' <summary>
    ''' Groups events by their notify group key, with one NotifyGroup per distinct key, and adds
    ''' each event to its group's list. With bcreatenew False, the events' own group objects are
    ''' used. With True, a new group carrying only the name and key is made for each event and kept
    ''' only if its key is new, so the copy made for the first event wins. Every event needs a group
    ''' and dispatch On, because the key is read through NotifyGroup_Parent.
    ''' </summary>
    Public Shared Function BuildNotGroupDictionary(nelist As IEnumerable(Of NotifyEvent), bcreatenew As Boolean) As Dictionary(Of Integer, NotifyGroup)
        Dim nggroups As New Dictionary(Of Integer, NotifyGroup)
        For Each ne As NotifyEvent In nelist
            Dim ng As NotifyGroup
            If Not bcreatenew Then
                ng = ne.NotifyGroup_Parent
            Else
                ' The new group is not assigned back to the event, so the event's own parent
                ' remains the original group.
                ng = New NotifyGroup
                ng.DisplayName = ne._NotifyGroup_Parent.DisplayName
                ng.PrimaryKey = ne.NotifyGroup_Parent.PrimaryKey

            End If

            ' Example: events A and B, both in group 7, give one entry for key 7 whose list holds
            ' A then B. AddNotifyEvent ignores an event that is already listed.
            If nggroups.ContainsKey(CInt(ng.PrimaryKey)) Then
                ng = nggroups.Item(CInt(ng.PrimaryKey))
            Else
                nggroups.Add(CInt(ng.PrimaryKey), ng)
            End If
            ng.AddNotifyEvent(ne)
        Next

        Return nggroups

    End Function
    Public Overrides Function ToString() As String
        Return "revid " & Me.ReverseIdentifier & " id " & Me.Identifier
    End Function

    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        Dim ne As NotifyEvent = TryCast(obj, NotifyEvent)
        If ne IsNot Nothing Then
            ' Orders by name using VB string comparison. Anything that is not a NotifyEvent,
            ' including Nothing, makes this return 1.
            If _NotName > ne._NotName Then
                Return 1

            ElseIf _NotName = ne._NotName Then
                Return 0
            Else
                Return -1
            End If
        End If
        Return 1
    End Function
    Public Function GetremovedAppeventType(astype As MobileApp.AppStatusTypes) As Short
        Dim eventtype As Short = Me.MobileEventType
        ' Clears the bits of astype only when all of them are set. Example: mask 6 with astype 2
        ' gives 6 And 2 = 2, so 4 is returned. With astype 1, 6 And 1 = 0, so 6 is returned
        ' unchanged. MobileEventType itself is never changed.
        If (eventtype And astype) = astype Then
            eventtype -= astype
        End If

        Return eventtype
    End Function
    Public Property AppEventTypes As String
        Set(ByVal value As String)
            ' An empty string clears every bit and reports the change.
            If value = "" Then
                MobileEventType = 0
                Me.OnValueChanged(Prop.MobileEventType)
            Else

                Dim sstatus() As String
                ' Each name is parsed as a MessageTypes member and the values are added, not ORed,
                ' so a name listed twice adds its value twice. An unknown name makes Enum.Parse
                ' throw before MobileEventType is assigned.
                sstatus = value.Split(CType(",", Char))
                Dim i As Integer
                Dim appst As MobileApp.MessageTypes = 0
                For Each s As String In sstatus
                    appst = CType([Enum].Parse(GetType(NMApp.MobileApp.MessageTypes), s), MobileApp.MessageTypes)
                    i += appst

                Next
                MobileEventType = CType(i, Short)
                Me.OnValueChanged(Prop.MobileEventType)
            End If

        End Set
        Get
            Dim r As String = ""
            Dim i As Integer = 1
            Dim appst As MobileApp.MessageTypes = 0
            ' Walks the single bits 1, 2, 4 and so on, one step for each AppStatusTypes value plus
            ' one more because the loop bound is inclusive. Each set bit is named as a
            ' MessageTypes value. Example: a mask of 5 has bits 1 and 4 set, which gives the names
            ' of those two values joined by a comma. A set bit with no member prints as its
            ' number.
            Dim ln As Integer = System.[Enum].GetValues(GetType(MobileApp.AppStatusTypes)).Length
            For d As Integer = 0 To ln
                If (MobileEventType And i) <> 0 Then
                    appst = CType(i, MobileApp.MessageTypes)
                    If r <> "" Then

                        r &= ","
                    End If
                    r &= appst.ToString

                End If

                i <<= 1


            Next
            Return r

        End Get
    End Property

    ''' <summary>
    ''' Keeps the parent in step with its children: it is selected when any child is selected and
    ''' cleared when none are. This needs a parent group, which is reached through the field, so
    ''' Dispath_Complete may be On or Off.
    ''' </summary>
    Public Sub UpdateParentonselectionChange(value As Boolean)
        ' The flag is cleared first, so one click is passed up only once.
        afterclick = False
        ' Example: selecting this event while the group is cleared selects the group only if
        ' AreanyChildrenChosen is True. That test counts this event, because the setter stored
        ' _DisplaySelected before calling here.
        If _NotifyGroup_Parent.DisplaySelected <> value Then

            If value Then
                If _NotifyGroup_Parent.AreanyChildrenChosen Then
                    ActionBeforeNGChange?.Invoke(_NotifyGroup_Parent)

                    ' Afterclick tells the group's setter that the change comes from a child. The
                    ' setter then resets the flag and does not push the value back down to all the
                    ' children.
                    _NotifyGroup_Parent.Afterclick = True
                    _NotifyGroup_Parent.DisplaySelected = True
                End If
            Else
                ' Clearing an event clears the group only once no sibling is still selected.
                If Not _NotifyGroup_Parent.AreanyChildrenChosen Then
                    ActionBeforeNGChange?.Invoke(_NotifyGroup_Parent)

                    _NotifyGroup_Parent.Afterclick = True
                    _NotifyGroup_Parent.DisplaySelected = False
                End If
            End If
        End If
    End Sub

    Private _DisplaySelected As Boolean
    Public Property DisplaySelected As Boolean Implements Reports.IDisplaySelected.DisplaySelected
        Set(ByVal value As Boolean)
            _DisplaySelected = value
            ' Only a change flagged by afterclick is passed up to the parent group.
            If afterclick Then
                UpdateParentonselectionChange(value)

            End If
            Me.OnValueChanged("DisplaySelected")
        End Set
        Get
            Return _DisplaySelected
        End Get
    End Property
    ''' <summary>
    ''' Set True by the caller just before a user-driven change to DisplaySelected, so that the
    ''' change reaches the parent group. UpdateParentonselectionChange resets it, so each True
    ''' covers one change.
    ''' </summary>
    Public afterclick As Boolean
    ''' <summary>
    ''' Called with the parent group just before this event changes that group's selection. It may
    ''' be Nothing.
    ''' </summary>
    Public ActionBeforeNGChange As Action(Of NotifyGroup)

End Class
End Namespace
