' Describes a third-party incident on top of Incidentbase, adding machine, member,
' person-of-interest, reporting-person and behaviour data. GetNamevalues appends these as extra
' columns to the base insert. Setting ID copies the incident id into both attached person records
' and fixes their person types. This also happens when Saveobject assigns the new identity, so the
' persons must be attached before saving to receive it. SetsubincidentTime passes the incident
' time to the same two records.
Imports CompAPI.Database.DeserialObjects
Imports CompAPI.Database.LogicObjects

Friend Class ThirdPartyIncidentDS
    Inherits Incidentbase
    Public Overrides ReadOnly Property EventType As EventTypes
        Get
            ' Always Third_Party_Incident.
            EventType = EventTypes.Third_Party_Incident
        End Get
    End Property
    Public Property FileType As String = "png"
    Public Property MemberInfo As MemberData
    Public Property NonmemberInfo As PersonDetails
    Public Property ReportingPersonInfo As PersonDetails
    Public Property machineId As String = ""
    Public Property BehaviourList As List(Of BehaviourDS)
    ''' <summary>
    ''' Joins the behaviour ids with commas, so ids 3 and 7 give "3,7"; a Nothing or empty list
    ''' gives "".
    ''' </summary>
    Public ReadOnly Property BehaviourPKS As String
        Get
            BehaviourPKS = ""
            If BehaviourList IsNot Nothing Then
                For Each bb In BehaviourList
                    If BehaviourPKS = "" Then
                        BehaviourPKS = bb.BehaviourId
                    Else
                        BehaviourPKS = BehaviourPKS & "," & bb.BehaviourId
                    End If
                Next
            End If

        End Get
    End Property
    Public Overrides Property ID As Long
        Get
            Return MyBase.ID
        End Get
        Set(value As Long)
            MyBase.ID = value
            ' Each person record is updated only when it is attached at the time ID is set.
            If NonmemberInfo IsNot Nothing Then
                NonmemberInfo.CompIncindent_ID = value
                NonmemberInfo.PersonType = PersonTypes.Person_Of_Interest
            End If
            If ReportingPersonInfo IsNot Nothing Then
                ReportingPersonInfo.CompIncindent_ID = value
                ReportingPersonInfo.PersonType = PersonTypes.Reporting_Person
            End If
        End Set
    End Property

    Protected Overrides Function GetNamevalues() As List(Of SavingObject.Namevalue)
        ' Starts from the base columns, so the base insert list is extended rather than replaced.
        Dim list As List(Of SavingObject.Namevalue) = MyBase.GetNamevalues
        list.Add(New SavingObject.Namevalue("Machineid", machineId, LogicObject.objType.dbString))
        ' MemberId and MemberName are added only when MemberInfo is set, so the insert's column
        ' count varies.
        If MemberInfo IsNot Nothing Then
            list.Add(New SavingObject.Namevalue("MemberId", MemberInfo.memberId, LogicObject.objType.dbString))
            list.Add(New SavingObject.Namevalue("MemberName", MemberInfo.memberName, LogicObject.objType.dbString))
        End If
        ' Stored as True exactly when a non-member person record is attached.
        list.Add(New SavingObject.Namevalue("NonMemberPOI", NonmemberInfo IsNot Nothing, LogicObject.objType.dbBool))
        list.Add(New SavingObject.Namevalue("BehaviourPKS", BehaviourPKS, LogicObject.objType.dbString))
        Return list
    End Function
    Protected Overrides Sub SetsubincidentTime(dt As Date)
        If NonmemberInfo IsNot Nothing Then
            NonmemberInfo.IncidentTime = dt
        End If
        If ReportingPersonInfo IsNot Nothing Then
            ReportingPersonInfo.IncidentTime = dt
        End If
    End Sub
End Class
