' Holds one SensorTables row that describes a sensor data table by name, date range and primary
' key range. These ranges decide whether a table needs archiving, whether it overlaps a requested
' period, and which time filters to add when reading it. SetMaxMins widens one range to cover
' another. SetfromarchiveList makes the current table start just after the newest archived one and
' leaves its end open. Only FirstDate and FirstPK are saved back; the open end exists only in
' memory.
Imports GPI
Imports SQLLib

Namespace OBJ
Public Class SensorTable
    Inherits SqlObject

    Private Shared _Prop As lProp
    Sub New()
    End Sub
    Public Shared ReadOnly Property Prop As lProp
        Get
            If _Prop Is Nothing Then _Prop = New lProp
            Return _Prop
        End Get
    End Property

    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "SensorTables"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "SensorTable_ID"
        End Get
    End Property

    Protected _TableName As String = "SensorDatas"
    Protected _FirstDate As Date = GPI.Dates.Standard.EMPTYDATE
    Protected _LastDate As Date = GPI.Dates.Standard.EMPTYDATE
    Protected _FirstPK As Integer = 0
    Protected _LastPK As Integer = 0
    Public IsOK As Boolean
    Overridable Property TableName As String
        Get
            Return _TableName
        End Get
        Set(value As String)
            _TableName = value
        End Set
    End Property
    Overridable Property FirstDate As Date
        Get
            Return _FirstDate
        End Get
        Set(value As Date)
            _FirstDate = value
        End Set
    End Property
    Overridable Property LastDate As Date
        Get
            Return _LastDate
        End Get
        Set(value As Date)
            _LastDate = value
        End Set
    End Property
    Overridable Property FirstPK As Integer
        Get
            Return _FirstPK
        End Get
        Set(value As Integer)
            _FirstPK = value
        End Set
    End Property
    Overridable Property LastPK As Integer
        Get
            Return _LastPK
        End Get
        Set(value As Integer)
            _LastPK = value
        End Set
    End Property
    ''' <summary>
    ''' The difference is taken in Long and capped. For example, FirstPK 1 and LastPK 100 give 100,
    ''' while FirstPK 0 and LastPK Integer.MaxValue would overflow and so give Integer.MaxValue.
    ''' </summary>
    Public ReadOnly Property Count As Integer
        Get
            Return CInt(Math.Min(CLng(_LastPK) - _FirstPK + 1, Integer.MaxValue))
        End Get
    End Property
    'returns the first pk in the range to archive
    Function ShouldArchiveGetStart(Maxtablesize As Integer, newpk As Integer, ByRef bshouldarchive As Boolean) As Integer
        'allow some room for work around
        If newpk > _FirstPK + Maxtablesize + 19 Then
            ' This flag is only ever set to True, so the caller must start it False. For example,
            ' FirstPK 1000 with Maxtablesize 5000 needs newpk above 6019; newpk 6020 returns 1020,
            ' and any smaller value returns -1.
            bshouldarchive = True
            Return newpk - Maxtablesize
        End If
        Return -1
    End Function
    ''' <summary>
    ''' Tests inclusive overlap: a table spanning days 1 to 10 overlaps a request for days 10 to 20.
    ''' There is no declared return type, so the Boolean comes back boxed as Object.
    ''' </summary>
    Function Contains(startdate As Date, endate As Date)
        If _FirstDate <= endate And _LastDate >= startdate Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' A bound is added only when the requested range cuts into the table. If endate is at or past
    ''' LastDate, every row already meets it.
    ''' </summary>
    Sub Where(qu As JoinInfo, startdate As Date, endate As Date)
        Dim sdProp As SensorDataDirect.lProp = SensorDataDirect.Prop

        With qu
            If endate < _LastDate Then
                .WhereLessorEqual(sdProp.Time_Received, endate)
            End If

            If startdate > _FirstDate Then
                .WhereGreaterorEqual(sdProp.Time_Received, startdate)
            End If
        End With

    End Sub
    Public Overrides Function ToString() As String

            Return TableName & " " & Dates.Standard.GetAusLongDate(FirstDate) & " " & Dates.Standard.GetAusLongDate(LastDate)

    End Function

    ''' <summary>
    ''' Widens this object's key and date range to cover st's, keeping the smaller start and the
    ''' larger end of each.
    ''' </summary>
    Sub SetMaxMins(st As SensorTable)
        With st
            If .FirstPK <= FirstPK Then 'if we don't have the table, then .firstPK will be 0
                FirstPK = .FirstPK
            End If
            If .LastDate >= LastDate Then
                LastDate = .LastDate
            End If
            If .FirstDate <= FirstDate Then
                FirstDate = .FirstDate
            End If
            If .LastPK >= LastPK Then
                LastPK = .LastPK
            End If
        End With

    End Sub
    ''' <summary>
    ''' The last list entry is taken as the newest archive. The current table starts 1 ms after its
    ''' LastDate unless it is already within 10 seconds, and at its LastPK plus 1, so LastPK 5000
    ''' gives FirstPK 5001. Only the changed names go to SaveObjectWithPropertyList.
    ''' </summary>
    Sub SetfromarchiveList(lstarchive As List(Of SensorTable))
        If lstarchive.Count > 0 Then
            Dim prolist = New List(Of String)
            Dim amax = lstarchive.Last
            Dim dtl As Date = amax.LastDate.AddMilliseconds(1)

            If Math.Abs((dtl - FirstDate).TotalSeconds) > 10 Then
                FirstDate = dtl
                prolist.Add(Prop.FirstDate)
            End If
            If FirstPK <> amax.LastPK + 1 Then
                FirstPK = amax.LastPK + 1
                prolist.Add(Prop.FirstPK)
            End If
            If prolist.Count > 0 Then
                Serv.SensorTableServices.Inst.SaveObjectWithPropertyList(Me, prolist)
            End If
        ElseIf IsNew Then
            FirstDate = GPI.Dates.Standard.EMPTYDATE
            FirstPK = 0
        End If
        ' Set in every case, so the current table is treated as open-ended. These two are never in
        ' the saved property list.
        LastDate = Date.MaxValue
        LastPK = Integer.MaxValue

    End Sub

    Public Class lProp
        Inherits PropListBase

        Public TableName As String = "TableName"
        Public FirstDate As String = "FirstDate"
        Public LastDate As String = "LastDate"
        Public FirstPK As String = "FirstPK"
        Public LastPK As String = "LastPK"

    End Class


End Class

End Namespace
