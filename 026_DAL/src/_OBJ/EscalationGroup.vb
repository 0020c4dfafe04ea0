' Maps one row of the EscalationGroups table to a named group that holds an ordered list of
' escalations. GetEscalationList loads that list once through Escalation.DB, and the lookup
' members call it before use. Several other members read the list directly, so it must be loaded
' first. InsertEscalation and ReindexEscalations renumber the levels and save each changed level
' with SaveObjectOneProperty. BuildAutoEscalations only appends to the list in memory. EScGroupXML
' turns a group into a serializable copy and back.
Imports SQLLib
Imports DAL.OBJ
Imports NMApp
Imports NMApp.Reports
Namespace OBJ


Public Class EscalationGroup
    Inherits SqlObject
    Implements GPI.IDisplayFieldObject, NMApp.Reports.IDisplaySelected


#Region "Class Properties"
    ''' <summary>
    ''' Creates one shared XProp on first read. Shadows hides the base member of the same name, so
    ''' this list is reached through the EscalationGroup type.
    ''' </summary>
    Public Shared Shadows ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property

    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "EscalationGroups"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "EscalationGroup_ID"
        End Get
    End Property

    ''' <summary>
    ''' Srv and DB both return the same EscalationGroupSv singleton.
    ''' </summary>
    Public Shared ReadOnly Property Srv() As Serv.EscalationGroupSv
        Get
            Return Serv.EscalationGroupSv.Inst
        End Get
    End Property

    'NEXt TWO ARE FOR ONE MANY WIRETABLE
    Public Property NotifyEvent_List() As List(Of NotifyEvent)

    ''' <summary>
    ''' DisplayName and GroupName read and write the same _GroupName field. The GroupName setter
    ''' goes through DisplayName, so an override of DisplayName also governs GroupName.
    ''' </summary>
    Public Overridable Property DisplayName() As String Implements GPI.IDisplayFieldObject.DisplayName
        Get
            Return _GroupName
        End Get
        Set(ByVal Value As String)
            _GroupName = value
        End Set
    End Property
    ''' <summary>Column GroupName of the table; the same value as DisplayName.</summary>
    Public Property GroupName As String
        Get
            Return _GroupName
        End Get
        Set(value As String)
            DisplayName = value
        End Set
    End Property
    ''' <summary>
    ''' The stored Short is converted to the enum when read, and there is no setter here.
    ''' EndTimeType below works the same way.
    ''' </summary>
    Public Overridable ReadOnly Property StartTimeType() As EscalationStartTime
        Get
            Return _StartTimeType
        End Get
    End Property
    Public Overridable ReadOnly Property EndTimeType() As EscalationStopTime
        Get
            Return _EndTimeType
        End Get
    End Property

    Public Property Escalation_List() As List(Of Escalation)


#End Region

#Region "Class Serializable Properties"
    Public Shared Shadows ReadOnly Property DB() As Serv.EscalationGroupSv
        Get
            Return Serv.EscalationGroupSv.Inst
        End Get
    End Property
    ''' <summary>
    ''' Loads the list if needed, finds the level of the given escalation, then returns the first
    ''' entry one level higher. Example: with levels 0, 1 and 2, the id of the level-1 entry gives
    ''' the level-2 entry, and the id of the level-2 entry gives Nothing. If no id matches, lvlthis
    ''' stays 0 and the level-1 entry is returned.
    ''' </summary>
    Public Function GetnextEscalation(ByVal escalationId As Integer) As Escalation
        Me.GetEscalationList()


        Dim lvlthis As Integer
        For Each esc As Escalation In Escalation_List
            If esc.PrimaryKey = escalationId Then
                lvlthis = esc.EscalationLevel
            End If
        Next
        For Each esc As Escalation In Escalation_List
            If esc.EscalationLevel = lvlthis + 1 Then
                Return esc
            End If
        Next
        Return Nothing
    End Function
    Public Function GetEscalation(ByVal escalationId As Integer) As Escalation
        Me.GetEscalationList()

        For Each esc As Escalation In Escalation_List
            If esc.PrimaryKey = escalationId Then
                Return esc
            End If
        Next
        Return Nothing
    End Function


    ''' <summary>
    ''' Fetches the list once through Escalation.DB and puts an empty list in its place if the fetch
    ''' gives Nothing, so callers can loop without a null check. A list that is already set is kept
    ''' as it is.
    ''' </summary>
    Public Sub GetEscalationList()
        If Escalation_List Is Nothing Then Escalation_List = Escalation.DB.GetEscalations(Me)
        If Escalation_List Is Nothing Then Escalation_List = New List(Of Escalation)
    End Sub

#End Region

    Public ReadOnly Property Description() As String Implements GPI.IDisplayFieldObject.Description
        Get

            Return Nothing
        End Get
    End Property
    Public ReadOnly Property DisplayField() As String Implements GPI.IDisplayFieldObject.DisplayField
        Get
            Return Prop.GroupName
        End Get
    End Property

    ''' <summary>
    ''' Builds a level-0 default notification aimed at the attendant user group, with reservation on
    ''' and PrimaryKey 0. It is not added to the list and not saved.
    ''' </summary>
    Public Function BuildFirstEscalation() As Escalation
        Dim firstesc As New Escalation
        firstesc.EscalationGroup_Parent = Me
        firstesc.EscalationLevel = 0
        firstesc.EscalationType = EscalationType.Notification
        firstesc.UserTargetType = UserTargetType.GroupType
        firstesc.UserGroup_Parent = UserGroup.DB.GetAttendantGroup
        firstesc.ShouldReserve = ShouldReserve.Reserve

        firstesc.DefaultEscalation = True
        firstesc.StartTimeType = EscalationStartTime.First
        firstesc.EndTimeType = EscalationStopTime.to_frontend
        firstesc.PrimaryKey = 0
        Return firstesc
    End Function
    ''' <summary>
    ''' Sorts with Escalation's own ordering, then renumbers the levels 0, 1, 2 and so on in that
    ''' order, saving only the EscalationLevel column of each. Escalation_List must already be
    ''' loaded.
    ''' </summary>
    Public Sub ReindexEscalations()
        Escalation_List.Sort()
        Dim newnum As Integer = 0
        For Each esc As Escalation In Escalation_List
            esc.EscalationLevel = newnum
            Escalation.DB.SaveObjectOneProperty(esc, Escalation.Prop.EscalationLevel)
            newnum += 1
        Next
    End Sub
    ''' <summary>
    ''' Escalation_List must be loaded. The new level is 1 when the chosen entry is the default or
    ''' is at level 0; otherwise it is the chosen entry's list index. Every entry at or above that
    ''' level moves up one, and its level is saved. The new entry is then inserted at that index and
    ''' saved whole. Example: with levels 0, 1 and 2 and the level-0 entry chosen, the new level is
    ''' 1, the old 1 and 2 become 2 and 3, and the new entry goes to index 1.
    ''' </summary>
    Public Sub InsertEscalation(ByVal newesc As Escalation, ByVal eschosen As Escalation)
        newesc.EscalationGroup_Parent = Me
        If eschosen.DefaultEscalation Then
            newesc.EscalationLevel = 1
        Else
            If eschosen.EscalationLevel = 0 Then
                newesc.EscalationLevel = 1
            Else
                newesc.EscalationLevel = Escalation_List.IndexOf(eschosen)
            End If
        End If
        'CASE ONE, I WANT TO ADD IT AS THE SECOND ESCALATION, I PASS THE FIRST ESCALATION IN.
        newesc.EscalationLevel = newesc.EscalationLevel
        Escalation_List.Sort()
        Dim level As Integer = newesc.EscalationLevel + 1
        For Each esc As Escalation In Escalation_List
            If esc.EscalationLevel >= newesc.EscalationLevel Then
                esc.EscalationLevel = level
                Escalation.DB.SaveObjectOneProperty(esc, Escalation.Prop.EscalationLevel)
                level += 1
            End If
        Next
        Escalation_List.Insert(newesc.EscalationLevel, newesc)
        Escalation.DB.SaveObject(newesc)
    End Sub
    ''' <summary>
    ''' Looks only at the first entry and does not load the list. An unloaded or empty list gives
    ''' False.
    ''' </summary>
    Public ReadOnly Property WasReserveType As Boolean
        Get
            'We should just look at the 1st one prob.
            If Escalation_List IsNot Nothing Then
                If Escalation_List.Count > 0 Then
                    If Escalation_List(0).ShouldReserve = ShouldReserve.Reserve Then
                        Return True
                    End If
                End If
            End If
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Does not load the list, so the list must be loaded first. An empty list gives True.
    ''' </summary>
    Friend ReadOnly Property NoneAreReserved As Boolean
        Get

            For Each esc As Escalation In Escalation_List
                If esc.ShouldReserve <> ShouldReserve.NoReserve Then
                    Return False
                End If
            Next
            Return True
        End Get
    End Property
    ''' <summary>
    ''' Returns True at the first escalation that AlreadyEscalated on cm.EH reports. An empty list
    ''' gives False. The list must be loaded first.
    ''' </summary>
    Friend ReadOnly Property AnyAlreadyEscalated(ByVal cm As CurrentMessage) As Boolean
        Get

            For Each esc As Escalation In Escalation_List
                If cm.EH.AlreadyEscalated(esc) Then
                    Return True
                End If
            Next
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Reads the backing field directly, so it returns Nothing rather than loading when the list is
    ''' not loaded yet.
    ''' </summary>
    Public ReadOnly Property FirstEscalation As Escalation
        Get
            If _Escalation_List IsNot Nothing Then
                If _Escalation_List.Count > 0 Then
                    Return _Escalation_List(0)
                End If
            End If
            Return Nothing
        End Get
    End Property
    Private _DisplaySelected As Boolean
    ''' <summary>
    ''' The setter stores the value and then calls the inherited OnValueChanged with the property's
    ''' name.
    ''' </summary>
    Public Property DisplaySelected As Boolean Implements IDisplaySelected.DisplaySelected
        Get
            Return _DisplaySelected
        End Get
        Set(value As Boolean)
            _DisplaySelected = value
            OnValueChanged("DisplaySelected")
        End Set
    End Property

    ''' <summary>
    ''' Makes the list end in a cancel step, in memory only; nothing here saves. An empty list first
    ''' gets the placeholder from BuildUnknownEscalation. If the last entry after sorting is of type
    ''' Cancel, nothing is added. Otherwise the result of Escalation.GetLastCancelCall is appended.
    ''' Example: an empty list gets the AutoCancel placeholder and the count becomes 1. AutoCancel
    ''' is not Cancel, so GetLastCancelCall is called with count 1 and its result becomes the second
    ''' entry.
    ''' </summary>
    Public Sub BuildAutoEscalations(ne As NotifyEvent)
        If _Escalation_List Is Nothing Then _Escalation_List = New List(Of Escalation)
        _Escalation_List.Sort()
        Dim countescalations = _Escalation_List.Count
        If countescalations = 0 Then
            _Escalation_List.Add(BuildUnknownEscalation)
            countescalations += 1

        End If
        If Escalation_List(countescalations - 1).EscalationType = EscalationType.Cancel Then
            Return
        End If
        Dim escnew As Escalation = Escalation.GetLastCancelCall(Me, countescalations, ne)
        _Escalation_List.Add(escnew)
    End Sub
    ''' <summary>
    ''' Placeholder step: a two-minute AutoCancel at level 999, with no reservation and no user
    ''' group.
    ''' </summary>
    Private Function BuildUnknownEscalation()
        Dim escnew As Escalation = New Escalation
        escnew.EscalationGroup_Parent = Me
        escnew.DurationMinutes = 2
        escnew.DurationSeconds = 0
        escnew.EscalationLevel = 999
        escnew.EscalationType = EscalationType.AutoCancel
        escnew.ShouldReserve = ShouldReserve.NoReserve
        escnew.UserGroup_Parent = Nothing
        Return escnew
    End Function
    ''' <summary>
    ''' Each escalation works out its period from the whole list it is given. The list must be
    ''' loaded first.
    ''' </summary>
    Public Sub SetEscalationPeriods()
        For Each esc As Escalation In Escalation_List
            esc.SetEscalationsPeriodfromList(Escalation_List)
        Next
    End Sub

    Public Function GetXmlInfo() As EScGroupXML
        Return New EScGroupXML(Me)
    End Function
    Public Class XProp
        Inherits PropListBase
        Public GroupName As String = "GroupName"
        Public StartTimeType As String = "StartTimeType"
        Public EndTimeType As String = "EndTimeType"
        Public Escalation_List As String = "Escalation_List"
        Public NotifyEvent_List As String = "NotifyEvent_List"

    End Class

    Private Shared _Prop As XProp
    Protected _GroupName As String
    Protected _StartTimeType As Short
    Protected _EndTimeType As Short
#Region "XML Object"

    ''' <summary>
    ''' Serializable copy of a group: the name plus an EscXML copy of each escalation.
    ''' </summary>
    Public Class EScGroupXML
        Sub New()
            Escalation_List = New List(Of Escalation.EscXML)
        End Sub

        ''' <summary>
        ''' esg.Escalation_List is looped without a check, so it must be set before this is called.
        ''' </summary>
        Sub New(ByVal esg As EscalationGroup)
            'This is in case we do not have any Escalation_List
            Escalation_List = New List(Of Escalation.EscXML)
            GroupName = esg.DisplayName
            For Each esc As Escalation In esg.Escalation_List
                Escalation_List.Add(New Escalation.EscXML(esc))
            Next
        End Sub

        Public Overridable Property GroupName() As String
        Public Property Escalation_List As List(Of Escalation.EscXML)

        ''' <summary>
        ''' Builds a new, unsaved group from the copy. Each EscXML becomes an Escalation whose
        ''' parent is the new group, and the group's primary key is left at its default.
        ''' </summary>
        Public Function GetEscalationGroup() As EscalationGroup

            Dim esg As New EscalationGroup
            esg._GroupName = GroupName
            esg.Escalation_List = New List(Of Escalation)
            Dim esc As Escalation
            For Each escx As Escalation.EscXML In Escalation_List
                esc = escx.GetEscalation
                esc.EscalationGroup_Parent = esg
                esg.Escalation_List.Add(esc)


            Next
            Return esg

        End Function
    End Class
#End Region
    ''' <summary>
    ''' Empty: the parent passed in is ignored.
    ''' </summary>
    Public Sub SetParent(obj As GPI.IPK) Implements GPI.IDisplayFieldObject.SetParent
    End Sub
End Class


End Namespace
