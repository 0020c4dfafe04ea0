' Represents one row of the CMeZoneDatas table: a people count for a zone at a point in time, with
' its entries and exits. Column values are read through GetPropertyValue under names that match
' the XProp fields, so renaming a property changes the column it reads. Several rows can be merged
' into one record with IncVals, after which Entries and Exits report the combined totals.
' CSVString renders the record in the column order given by CSVColumns, and instances sort by
' currentdate.
Namespace OBJ
Public Class CmeZoneData
    Inherits SQLLib.SQlDirectObject
    Implements IComparable(Of CmeZoneData)

    Public Shared ReadOnly Property Prop As XProp
        Get
            ' Created once, on first access, and then shared by all instances.
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property
    Private Shared _Prop As XProp
    ''' <summary>
    ''' Each field holds its own member name, so Prop.Zone_ID and the others give column names
    ''' without string literals.
    ''' </summary>
    Public Class XProp
        Inherits SQLLib.PropListBase
        Public Zone_ID As String = NameOf(Zone_ID)
        Public currentdate As String = NameOf(currentdate)
        Public CurrentCount As String = NameOf(CurrentCount)
        Public ChangeType As String = NameOf(ChangeType)
        Public innum As String = NameOf(innum)
        Public outnum As String = NameOf(outnum)
    End Class
    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "CMeZoneDatas"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "CMeZoneData_ID"
        End Get
    End Property


    ''' <summary>
    ''' Read-only here; the value comes from the loaded row, and no setter exists in this class.
    ''' </summary>
    Public Overridable ReadOnly Property Zone_ID As Int32
        Get
            Return GetPropertyValue(Nothing, NameOf(Zone_ID))
        End Get
    End Property

    Public Overridable ReadOnly Property currentdate As Date
        Get
            Return GetPropertyValue(Nothing, NameOf(currentdate))
        End Get
    End Property

    Public Overridable ReadOnly Property CurrentCount As Integer
        Get
            Return GetPropertyValue(Nothing, NameOf(CurrentCount))
        End Get
    End Property

    Public Overridable ReadOnly Property ChangeType As NMApp.Sensors.CountMe.ZoneCountChangeType
        Get
            Return GetPropertyValue(Nothing, NameOf(ChangeType))
        End Get
    End Property

    Public Overridable ReadOnly Property innum As Integer
        Get
            Return GetPropertyValue(Nothing, NameOf(innum))
        End Get
    End Property

    Public Overridable ReadOnly Property outnum As Integer
        Get
            Return GetPropertyValue(Nothing, NameOf(outnum))
        End Get
    End Property


    Public Property Zone_Parent As Zone
    Public ReadOnly Property ZoneName As String
        Get
            ' Without a parent zone the name is empty, so the CSV line then starts with a comma.
            If Zone_Parent IsNot Nothing Then
                Return Zone_Parent.DisplayName
            End If
            Return ""
        End Get
    End Property
    Public ShouldAdd As Boolean
    Public Shared ReadOnly Property DB As DAL.Serv.CMeZoneDataSv
        Get
            Return DAL.Serv.CMeZoneDataSv.Inst
        End Get
    End Property

    Public Shared ReadOnly Property CSVColumns As String
        Get
            Return "Zone,Date Time,People Count,Entries,Exits"
        End Get
    End Property
    Public ReadOnly Property CSVString As String
        Get
            ' Field order must stay in step with CSVColumns; it uses Entries and Exits rather than
            ' innum and outnum, so merged totals are what gets exported.
            Return ZoneName & "," & Format(currentdate, GPI.Dates.Standard.AusLongDate) & "," & CurrentCount & "," & Entries & "," & Exits
        End Get
    End Property
    Private _ExtraEntries As Integer
    ''' <summary>
    ''' Adds the merged extras to this row's own count; e.g. innum 5 plus IncVals with rows of innum
    ''' 3 and 2 gives Entries 10.
    ''' </summary>
    Public ReadOnly Property Entries As Integer
        Get
            Return _ExtraEntries + innum
        End Get
    End Property
    Private _ExtraExits As Integer
    ''' <summary>
    ''' Accumulates another row's counts into the extras without changing this row's innum or
    ''' outnum.
    ''' </summary>
    Public Sub IncVals(cmez As CmeZoneData)
        _ExtraEntries += cmez.innum
        _ExtraExits += cmez.outnum
    End Sub
    ''' <summary>
    ''' Ascending by currentdate; rows with equal timestamps compare as 0, so their relative order
    ''' after a sort is not fixed.
    ''' </summary>
    Public Function CompareTo(other As CmeZoneData) As Integer Implements IComparable(Of CmeZoneData).CompareTo
        If currentdate > other.currentdate Then Return 1
        If currentdate = other.currentdate Then Return 0
        Return -1
    End Function

    Public ReadOnly Property Exits As Integer
        Get
            Return _ExtraExits + outnum
        End Get
    End Property
    Public ReadOnly Property CurrentPeriod As String
        Get
            Return Format(currentdate, GPI.Dates.Standard.AusLongDate)
        End Get
    End Property

End Class
End Namespace
