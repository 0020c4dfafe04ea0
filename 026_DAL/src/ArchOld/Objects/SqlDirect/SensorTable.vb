' Maps a row of the SensorTables index, which records one sensor-data table's name and the span of
' dates and primary keys it holds. The Prop column names drive the queries that SensorTableSv
' builds, and DB reaches that service. The span is used to test overlap with a date range and to
' add only the time filters a sensor-data query needs. It also decides when the live table has
' grown enough to archive, and SetfromarchiveList starts the live table just past the newest
' archive with an open upper bound.
Imports SQLLib
Imports DAL.ArchOld.DirectServices
Imports System.ComponentModel.Dataannotations
Namespace ArchOld.Objects.SqlDirect
Public Class SensorTable
    Inherits SqlObject
    'Table for Keeping track of SensorDataTables
    Shared _Prop As XProp
    ''' <summary>
    ''' Defaults to the name SensorTableSv treats as the live table, so a new instance describes the
    ''' live table unless renamed.
    ''' </summary>
    Protected _TableName As String = "SensorDatas"
    Protected _FirstDate As Date = GPI.Dates.Standard.EMPTYDATE
    Protected _LastDate As Date = GPI.Dates.Standard.EMPTYDATE
    Protected _FirstPK As Integer = 0
    Protected _LastPK As Integer = 0
    Public IsOK As Boolean
    Sub New()
        MyBase.New()
    End Sub
    Public Shared ReadOnly Property Prop As XProp
        Get
            If _Prop Is Nothing Then
                _Prop = New XProp
            End If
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

    ''' <summary>
    ''' Column-name strings passed to the query builder so filters and sort orders name the
    ''' SensorTables columns.
    ''' </summary>
    Public Class XProp
        Inherits PropListBase
        Public TableName As String = "TableName"
        Public FirstDate As String = "FirstDate"
        Public LastDate As String = "LastDate"
        Public FirstPK As String = "FirstPK"
        Public LastPK As String = "LastPK"
    End Class

    Public Overridable Property TableName As String
        Get
            Return _TableName
        End Get
        Set(ByVal value As String)
            _TableName = value
        End Set
    End Property

    Public Overridable Property FirstDate As Date
        Get
            Return _FirstDate
        End Get
        Set(ByVal value As Date)
            _FirstDate = value
        End Set
    End Property

    Public Overridable Property LastDate As Date

        Get
            Return _LastDate
        End Get

        Set(ByVal value As Date)
            _LastDate = value
        End Set
    End Property

    Public Overridable Property FirstPK As Integer
        Get
            Return _FirstPK
        End Get
        Set(ByVal value As Integer)
            _FirstPK = value
        End Set
    End Property

    Public Overridable Property LastPK As Integer
        Get
            Return _LastPK
        End Get
        Set(ByVal value As Integer)
            _LastPK = value

        End Set
    End Property
    Public Shared ReadOnly Property DB As SensorTableSv
        Get
            Return SensorTableSv.Inst
        End Get
    End Property
    Public ReadOnly Property Count As Integer
        Get
            ' Widened to Long so an open-ended row does not overflow: FirstPK 0 and LastPK
            ' Integer.MaxValue gives 2147483648, which is clamped to Integer.MaxValue.
            Return CInt(Math.Min(CLng(_LastPK) - _FirstPK + 1, Integer.MaxValue))
        End Get
    End Property
    Public Function ShouldArchiveGetStart(ByVal Maxtablesize As Integer, ByVal newpk As Integer, ByRef bshouldarchive As Boolean) As Integer
        ' Archiving is due once newpk passes FirstPK + Maxtablesize by more than 19, and the
        ' result is the key from which the newest Maxtablesize rows remain. For example, with
        ' FirstPK 1000 and Maxtablesize 500, newpk 1519 returns -1, while newpk 1520 sets the flag
        ' and returns 1020. On -1, bshouldarchive is left as the caller passed it.
        If newpk > _FirstPK + Maxtablesize + 19 Then
            bshouldarchive = True
            Return newpk - Maxtablesize
        End If
        Return -1
    End Function
    Function Contains(ByVal startdate As Date, ByVal endate As Date)
        ' Inclusive overlap test: true when the table's span and the requested span share at least
        ' one instant, so a table ending exactly at the request's start still counts.
        If _FirstDate <= endate And _LastDate >= startdate Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Sub Where(ByVal qu As SqlObject.JoinInfo, ByVal startdate As Date, ByVal endate As Date)
        Dim pr As SensorDataDirect.XProp = SensorDataDirect.Prop
        With qu
            ' A bound is added only where the request is narrower than the table's span, so a
            ' table lying wholly inside the range gets no time filter. For a table spanning 1 to
            ' 31 January queried for 10 January to 5 February, only Time_Received >= 10 January is
            ' added.
            If endate < _LastDate Then
                .WhereLessorEqual(pr.Time_Received, endate)
            End If
            If startdate > _FirstDate Then
                .WhereGreaterorEqual(pr.Time_Received, startdate)
            End If
        End With

    End Sub

    Public Overrides Function ToString() As String
        Dim str As String = TableName
        str = str & " " & GPI.Dates.Standard.GetAusLongDate(Me.FirstDate)
        str = str & " " & GPI.Dates.Standard.GetAusLongDate(Me.LastDate)
        Return str
    End Function

    Public Sub SetMaxMins(ByVal st As SensorTable)
        With st
            ' Widens this span to cover st, taking the smallest first key and date and the largest
            ' last key and date; only this object changes, not the database.
            If .FirstPK <= FirstPK Then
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
    'it will spot the last table
    Public Sub SetfromarchiveList(ByVal lstarchive As List(Of SensorTable))
        If lstarchive.Count > 0 Then
            Dim lst As New List(Of String)
            ' The list's last item is taken as the newest archive, so the list must be sorted by
            ' ascending key, as GetArchivedTables returns it.
            Dim last = lstarchive.Last
            Dim dtdiff = last.LastDate.AddMilliseconds(1)
            ' FirstDate moves to 1 ms after the archive's end only when it is more than 10 seconds
            ' off, so small differences do not trigger a write.
            If Math.Abs((dtdiff - Me.FirstDate).TotalSeconds) > 10 Then
                Me.FirstDate = dtdiff
                lst.Add(SensorTable.Prop.FirstDate)
            End If
            'pk needs to be +1
            If Me.FirstPK <> last.LastPK + 1 Then
                Me.FirstPK = last.LastPK + 1
                lst.Add(SensorTable.Prop.FirstPK)
            End If

            ' Only the changed columns are saved; the open upper bounds set below are not written
            ' here.
            If lst.Count > 0 Then
                DB.SaveObjectWithPropertyList(Me, lst)
            End If
        Else
            ' With no archives, only an unsaved row is reset to the empty start; a saved row keeps
            ' its stored start.
            If Me.IsNew Then
                Me.FirstDate = GPI.Dates.Standard.EMPTYDATE
                Me.FirstPK = 0
            End If
        End If
        ' The live table is open-ended, so its upper bounds are set to the maximum in memory only,
        ' making Contains treat any later range as overlapping.
        Me.LastDate = Date.MaxValue
        Me.LastPK = Integer.MaxValue
    End Sub
End Class
End Namespace
