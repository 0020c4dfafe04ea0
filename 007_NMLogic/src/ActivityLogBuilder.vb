' Keeps an in-memory, newest-first list of activity log rows and refreshes it from the database on
' each call. Rows come either from a time window ending at the caller's time or as the last ten
' rows, depending on ViewingMode. RunUpdate adds only rows with a key above the highest key
' already seen, then drops rows that fell out of the window or out of the latest ten. The window
' length lives in _period; setting any of its parts persists it through a binary serialiser file.
' Refresh rebuilds the list from scratch, and CSV export works either from that list or straight
' from the database.
Imports DAL
Imports DAL.OBJ
Imports CR.Serialisation
Public Class ActivityLogBuilder
    ''' <summary>
    ''' Orders logs by ascending PrimaryKey, so AddToActivties meets older rows first.
    ''' </summary>
    Private Class ActivitySorter
        Implements IComparer(Of ActivityLog)

        Public Function Compare(x As ActivityLog, y As ActivityLog) As Integer Implements IComparer(Of ActivityLog).Compare
            If x Is Nothing Then Return -1
            If y Is Nothing Then Return 1
            If x.PrimaryKey > y.PrimaryKey Then Return 1
            If x.PrimaryKey = y.PrimaryKey Then Return 0
            Return -1
        End Function
    End Class
    ''' <summary>
    ''' Lazily created single instance returned by Inst.
    ''' </summary>
    Private Shared _inst As ActivityLogBuilder
    ''' <summary>
    ''' Normal From Time
    ''' Last_Ten_Items
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum Mode
        NormalFromTime = 1
        Last_Ten_Items = 2
    End Enum
    ''' <summary>
    ''' Highest PrimaryKey taken into _lastList so far; 0 after Refresh, so every fetched row counts
    ''' as new.
    ''' </summary>
    Private _lastpk As Long
    ''' <summary>
    ''' Window length, 7 hours until a setter or Deserialise changes it.
    ''' </summary>
    Private _period As New TimeSpan(7, 0, 0)
    Private _currentList As List(Of ActivityLog)
    ''' <summary>
    ''' Connection lookup by key, loaded once in the constructor and used to attach each new log's
    ''' parent connection.
    ''' </summary>
    Private dict As Dictionary(Of Integer, NMConnection)
    Public Property ViewingMode As Mode = Mode.NormalFromTime
    Public Shared ReadOnly Property Inst() As ActivityLogBuilder
        Get
            If _inst Is Nothing Then
                _inst = New ActivityLogBuilder()
            End If
            Return _inst
        End Get
    End Property

    Private Sub New()
        dict = NMConnection.DB.GetAllDictPK(Of Integer)("", "")
    End Sub
    ''' <summary>
    ''' The getter yields today's midnight plus the window, and the setter keeps only the time of
    ''' day, so any whole days in _period drop to zero.
    ''' </summary>
    Public Property TimePeriod As Date
        Get
            Return Now.Date + _period
        End Get
        Set(ByVal value As Date)
            _period = value.TimeOfDay
        End Set
    End Property

    Private Function GetActivitiesFromdatabase(dtnow As Date) As List(Of ActivityLog)
        If ViewingMode = Mode.NormalFromTime Then
            ' The window is dtnow minus _period, and _lastpk is passed along with it to the query.
            Return ActivityLog.DB.GetlogsfromDate(dtnow - _period, _lastpk)
        End If
        Return ActivityLog.DB.GetLasttenlogs
    End Function
    Private _lastList As New List(Of ActivityLog)
    ''' <summary>
    ''' bshouldUpdate is only ever set to True here, never reset, so the caller must clear it before
    ''' calling to learn whether rows were added or removed.
    ''' </summary>
    Public Function RunUpdate(dtnow As Date, ByRef bshouldUpdate As Boolean) As List(Of ActivityLog)
        Dim lst As List(Of ActivityLog) = GetActivitiesFromdatabase(dtnow)
        AddToActivties(lst, bshouldUpdate)

        'now an updat has been done i.e) more rows have been added check removal list
        Dim removelst As List(Of ActivityLog)
        If ViewingMode = Mode.NormalFromTime Then
            removelst = GetNormalremovelist(lst, dtnow, bshouldUpdate)
        Else
            ' Must follow AddToActivties, which sorted lst ascending, so lst(0) is the oldest of
            ' the fetched rows.
            removelst = GetTenItemRemovelist(lst, bshouldUpdate)
        End If
        For Each lg As ActivityLog In removelst
            _lastList.Remove(lg)
        Next
        Return _lastList
    End Function

    Private Function GetTenItemRemovelist(lst As List(Of ActivityLog), ByRef bshouldUpdate As Boolean) As List(Of ActivityLog)
        Dim removelst As New List(Of ActivityLog)

        ' Pruning happens only when at least ten rows came back. Cached rows older than the oldest
        ' fetched row are then dropped, e.g. fetched keys 11..20 remove cached keys 1..10.
        If lst.Count > 9 Then
            Dim pk As Integer = lst(0).PrimaryKey
            For Each lg As ActivityLog In _lastList
                If lg.PrimaryKey < pk Then
                    removelst.Add(lg)
                    bshouldUpdate = True
                End If
            Next
        End If

        Return removelst
    End Function
    Private Function GetNormalremovelist(lst As List(Of ActivityLog), dtnow As Date, ByRef bshouldUpdate As Boolean)
        Dim removelst As New List(Of ActivityLog)
        For Each lg As ActivityLog In _lastList
            ' A row is stale once its Date_Time is earlier than the window start; with dtnow at
            ' 15:00 and a 7-hour window, anything before 08:00 goes.
            If lg.Date_Time < dtnow - _period Then
                removelst.Add(lg)
                bshouldUpdate = True
            End If
        Next
        For Each lg As ActivityLog In removelst
            _lastList.Remove(lg)
        Next
        Return removelst
    End Function
    Private Sub AddToActivties(lst As List(Of ActivityLog), ByRef bshouldUpdate As Boolean)
        lst.Sort(New ActivitySorter())
        For Each lg As ActivityLog In lst
            ' Rows are inserted at the front in ascending key order, so the list stays
            ' newest-first. Example: _lastpk 5 and fetched keys 7, 4, 6 sort to 4, 6, 7; key 4 is
            ' skipped, 6 then 7 go to the front, and _lastpk ends at 7.
            If lg.PrimaryKey > _lastpk Then
                If dict.ContainsKey(lg.NMConnection_ID) Then
                    lg.NMConnection_Parent = dict(lg.NMConnection_ID)
                End If
                _lastList.Insert(0, lg)
                _lastpk = lg.PrimaryKey
                bshouldUpdate = True
            End If
        Next

    End Sub
    Public Function Refresh(dtnow As Date) As List(Of ActivityLog)
        _lastList.Clear()
        _lastpk = 0
        Dim bshouldUpdate As Boolean
        Dim lst As List(Of ActivityLog) = GetActivitiesFromdatabase(dtnow)
        _lastList.Clear()
        AddToActivties(lst, bshouldUpdate)
        Return _lastList
    End Function
    ''' <summary>
    ''' Each part setter rebuilds _period from the other three current parts plus the new value.
    ''' TimeSpan carries overflow, so setting 30 hours on a 0-day period gives Days 1 and Hours 6.
    ''' </summary>
    Public Property TimeInDays As Integer
        Get
            Return _period.Days
        End Get
        Set(ByVal value As Integer)
            Dim tm As TimeSpan = _period
            _period = New TimeSpan(value, tm.Hours, tm.Minutes, tm.Seconds)
            Serialise()
        End Set
    End Property
    Public Property TimeInHours As Integer
        Get
            Return _period.Hours
        End Get
        Set(ByVal value As Integer)
            Dim tm As TimeSpan = _period
            _period = New TimeSpan(tm.Days, value, tm.Minutes, tm.Seconds)
            Serialise()
        End Set
    End Property
    Public Property TimeInMinutes As Integer
        Get
            Return _period.Minutes
        End Get
        Set(ByVal value As Integer)
            Dim tm As TimeSpan = _period
            _period = New TimeSpan(tm.Days, tm.Hours, value, tm.Seconds)
            Serialise()
        End Set
    End Property

    Public Property TimeInSeconds As Integer
        Get
            Return _period.Seconds
        End Get
        Set(ByVal value As Integer)
            Dim tm As TimeSpan = _period
            _period = New TimeSpan(tm.Days, tm.Hours, tm.Minutes, value)
            Serialise()
        End Set
    End Property

    Private _ser As New BinarySerialiser("ActlogTimespan.dat")


    Public Sub Serialise()
        _ser.Serialise(_period)
    End Sub

    Public Sub Deserialise()
        ' Hands _period to the same serialiser file that Serialise writes.
        _ser.DeSerialiseNonClass(_period)
    End Sub

    ''' <summary>
    ''' Reads the last ten logs from the database rather than _lastList: a header row, one CSV row
    ''' per log, and the row count through ncount.
    ''' </summary>
    Public Function GetLastActivityCSV(ByRef ncount As Integer) As String
        Dim lst As List(Of DAL.OBJ.ActivityLog) = DAL.OBJ.ActivityLog.DB.GetLasttenlogs()
        Dim str As String = DAL.OBJ.ActivityLog.Columnscsv() & vbCrLf
        For Each ln As DAL.OBJ.ActivityLog In lst
            str += ln.CSV & vbCrLf
        Next
        ncount = lst.Count
        Return str
    End Function

    ''' <summary>
    ''' Writes the cached _lastList, newest first, under the same header line that
    ''' GetLastActivityCSV uses.
    ''' </summary>
    Public Sub CreatyeLastActivityFile(sfileName As String)
        Dim tw = New IO.StreamWriter(sfileName)
        Dim str As String = DAL.OBJ.ActivityLog.Columnscsv() & vbCrLf
        tw.Write(str)
        For Each ln As DAL.OBJ.ActivityLog In _lastList
            tw.WriteLine(ln.CSV)
        Next
        tw.Close()
        
    End Sub

End Class
