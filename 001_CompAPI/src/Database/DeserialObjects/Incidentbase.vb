Imports CompAPI.Database.LogicObjects

Namespace Database.DeserialObjects
''' <summary>
''' Base row for the CompIncidents table. It supplies the ID column, the table name and the
''' column/value pairs that SavingObject writes.
''' </summary>
Friend MustInherit Class Incidentbase
    Inherits SavingObject
    Protected _ID As Long
    Public Property HasImage As Boolean = False
    ''' <summary>
    ''' Overridable so that subclasses can report another event type. Its numeric value is what gets
    ''' stored in the EventType column.
    ''' </summary>
    Public Overridable ReadOnly Property EventType As EventTypes
        Get
            Return EventTypes.Venue_Incident
        End Get
    End Property
    Public Property Action As String = ""
    Public Property Comment As String = ""

    Public Overrides Property ID As Long
        Get
            Return _ID
        End Get
        Set(value As Long)
            _ID = value
        End Set
    End Property
    Public Property userId As String
    Protected Overrides ReadOnly Property IDCol As String
        Get
            Return "CompIncindent_ID"
        End Get
    End Property
    Friend Overrides ReadOnly Property Tablename As String
        Get
            Return "CompIncidents"
        End Get
    End Property
    Public Overrides ReadOnly Property Insertpk As Boolean
        Get
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Builds the column list in a fixed order. The timestamp is taken once and shared with
    ''' subclasses through SetsubincidentTime, so both records carry the same time.
    ''' </summary>
    Protected Overrides Function GetNamevalues() As List(Of SavingObject.Namevalue)
        Dim lst As New List(Of Namevalue)
        ' The enum is narrowed to Int16 for the numeric column. The same variable is reused below
        ' to hold ActionType.
        Dim typ As Int16 = EventType
        lst.Add(New Namevalue("EventType", typ, LogicObject.objType.dbnumeric))
        Dim uid As Integer
        ' A userId that is Nothing or non-numeric, such as "abc", is stored as NMUser_ID 0 instead
        ' of failing.
        If IsNumeric(userId) Then
            uid = Integer.Parse(userId)
        Else
            uid = 0
        End If
        lst.Add(New Namevalue("NMUser_ID", uid, LogicObject.objType.dbnumeric))
        ' ActionType is written as 1 for every incident, whatever the Action property holds.
        typ = 1
        lst.Add(New Namevalue("ActionType", typ, LogicObject.objType.dbnumeric))

        Dim dt = Now
        lst.Add(New Namevalue("IncidentTime", dt, LogicObject.objType.dbdate))
        SetsubincidentTime(dt)
        lst.Add(New Namevalue("Comment", Comment, LogicObject.objType.dbString))

        lst.Add(New Namevalue("HasImage", HasImage, LogicObject.objType.dbBool))
        Return lst
    End Function
    ''' <summary>
    ''' Hook that runs after IncidentTime is chosen. The base version does nothing, and subclasses
    ''' override it to reuse the same timestamp.
    ''' </summary>
    Protected Overridable Sub SetsubincidentTime(dt As Date)

    End Sub
End Class
End Namespace
