' Holds one person linked to an incident and saves it to the CompIncPersons table, keyed by
' CompIncPerson_ID. The owning incident fills in CompIncindent_ID and IncidentTime through its ID
' setter and time hook, and GetNamevalues turns the fields into the column name/value pairs for
' saving.
Imports CompAPI.Database.LogicObjects

Namespace Database.DeserialObjects
    Class PersonDetails
        Inherits SavingObject

        ''' <summary>
        ''' Text fields start as "" so an unfilled person saves empty strings rather than Nothing.
        ''' </summary>
        Property LastName() As String = ""

        Property ContactNo() As String = ""
        Property FirstName() As String = ""

        Property PostCode() As String = ""
        Property Address1() As String = ""
        Property Address2() As String = ""
        Property State() As String = ""
        Property Unknown() As Boolean
        Property Country() As String = ""
        Property OtherInfo() As String = ""
        Public Overrides Property ID As Long

        ''' <summary>
        ''' Always False for this type.
        ''' </summary>
        Public Overrides ReadOnly Property Insertpk As Boolean
            Get
                Return False
            End Get
        End Property
        Protected Overrides ReadOnly Property IDCol As String
            Get
                Return "CompIncPerson_ID"
            End Get
        End Property
        Friend Overrides ReadOnly Property Tablename As String
            Get
                Return "CompIncPersons"
            End Get
        End Property
        Public Property IncidentTime() As Date
            Set(ByVal value As Date)
                _IncidentTime = value
            End Set
            Get
                Return _IncidentTime
            End Get
        End Property

        ''' <summary>
        ''' Set by the incident's ID setter so the row references its parent incident.
        ''' </summary>
        Friend Property CompIncindent_ID() As Long
        ''' <summary>
        ''' New people default to Person_Of_Interest (1) unless changed.
        ''' </summary>
        Friend Property PersonType As PersonTypes = PersonTypes.Person_Of_Interest
        ''' <summary>
        ''' Defaults to the time the object is created, until the incident passes its own time
        ''' through SetsubincidentTime.
        ''' </summary>
        Private _IncidentTime As Date = Now

        ''' <summary>
        ''' Builds a new list rather than extending the base one and leaves out ID; PersonType is
        ''' saved as its number, e.g. Reporting_Person gives 2, though tagged as a string column.
        ''' </summary>
        Protected Overrides Function GetNamevalues() As List(Of SavingObject.Namevalue)
            Dim lvals As New List(Of SavingObject.Namevalue)
            lvals.Add(New SavingObject.Namevalue("CompIncindent_ID", CompIncindent_ID, LogicObject.objType.dbnumeric))
            lvals.Add(New SavingObject.Namevalue("PersonType", CType(PersonType, Short), LogicObject.objType.dbString))

            lvals.Add(New SavingObject.Namevalue("firstName", FirstName, LogicObject.objType.dbString))
            lvals.Add(New SavingObject.Namevalue("LastName", LastName, LogicObject.objType.dbString))
            lvals.Add(New SavingObject.Namevalue("Address1", Address1, LogicObject.objType.dbString))
            lvals.Add(New SavingObject.Namevalue("Address2", Address2, LogicObject.objType.dbString))
            lvals.Add(New SavingObject.Namevalue("postCode", PostCode, LogicObject.objType.dbString))
            lvals.Add(New SavingObject.Namevalue("State", State, LogicObject.objType.dbString))
            lvals.Add(New SavingObject.Namevalue("country", Country, LogicObject.objType.dbString))
            lvals.Add(New SavingObject.Namevalue("OtherInfo", OtherInfo, LogicObject.objType.dbString))
            lvals.Add(New SavingObject.Namevalue("Unknown", Unknown, LogicObject.objType.dbBool))
            lvals.Add(New SavingObject.Namevalue("IncidentTime", IncidentTime, LogicObject.objType.dbdate))
            Return lvals

        End Function
    End Class
End Namespace
