' Defines venue incident, compliance check and machine incident records, each deriving from
' Incidentbase, fixing its own EventType and adding its own columns to the base list of name/value
' pairs used for saving. Venue and machine incidents can carry optional member and non-member
' person details, turn their behaviour list into a comma-separated id string, and keep the
' assessment type as text but save it as the enum's number. Setting ID or the incident time is
' passed on to the non-member details only if nonmemberInfo is already assigned, so assign it
' before ID.
Imports CompAPI.Database.LogicObjects

Namespace Database.DeserialObjects


    ''' <summary>
    ''' Venue incident that also saves member, machine, assessment, behaviour and location columns.
    ''' </summary>
    Class VenueIncidentDS
        Inherits Incidentbase
        Property FileType As String = "png"

        Property BehaviourList() As List(Of BehaviourDS)
        ''' <summary>
        ''' Joins each behaviour's BehaviourId with commas and no trailing comma, e.g. ids 3 and 7
        ''' give "3,7"; a Nothing or empty list gives "".
        ''' </summary>
        ReadOnly Property BehaviourPKS() As String
            Get
                Dim Lstring As String = ""
                If BehaviourList IsNot Nothing Then
                    For Each behav In BehaviourList
                        If Lstring = "" Then
                            Lstring = behav.BehaviourId
                        Else
                            Lstring = Lstring & "," & behav.BehaviourId
                        End If

                    Next
                End If
                Return Lstring
            End Get

        End Property

        Property LocationId() As Integer
        Property LocationName() As String
        Property Unknown() As Boolean

        Property memberInfo() As MemberData

        Property nonmemberInfo() As PersonDetails
        Property machineId() As String


        ''' <summary>
        ''' Fixed at Venue_Incident (1) for every instance.
        ''' </summary>
        Public Overrides ReadOnly Property EventType As EventTypes = EventTypes.Venue_Incident
        Private _AssesmentType As String = ""
        ''' <summary>
        ''' Copies the incident time onto the non-member person details; does nothing when there are
        ''' none.
        ''' </summary>
        Protected Overrides Sub SetsubincidentTime(dt As Date)
            If nonmemberInfo IsNot Nothing Then
                nonmemberInfo.IncidentTime = dt
            End If

        End Sub
        Property AssesmentType() As String
            Set(ByVal value As String)
                _AssesmentType = value
            End Set
            Get
                Return _AssesmentType
            End Get
        End Property
        ''' <summary>
        ''' Converts between the stored text and AssessmentTypes, swapping underscores and spaces,
        ''' so "Verbal" parses to Verbal (2); Enum.Parse throws on empty or unmatched text, so
        ''' AssesmentType must hold a valid name before saving.
        ''' </summary>
        Friend Property AssesmentEnum As AssessmentTypes
            Get
                Return [Enum].Parse(GetType(AssessmentTypes), Me.AssesmentType.Replace("_", " "))
            End Get
            Set(ByVal value As AssessmentTypes)
                Me.AssesmentType = value.ToString.Replace("_", " ")

            End Set
        End Property

        ''' <summary>
        ''' Stores the key and copies it into the non-member details' CompIncindent_ID so the person
        ''' row points at this incident.
        ''' </summary>
        Public Overrides Property ID As Long
            Set(ByVal value As Long)
                _ID = value
                If Me.nonmemberInfo IsNot Nothing Then
                    Me.nonmemberInfo.CompIncindent_ID = value
                End If
            End Set
            Get
                Return _ID
            End Get
        End Property

        ''' <summary>
        ''' Extends the base columns: member id and name only when memberInfo is set, NonMemberPOI
        ''' true exactly when non-member details exist, and the assessment as a Short, e.g. Visual
        ''' saves 1.
        ''' </summary>
        Protected Overrides Function GetNamevalues() As List(Of SavingObject.Namevalue)
            Dim lvals = MyBase.GetNamevalues
            If Me.memberInfo IsNot Nothing Then
                lvals.Add(New SavingObject.Namevalue("MemberId", Me.memberInfo.memberId, LogicObject.objType.dbString))
                lvals.Add(New SavingObject.Namevalue("MemberName", Me.memberInfo.memberName, LogicObject.objType.dbString))
            End If


            lvals.Add(New SavingObject.Namevalue("MachineId", Me.machineId, LogicObject.objType.dbString))
            lvals.Add(New SavingObject.Namevalue("NonMemberPOI", Me.nonmemberInfo IsNot Nothing, LogicObject.objType.dbBool))
            Dim assestype = CType(Me.AssesmentEnum, Short)
            lvals.Add(New SavingObject.Namevalue("AssesmentType", assestype, LogicObject.objType.dbnumeric))
            lvals.Add(New SavingObject.Namevalue("BehaviourPKS", Me.BehaviourPKS, LogicObject.objType.dbString))


            ' IsNumeric of an Integer is always True, so NotifyMachineGroup_ID is always added, as
            ' 0 when LocationId was never set.
            If IsNumeric(Me.LocationId) Then
                lvals.Add(New SavingObject.Namevalue("NotifyMachineGroup_ID", CType(Me.LocationId, Integer), LogicObject.objType.dbnumeric))
            End If
            Return lvals
        End Function

    End Class
    ''' <summary>
    ''' Compliance check that adds only the location column to the base columns.
    ''' </summary>
    Class ComplianceCheckDS
        Inherits Incidentbase

        Property ImageFileType() As String
        Public Overrides ReadOnly Property EventType As EventTypes = EventTypes.Compliance_Check
        Public Overloads Property LocationId() As Integer

        ''' <summary>
        ''' Simply passes the key through to the base property.
        ''' </summary>
        Public Overrides Property ID As Long
            Get
                Return MyBase.ID

            End Get
            Set(ByVal value As Long)
                MyBase.ID = value

            End Set
        End Property

        Protected Overrides Function GetNamevalues() As List(Of SavingObject.Namevalue)
            Dim lvals = MyBase.GetNamevalues
            ' The same always-true test as above, so the location column is always written.
            If IsNumeric(Me.LocationId) Then
                lvals.Add(New SavingObject.Namevalue("NotifyMachineGroup_ID", CType(Me.LocationId, Integer), LogicObject.objType.dbnumeric))
            End If
            Return lvals
        End Function

    End Class


    ''' <summary>
    ''' Machine incident with the same person, behaviour and assessment handling as the venue
    ''' incident, but with no location column and the machine id written under "Machineid".
    ''' </summary>
    Class MachineIncidentDS
        Inherits Incidentbase
        Property FileType As String = "png"

        Property MachineId() As String
        Property MemberInfo() As MemberData
        Property NonmemberInfo() As PersonDetails


        ''' <summary>
        ''' Plain auto-property that starts as Nothing, so AssesmentEnum's Replace call fails until
        ''' it is assigned.
        ''' </summary>
        Property AssesmentType() As String

        Protected Overrides Sub SetsubincidentTime(dt As Date)
            If Me.NonmemberInfo IsNot Nothing Then
                Me.NonmemberInfo.IncidentTime = dt
            End If

        End Sub
        ''' <summary>
        ''' Stores the key through the base property, then copies it into the non-member details if
        ''' present.
        ''' </summary>
        Public Overrides Property ID As Long
            Get
                Return MyBase.ID

            End Get
            Set(ByVal value As Long)
                MyBase.ID = value
                If Me.NonmemberInfo IsNot Nothing Then
                    Me.NonmemberInfo.CompIncindent_ID = value

                End If

            End Set
        End Property

        Property BehaviourList() As List(Of BehaviourDS)
        ''' <summary>
        ''' Same comma join as the venue incident, e.g. ids 1, 4, 5 give "1,4,5".
        ''' </summary>
        ReadOnly Property BehaviourPKS() As String
            Get
                Dim Lstring As String = ""
                If BehaviourList IsNot Nothing Then
                    For Each behav In BehaviourList
                        If Lstring = "" Then
                            Lstring = behav.BehaviourId
                        Else
                            Lstring = Lstring & "," & behav.BehaviourId
                        End If

                    Next
                End If
                Return Lstring
            End Get

        End Property
        Public Overrides ReadOnly Property EventType As EventTypes = EventTypes.Machine_Incident

        Friend Property AssesmentEnum As AssessmentTypes

            Get
                Return [Enum].Parse(GetType(AssessmentTypes), Me.AssesmentType.Replace("_", " "))
            End Get
            Set(ByVal value As AssessmentTypes)
                Me.AssesmentType = value.ToString.Replace("_", " ")

            End Set

        End Property
        Protected Overrides Function GetNamevalues() As List(Of SavingObject.Namevalue)
            Dim lvals = MyBase.GetNamevalues
            If Me.MemberInfo IsNot Nothing Then
                lvals.Add(New SavingObject.Namevalue("MemberId", Me.MemberInfo.memberId, LogicObject.objType.dbString))
                lvals.Add(New SavingObject.Namevalue("MemberName", Me.MemberInfo.memberName, LogicObject.objType.dbString))
            End If


            lvals.Add(New SavingObject.Namevalue("NonMemberPOI", Me.NonmemberInfo IsNot Nothing, LogicObject.objType.dbBool))
            lvals.Add(New SavingObject.Namevalue("BehaviourPKS", Me.BehaviourPKS, LogicObject.objType.dbString))
            lvals.Add(New SavingObject.Namevalue("Machineid", Me.MachineId, LogicObject.objType.dbString))

            ' Converts the parsed enum to its number before saving, so "Verbal" becomes 2.
            Dim assestype = CType(Me.AssesmentEnum, Short)
            lvals.Add(New SavingObject.Namevalue("AssesmentType", assestype, LogicObject.objType.dbnumeric))
            Return lvals
        End Function

    End Class
End Namespace
