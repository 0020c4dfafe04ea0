' Keeps an in-memory list of archive tables read from the database catalog. Each table is named
' "MD" plus a start and an end year-month. It creates missing period tables by copying the column
' layout of MessageDatas. Init loads the list, fills any gap of periods up to the archiving
' cutoff, then loads column details for tables that have none; RefreshIfNeeded reloads the list at
' most once per day. GetTableDataBetweenDates splits a report range into per-table slices plus a
' live slice. dFieldHolder turns a schema row into a column definition, and TableInfo derives its
' dates from its name.
Imports DAL.ArchOld.ArchivedData.Base
Imports DAL
Imports NMApp
Imports GPI.Dates.Standard

Namespace Archiving
    Public Class ArchTableHolder


        ''' <summary>
        ''' Single shared instance, created lazily by Inst on first access; the constructor is
        ''' private, so every caller shares one table list.
        ''' </summary>
        Shared _inst As ArchTableHolder


        ''' <summary>
        ''' Known archive tables. Searches below return the first match in list order, so order
        ''' decides which table wins when periods overlap.
        ''' </summary>
        Private _lstTI As List(Of TableInfo)
        Dim _as As ArchivingWithTwoConnectionsFuncs
        Private Const ARCHIVECOUNT As Integer = 10
        Shared ReadOnly Property Inst As ArchTableHolder
            Get
                If _inst Is Nothing Then _inst = New ArchTableHolder
                Return _inst
            End Get
        End Property
        ''' <summary>
        ''' Only the date part of this value is compared, so RefreshIfNeeded reloads at most once
        ''' per calendar day.
        ''' </summary>
        Private _lastRefreshdone As Date
        Private Sub New()
            _lstTI = New List(Of TableInfo)
            _as = ArchivingWithTwoConnectionsFuncs.Inst
            _lastRefreshdone = EMPTYDATE
        End Sub
        ''' <summary>
        ''' Order matters: the list must be loaded before BuildTablesIfNotCreated, which reads the
        ''' first and last archived periods from it. Field loading comes last; tables created in
        ''' between already carry their fields, so only tables read from the catalog are queried
        ''' again.
        ''' </summary>
        Public Sub Init(initmdDate As Date, dtnow As Date)

            _lstTI = GetAllArchtables(dtnow)

            'scan and check for breaks in series


            BuildTablesIfNotCreated(initmdDate, dtnow)


            For Each ti In _lstTI
                If ti.ShouldInitFields Then AddFieldlInfo(ti)


            Next


        End Sub
        ''' <summary>
        ''' Replaces the list when dtnow falls on a later day than the last catalog read. The new
        ''' TableInfo objects start with no field info, since only Init calls AddFieldlInfo.
        ''' </summary>
        Public Sub RefreshIfNeeded(dtnow As Date)

            If dtnow.Date > _lastRefreshdone.Date Then
                _lstTI = GetAllArchtables(dtnow)
            End If


        End Sub


        ''' <summary>
        ''' Keeps only base tables whose name starts with MD and parses as a 14-character period
        ''' name. It stamps _lastRefreshdone but leaves _lstTI alone, so callers must assign the
        ''' result.
        ''' </summary>
        Public Function GetAllArchtables(dtnow As Date) As List(Of TableInfo)
            Dim newList As New List(Of TableInfo)
            Dim sql = "SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_TYPE = 'BASE TABLE'"

            Dim dt1 = _as.GetArchDataTableFromsql(sql)

            Dim ti As TableInfo = Nothing
            For Each dr As DataRow In dt1.Rows
                Dim newname = CStr(dr(0))
                If newname.StartsWith("MD") Then
                    ti = TableInfo.GetTableinfoFromName(newname)
                    If ti IsNot Nothing Then
                        If ti Is Nothing Then
                            ti = ti
                        Else
                            newList.Add(ti)
                        End If

                    End If
                End If


            Next


            _lastRefreshdone = dtnow
            Return newList
        End Function

        ''' <summary>
        ''' Returns the table with the latest EndDate, keeping the earlier one on ties, or Nothing
        ''' when the list is empty.
        ''' </summary>
        Public Function GetlastArch() As TableInfo
            Dim ti As TableInfo = Nothing
            For Each newti In _lstTI
                If ti Is Nothing Then
                    ti = newti
                Else
                    If newti.EndDate > ti.EndDate Then
                        ti = newti
                    End If
                End If
            Next
            Return ti
        End Function
        ''' <summary>
        ''' Uses the same scan as GetlastArch and returns the exclusive end of the newest period,
        ''' which is the first day of the month after its end month.
        ''' </summary>
        Public Function FindLastArchDay() As Date
            Dim ti As TableInfo = Nothing
            For Each newti In _lstTI
                If ti Is Nothing Then
                    ti = newti
                Else
                    If newti.EndDate > ti.EndDate Then
                        ti = newti
                    End If
                End If
            Next

            If ti IsNot Nothing Then
                Return ti.EndDate
            End If
            Return EMPTYDATE

        End Function
        ''' <summary>
        ''' Picks the table with the smallest EndDate and returns its StartDate. Returns EMPTYDATE
        ''' when no tables are listed.
        ''' </summary>
        Public Function FindFirstArchDay() As Date
            Dim ti As TableInfo = Nothing
            For Each newti In _lstTI
                If ti Is Nothing Then
                    ti = newti
                Else
                    If newti.EndDate < ti.EndDate Then
                        ti = newti
                    End If
                End If
            Next

            If ti IsNot Nothing Then
                Return ti.StartDate
            End If
            Return EMPTYDATE

        End Function
        ''' <summary>
        ''' Returns the TableInfo, already added to the list, only when the table was missing and
        ''' the CREATE succeeded. An existing table and a failed create both yield Nothing.
        ''' </summary>
        Public Function CheckTableandCreate(ti As TableInfo) As TableInfo
            If Not CheckTableExists(ti.TableName) Then
                If (CreateNewTable(ti)) Then

                    _lstTI.Add(ti)
                    Return ti
                End If
            End If
            Return Nothing
        End Function


        Private Function CheckTableExists(stableName As String) As Boolean
            ' Single quotes are doubled so the name stays inside the N'...' literal.
            Dim sql = "SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = N'" & stableName.Replace("'", "''") & "'"
            Dim dt1 = _as.GetArchDataTableFromsql(sql)
            If dt1.Rows.Count > 0 Then Return True

            Return False

        End Function

        ''' <summary>
        ''' Returns the MessageDatas schema rows whose column names appear in newcolumns, in schema
        ''' order; names not found there are dropped. An empty input returns an empty list without
        ''' querying.
        ''' </summary>
        Public Function GetFieldColumns(newcolumns As List(Of String)) As List(Of ArchTableHolder.dFieldHolder)
            Dim newlist As New List(Of ArchTableHolder.dFieldHolder)

            Dim cnt As Integer
            If newcolumns.Count > 0 Then
                Dim _armConnection As New System.Data.OleDb.OleDbConnection
                _armConnection.ConnectionString = _as.GetOledbConStr(0)
                Dim dt = _as.GetDataSchema("MessageDatas", 0)
                Dim dfh As ArchTableHolder.dFieldHolder
                If dt IsNot Nothing Then
                    For Each dr As DataRow In dt.Rows
                        dfh = New ArchTableHolder.dFieldHolder(dr)
                        If newcolumns.Contains(dfh.ColumnName) Then
                            newlist.Add(dfh)
                            cnt += 1
                        End If
                    Next
                End If
            End If
            Return newlist
        End Function
        ''' <summary>
        ''' Sends one ALTER TABLE ... ADD per known table, with all definitions comma-separated. The
        ''' fields are recorded on the TableInfo only if that statement succeeded, so a failing
        ''' table keeps its old field list while the loop goes on.
        ''' </summary>
        Public Sub AddToAllTables(newfields As List(Of ArchTableHolder.dFieldHolder))
            Dim sql As String
            For Each ti In _lstTI
                'cycle through and add to each table
                sql = "ALTER TABLE [dbo].["
                sql = sql & ti.TableName & "] ADD "

                Dim cnt As Integer = 0
                For Each dfh In newfields
                    If cnt > 0 Then
                        sql = sql & " , " & dfh.FieldString

                    Else
                        sql = sql & dfh.FieldString

                    End If
                    cnt += 1
                Next

                Dim Isok = _as.PerformArchSqlNonquery(sql)
                If Isok Then
                    For Each dfh In newfields
                        ti.AddFieldInfo(dfh)

                    Next
                End If
            Next

        End Sub
        ''' <summary>
        ''' Reloads the table's own columns, passing 1 where the MessageDatas reads pass 0. The old
        ''' field list is cleared only when a schema came back, so a failed read keeps what was
        ''' there.
        ''' </summary>
        Public Sub AddFieldlInfo(ti As TableInfo)

            Dim dt = _as.GetDataSchema(ti.TableName, 1)
            Dim dfh As dFieldHolder
            If dt IsNot Nothing Then
                ti.ClearFieldInfo()
                Dim cnt As Integer
                For Each dr As DataRow In dt.Rows
                    dfh = New dFieldHolder(dr)
                    ti.AddFieldInfo(dfh)
                    cnt += 1
                Next
            End If


        End Sub
        ''' <summary>
        ''' Builds CREATE TABLE from the MessageDatas schema. MessageData_ID comes first as bigint
        ''' NOT NULL, and every other column follows with a trailing comma that leads into the
        ''' primary key clause. Field info for all schema columns, ID included, is recorded on ti
        ''' before the statement runs, whatever its outcome.
        ''' </summary>
        Public Function CreateNewTable(ti As TableInfo) As Boolean


            Dim sql = "CREATE TABLE [dbo].["
            sql = sql & ti.TableName & "]("
            sql = sql & "[MessageData_ID] [bigint]  NOT NULL , "
            Dim _armConnection As New System.Data.OleDb.OleDbConnection
            _armConnection.ConnectionString = _as.GetOledbConStr(0)
            Dim dt = _as.GetDataSchema("MessageDatas", 0)
            Dim dfh As ArchTableHolder.dFieldHolder
            If dt IsNot Nothing Then
                ti.ClearFieldInfo()
                Dim cnt As Integer
                For Each dr As DataRow In dt.Rows
                    dfh = New dFieldHolder(dr)
                    'dont update on the id field
                    If dfh.FieldName <> "[MessageData_ID]" Then

                        sql = sql & dfh.FieldString & " , "


                    End If

                    cnt += 1
                    ti.AddFieldInfo(dfh)

                Next
            End If


            'Define new constrain
            sql = sql & "CONSTRAINT [PK_" & ti.TableName & "] PRIMARY KEY CLUSTERED(" &
                    " [MessageData_ID] ASC" &
                ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]" &
                ") ON [PRIMARY]"


            ' The caller adds the table to the list only when this returns True.
            Return _as.PerformArchSqlNonquery(sql)


        End Function

        ''' <summary>
        ''' Creates one table per archive period until the cutoff for dtnow. With no tables known,
        ''' it starts at the MD start date. If that date is earlier than the first archived period,
        ''' it starts there, and existing tables are skipped by CheckTableExists. Otherwise it
        ''' resumes at the end of the newest period. Example with a 3-month period after a table
        ''' ending in March: April to June, then July to September, while the start is before the
        ''' cutoff.
        ''' </summary>
        Private Sub BuildTablesIfNotCreated(
                                    dtMDStart As Date,
                                    dtnow As Date)
            'check dates and add all archive tables between dtMDStart and now
            Dim startSearch As Date
            Dim dtLastArchiveDay = FindLastArchDay()
            Dim dtFirstArchday = FindFirstArchDay()
            ' Months per table; this sets both the loop step and the span written into each new
            ' name.
            Dim archperiod = Registry.Inst.ArchiveData.ArchivePeriodMonths

            Dim dtNowFixed = Archiver.GetFirstArchivingDate(dtnow)

            If dtFirstArchday <> EMPTYDATE Then
                If dtMDStart < dtFirstArchday Then
                    startSearch = dtMDStart

                Else
                    startSearch = dtLastArchiveDay
                End If

            Else
                startSearch = dtMDStart.Date

            End If
            While startSearch < dtNowFixed.Date

                Dim newti As New TableInfo(startSearch, archperiod)
                startSearch = DateAdd(DateInterval.Month, archperiod, startSearch)
                newti = CheckTableandCreate(newti)
                ' CheckTableandCreate has already added a newly created table, so Contains keeps
                ' it from being listed twice.
                If newti IsNot Nothing AndAlso Not _lstTI.Contains(newti) Then
                    _lstTI.Add(newti)

                End If

            End While
        End Sub

        ''' <summary>
        ''' Returns the first listed table whose period holds dtrec. The start is inclusive, and
        ''' dtrec's date part is compared with the exclusive EndDate; Nothing when no table covers
        ''' it.
        ''' </summary>
        Public Function GetExistingTableInfo(dtrec As Date) As TableInfo
            For Each ti In _lstTI
                If ti.StartDate > dtrec Then

                Else
                    If dtrec.Date < ti.EndDate Then
                        Return ti
                    End If


                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Splits the range: when it begins before the last archived date, each table contributes
        ''' its clipped overlap via GetArchData. When it reaches the last archived date, one
        ''' two-argument ArchTableData runs from the later of startDate and that date to endDate.
        ''' Example: last archived date on the first of April, range mid-February to mid-May gives
        ''' each overlapping table's slice plus one piece from April to mid-May.
        ''' </summary>
        Public Function GetTableDataBetweenDates(startDate As Date, endDate As Date, dtnow As Date) As List(Of ArchTableData)


            Dim lastarchdate = Registry.Inst.ArchiveData.LastArchivedDate

            Dim newlst As New List(Of ArchTableData)
            Dim at As ArchTableData
            If startDate < lastarchdate Then
                For Each ti In _lstTI
                    at = ti.GetArchData(startDate, endDate)
                    If at IsNot Nothing Then
                        newlst.Add(at)
                    End If
                Next


            End If
            If endDate >= lastarchdate Then

                If startDate > lastarchdate Then
                    newlst.Add(New ArchTableData(startDate, endDate))
                Else
                    newlst.Add(New ArchTableData(lastarchdate, endDate))
                End If
            End If
            Return newlst
        End Function

        ''' <summary>
        ''' Wraps one row of a column-schema table and renders it as a SQL Server column definition,
        ''' using the row's DataType, ColumnSize, AllowDBNull and ColumnName fields.
        ''' </summary>
        Public Class dFieldHolder
            Dim myField As DataRow

            Public Sub New(dr As DataRow)
                myField = dr


            End Sub
            ''' <summary>
            ''' Any type outside the six listed gives an empty string, which FieldString still wraps
            ''' in brackets.
            ''' </summary>
            Private ReadOnly Property DataTypeName As String
                Get
                    Dim tpe As Type = CType(myField("DataType"), Type)

                    Select Case tpe.Name
                        Case "String"
                            Return "varchar"
                        Case "Int32"
                            Return "int"
                        Case "Int16"
                            Return "smallint"
                        Case "DateTime"
                            Return "datetime"
                        Case "Int64"
                            Return "bigint"
                        Case "Boolean"
                            Return "bit"
                    End Select
                    Return ""

                End Get
            End Property
            ''' <summary>
            ''' Only String columns get a length, taken from ColumnSize; a size of 50 gives (50).
            ''' </summary>
            Private ReadOnly Property Size As String
                Get
                    Dim tpe As Type = CType(myField("DataType"), Type)
                    Select Case tpe.Name
                        Case "String"
                            Dim ln As Integer = CInt(myField("ColumnSize"))
                            Return "(" & CStr(ln) & ")"
                        Case Else
                            Return ""
                    End Select
                End Get
            End Property
            Friend ReadOnly Property Nulstr As String
                Get
                    If myField("AllowDBNull") = True Then
                        Return "NULL"
                    End If
                    Return "NOT NULL"
                End Get
            End Property
            Friend ReadOnly Property ColumnName As String
                Get
                    Return CStr(myField("ColumnName"))
                End Get
            End Property


            Friend ReadOnly Property FieldName As String
                Get
                    Return "[" & myField("ColumnName") & "]"
                End Get
            End Property
            ''' <summary>
            ''' Example: a nullable String column Name of size 50 becomes [Name] [varchar] (50)
            ''' NULL. A non-null Int32 Id becomes [Id] [int]  NOT NULL, with two spaces because Size
            ''' is empty.
            ''' </summary>
            Friend ReadOnly Property FieldString As String
                Get
                    Return FieldName & " [" & DataTypeName & "] " & Size & " " & Nulstr
                End Get
            End Property
        End Class


    End Class
    ''' <summary>
    ''' Describes one archive table by name alone: its dates are parsed from fixed positions of the
    ''' name on each read. dictField records its known columns keyed by column name.
    ''' </summary>
    Public Class TableInfo
        Private _TableName As String
        Private dictField As Dictionary(Of String, ArchTableHolder.dFieldHolder)

        Public Sub New(TableName As String)
            dictField = New Dictionary(Of String, ArchTableHolder.dFieldHolder)
            _TableName = TableName
        End Sub
        ''' <summary>
        ''' Characters 2-5 and 8-11 must be numeric years and 6-7 and 12-13 numeric months. Building
        ''' the Date objects rejects invalid months, and any exception is logged and yields Nothing;
        ''' the dates serve only this check.
        ''' </summary>
        Friend Shared Function GetTableinfoFromName(stable As String) As TableInfo
            If stable.Length = 14 Then
                Dim myear As Date
                Dim mmonth As Date
                Try
                    Dim syear = stable.Substring(2, 4)
                    If IsNumeric(syear) = False Then Return Nothing
                    Dim smonth = stable.Substring(6, 2)


                    If IsNumeric(smonth) = False Then Return Nothing
                    myear = New Date(CInt(syear), CInt(smonth), 1)
                    syear = stable.Substring(8, 4)
                    If IsNumeric(syear) = False Then Return Nothing
                    smonth = stable.Substring(12, 2)
                    If IsNumeric(smonth) = False Then Return Nothing
                    mmonth = New Date(CInt(syear), CInt(smonth), 1)
                Catch ex As Exception
                    ADebug.DebugBase.Current?.WriteEX(stable, ex)
                    Return Nothing
                End Try
                Return New TableInfo(stable)


            End If
            Return Nothing


        End Function
        ''' <summary>
        ''' The name is MD plus the start year-month and the year-month archmonths-1 months later,
        ''' so the day of dt is ignored. Example: 3 months from a January start names January to
        ''' March.
        ''' </summary>
        Public Sub New(dt As Date, archmonths As Integer)
            dictField = New Dictionary(Of String, ArchTableHolder.dFieldHolder)
            Dim newname = "MD"
            newname = newname & GetAppend(dt)
            dt = DateAdd(DateInterval.Month, archmonths - 1, dt)
            newname = newname & GetAppend(dt)
            _TableName = newname
        End Sub

        Private Function GetAppend(dt As Date) As String
            Return Format(dt.Year, "0000") & Format(dt.Month, "00")

        End Function

        ''' <summary>
        ''' First day of the start month, read from characters 2-7 of the name.
        ''' </summary>
        Friend ReadOnly Property StartDate As Date
            Get
                'get dateperiod from tablename
                Dim syear = _TableName.Substring(2, 4)
                Dim smonth = _TableName.Substring(6, 2)

                Return New Date(CInt(syear), CInt(smonth), 1)
            End Get
        End Property

        Friend ReadOnly Property EndMonth As Date
            Get

                Dim syear = _TableName.Substring(8, 4)
                Dim smonth = _TableName.Substring(12, 2)

                Return New Date(CInt(syear), CInt(smonth), 1)

            End Get
        End Property
        ''' <summary>
        ''' Exclusive end: a January-to-March table ends on the first of April.
        ''' </summary>
        Friend ReadOnly Property EndDate As Date
            Get

                Return DateAdd(DateInterval.Month, 1, EndMonth)


            End Get
        End Property

        Public ReadOnly Property TableName As String
            Get
                Return _TableName
            End Get
        End Property
        ''' <summary>
        ''' Shifts start and end by archmonths, keeping the two-character prefix, so the span stays
        ''' the same.
        ''' </summary>
        Public Sub Increment(archmonths As Integer)

            Dim newname = _TableName.Substring(0, 2)

            Dim dt = DateAdd(DateInterval.Month, archmonths, StartDate)
            newname = newname & GetAppend(dt)
            dt = DateAdd(DateInterval.Month, archmonths, EndMonth)
            newname = newname & GetAppend(dt)

            _TableName = newname
        End Sub
        Public ReadOnly Property AFromTO As String
            Get
                ' The "to" part shows EndDate, the first day after the period.
                Return ALTEVIA.Dates.Standard.GetAusLongDate(StartDate) & " to " & ALTEVIA.Dates.Standard.GetAusLongDate(EndDate)
            End Get
        End Property

        ''' <summary>
        ''' True until any field is recorded; Init uses it to load columns only for tables without
        ''' them.
        ''' </summary>
        Public ReadOnly Property ShouldInitFields As Boolean
            Get
                Return dictField.Count = 0


            End Get
        End Property
        ''' <summary>
        ''' Clips the request to this period, or returns Nothing when it ends before StartDate or
        ''' starts on or after EndDate. Example: January-to-March table, request mid-February to
        ''' mid-May, gives mid-February to the first of April.
        ''' </summary>
        Public Function GetArchData(dtrepstart As Date, dtrepend As Date) As ArchTableData
            Dim dtend = EndDate
            Dim dtstart = StartDate
            If dtrepend < dtstart Then
                'no date period
                Return Nothing

            End If


            If dtrepstart >= dtend Then
                Return Nothing
            End If
            'check if rep period
            Dim dtstartrep As Date
            If dtrepstart > dtstart Then
                dtstartrep = dtrepstart
            Else
                dtstartrep = dtstart
            End If

            Dim dtendrep As Date
            If dtrepend < dtend Then
                dtendrep = dtrepend
            Else
                dtendrep = dtend
            End If
            Return New ArchTableData(_TableName, dtstartrep, dtendrep)


        End Function

        ''' <summary>
        ''' Dictionary.Add throws ArgumentException when the column name is already recorded, so
        ''' callers clear the list first or add only new columns.
        ''' </summary>
        Friend Sub AddFieldInfo(field As ArchTableHolder.dFieldHolder)
            dictField.Add(field.ColumnName, field)

        End Sub

        Friend Sub ClearFieldInfo()
            dictField.Clear()

        End Sub
        ''' <summary>
        ''' Comparison uses the dictionary's default case-sensitive keys; an empty result means
        ''' every column is present.
        ''' </summary>
        Public Function FieldsMissing(md As DAL.ITimeReceived) As List(Of String)
            Dim newlst As New List(Of String)
            For Each st As String In md.ColumnNames
                If dictField.ContainsKey(st) = False Then newlst.Add(st)
            Next


            Return newlst

        End Function

    End Class
End Namespace
