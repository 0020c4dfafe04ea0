' Moves data between the main NM database and an archive database, each reached through a SQLLib
' service held in a two-slot list: slot 0 for NM and slot 1 for the archive.
' ArchivingWithTwoConnectionsFuncs is a shared helper that builds SQLOLEDB connection strings from
' those services' connection details and reads table schemas over OLE DB. It creates or widens
' archive tables by sending generated DDL to the archive service. DualConnectionBase fills the
' list through two factory methods called from its constructor, and DualConnection(Of t) adds
' typed load, save, delete and date-range queries on either slot. ArchiveConnection supplies
' archive connection details from the registry but takes its database name from ArchiveData.
Imports DAL.Serv.Archiving
Imports DAL.Serv.DataDirect
Imports SQLLib
Imports System.Data.OleDb
Imports DAL.ArchOld.Objects.SqlDirect
Imports DebugSettings
Imports GSPACDBTypes


Namespace ArchOld.ArchivedData.Base

    ''' <summary>
    ''' Registry settings for the archive database: server and credentials come through Registry,
    ''' while Database is redirected to ArchiveData.ArchivingDatabase and Index is 1, the archive
    ''' slot.
    ''' </summary>
    Public Class ArchiveConnection
        Inherits NMApp.Registry
        Implements GPI.Connections.IDBConIndex

        Private Shared _inst As ArchiveConnection

        Public Property Index As Integer Implements GPI.Connections.IDBConIndex.Index

        ''' <summary>
        ''' Getter and setter both go to ArchiveData.ArchivingDatabase, so every ArchiveConnection
        ''' instance sees the same database name; the setter does nothing until the constructor has
        ''' finished, so the base constructor's default cannot overwrite it.
        ''' </summary>
        Public Overrides Property Database As String
            Get
                Return ArchiveData.ArchivingDatabase
            End Get
            Set(value As String)
                If _built Then ArchiveData.ArchivingDatabase = value
            End Set
        End Property

        ''' <summary>
        ''' Database is kept under the Archiving key, so the main key's Database is neither read into it nor written from it.
        ''' </summary>
        Protected Overrides Function GetRegkey(sprop As String) As String
            If sprop = "Database" Then Return ""
            Return MyBase.GetRegkey(sprop)
        End Function

        Public Sub New()
            MyBase.New()
            ' 1 matches the archive slot of DualConnectionBase's list and the ARCHCON constant.
            Me.Index = 1
            ' Set last, after MyBase.New, so only later writes to Database reach ArchiveData.
            _built = True
        End Sub
        ''' <summary>
        ''' False while Registry's constructor sets Database to its default "", which is not the archiving database.
        ''' </summary>
        Private _built As Boolean
    End Class

    ''' <summary>
    ''' exposes locally used functions, 
    ''' handles all required functionality with regards to generating, saving and moving data between tables.
    ''' </summary>
    Public Class ArchivingWithTwoConnectionsFuncs

        Public Shared _BS As dualArchConnection
        Private Shared _inst As ArchivingWithTwoConnectionsFuncs
        ''' <summary>
        ''' The constructor is private, so this instance, created on first read, is the one all
        ''' callers share.
        ''' </summary>
        Public Shared ReadOnly Property Inst() As ArchivingWithTwoConnectionsFuncs
            Get
                If _inst Is Nothing Then
                    _inst = New ArchivingWithTwoConnectionsFuncs()
                End If
                Return _inst
            End Get
        End Property

        ''' <summary>
        ''' Created on first read and shared by every caller; its constructor builds both the NM and
        ''' the archive service, so the first access pays for both.
        ''' </summary>
        Public Shared ReadOnly Property BS() As dualArchConnection
            Get
                If _BS Is Nothing Then
                    _BS = New dualArchConnection()
                End If
                Return _BS
            End Get
        End Property

        ''' <summary>
        ''' Slot numbers into DualConnectionBase's list: 0 is the NM service and 1 the archive
        ''' service, the order in which its constructor adds them.
        ''' </summary>
        Public Const ARCHCON As Integer = 1
        Public Const NMCON As Integer = 0

        ''' <summary>
        ''' Builds an SQLOLEDB connection string from the given details and tries to open it; serr
        ''' receives "Connection OK" or the exception message, and any exception type gives False.
        ''' The connection is disposed in Finally, which also runs after Return True.
        ''' </summary>
        Public Overridable Function TestOledbConnection(con As GPI.Connections.IDBConnect, ByRef serr As String) As Boolean
            Dim constr As String = "Provider=SQLOLEDB;Data Source=" + con.ServerName + " ;Initial Catalog="
            constr += con.Database
            constr += ";User ID=" + con.User_Id + ";Password=" + con.Password

            Dim ocon As New OleDb.OleDbConnection
            ocon.ConnectionString = constr

            Try
                ocon.Open()
                serr = "Connection OK"
                Return True
            Catch ex As Exception
                serr = ex.Message
            Finally
                ocon.Dispose()
            End Try
            Return False

        End Function

        Private Sub New()


        End Sub


        ''' <summary>
        ''' Turns the schema table from GetDataSchema into a dictionary keyed by ColumnName, one
        ''' FieldHolder per column. When the schema cannot be read the dictionary comes back empty;
        ''' a repeated column name would make Add throw.
        ''' </summary>
        Public Function GetFields(tableName As String, conindex As Integer) As Generic.Dictionary(Of String, FieldHolder)
            'this returns the fields associated with the table
            Dim dt = GetDataSchema(tableName, conindex)
            Dim newfield As FieldHolder
            Dim lst As New Generic.Dictionary(Of String, FieldHolder)
            Dim index As Integer
            If dt Is Nothing = False Then

                For Each dr As DataRow In dt.Rows
                    newfield = New FieldHolder(dr)
                    lst.Add(newfield.ColumnName, newfield)
                    index += 1
                Next
            End If
            Return lst
        End Function

        ''' <summary>
        ''' Only OleDbException is caught and logged, giving False; any other exception from Open
        ''' reaches the caller. Unlike the two-argument overload, it does not ask the service
        ''' whether opening is allowed.
        ''' </summary>
        Public Function OpenOledbConnection(con As OleDb.OleDbConnection) As Boolean

            Try
                con.Open()
                Return True
            Catch ex As OleDb.OleDbException
                ADebug.DebugBase.Current?.WriteEX("", ex)
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Returns True only when the query ran and found a matching base table. If the
        ''' connection does not open, or the query fails before reading, the result stays False.
        ''' </summary>
        Public Function DoesTableExist(tableName As String, conindex As Integer) As Boolean

            Dim ocom As New OleDb.OleDbCommand
            Dim reader As OleDb.OleDbDataReader
            Dim dt As DataTable = Nothing
            Dim ocon As New OleDb.OleDbConnection
            Dim bok As Boolean = False

            Using ocon
                Dim constr As String
                constr = GetOledbConStr(conindex)
                ocon.ConnectionString = constr

                Try
                    ' The one-argument overload is used, so no AllowOpenConnection check is made
                    ' here.
                    If OpenOledbConnection(ocon) Then
                        ocom.Connection = ocon
                        ocom.CommandText = "SELECT TABLE_NAME"
                        ocom.CommandText += " FROM INFORMATION_SCHEMA.TABLES"
                        ' The table name is passed as a positional ? parameter, so it needs no
                        ' bracket escaping; OLE DB binds by position, not by the parameter name.
                        ocom.CommandText += " WHERE TABLE_TYPE = 'BASE TABLE' AND TABLE_NAME = ?"
                        ocom.CommandText += " ORDER BY TABLE_NAME ASC"
                        ' A Nothing name is sent as an empty string.
                        ocom.Parameters.AddWithValue("@TableName", If(tableName, ""))

                        reader = ocom.ExecuteReader(CommandBehavior.KeyInfo)
                        bok = False
                        ' Any returned row means the table exists.
                        While reader.Read
                            bok = True
                        End While
                    End If
                Catch ex As OleDb.OleDbException
                    ADebug.DebugBase.Current?.WriteEX("", ex)
                End Try
            End Using
            Return bok
        End Function

        ''' <summary>
        ''' Reads column metadata by running SELECT * on the dbo table with KeyInfo and taking the
        ''' reader's schema table, one row per column, which FieldHolder turns into a field
        ''' definition. Returns Nothing when the service refuses the connection, when opening fails,
        ''' or on an OleDbException.
        ''' </summary>
        Public Function GetDataSchema(tableName As String, conindex As Integer) As DataTable
            Dim ocom As New OleDb.OleDbCommand
            Dim reader As OleDb.OleDbDataReader
            Dim dt As DataTable = Nothing
            Dim ocon As New OleDb.OleDbConnection

            Using ocon
                ocon.ConnectionString = GetOledbConStr(conindex)
                Try
                    ' conindex is an Integer converted to Connections here; this overload checks
                    ' AllowOpenConnection before opening.
                    If OpenOledbConnection(ocon, conindex) Then

                        ocom.Connection = ocon
                        ' Doubling any ] keeps the name inside the bracketed identifier: a]b
                        ' becomes [a]]b].
                        ocom.CommandText = "SELECT * FROM [dbo].[" & Replace(tableName, "]", "]]") & "]"

                        reader = ocom.ExecuteReader(CommandBehavior.KeyInfo)
                        dt = reader.GetSchemaTable()
                    End If
                Catch ex As OleDb.OleDbException
                    ADebug.DebugBase.Current?.WriteEX("", ex)
                    Return Nothing
                End Try
            End Using
            Return dt
        End Function


        ''' <summary>
        ''' Adds columns to an archive table in one ALTER TABLE statement, with the FieldHolder
        ''' definitions joined by commas: fields A and B give ALTER TABLE [dbo].[name] ADD A , B.
        ''' The statement runs on the archive connection.
        ''' </summary>
        Public Sub AddFieldsToTable(tablename As String, newfields As List(Of FieldHolder))
            Dim sql As String = "ALTER TABLE [dbo].["
            sql += Replace(tablename, "]", "]]") & "] ADD "

            Dim index As Integer = 0

            For Each fl As FieldHolder In newfields
                If index > 0 Then
                    sql += " , " & fl.FieldString
                Else
                    sql += fl.FieldString
                End If
                index += 1
            Next
            Dim bok As Boolean = PerformArchSqlNonquery(sql)
        End Sub

        ''' <summary>
        ''' Creates, on the archive database, an empty copy of the NM table that obj maps to, named
        ''' tableName and keyed by obj's primary key. The column list comes from the NM table's
        ''' schema. Returns the nonquery result, or False when the schema cannot be read or anything
        ''' throws (logged).
        ''' </summary>
        Public Function CreateNewCopyArchiveTable(Of t As {SQLLib.ObjectBased.BPDRObject, DAL.Serv.DataDirect.ITableNameObject, New})(tableName As String, obj As t) As Boolean

            Try
                ' With no object given a new one is made; the table name set here is reset by
                ' SetTodefault below.
                If obj Is Nothing Then
                    obj = New t
                    If tableName <> "" Then
                        obj.settablename(tableName)
                    End If
                End If

                Dim [structure] As String = "CREATE TABLE [dbo].["
                [structure] += Replace(tableName, "]", "]]") & "]("
                ' The key column is declared first as bigint NOT NULL, whatever its type in the
                ' source, and the loop below skips it.
                [structure] += "[" & obj.PrimaryKeyName & "] [bigint]  NOT NULL , "

                Dim oc As New OleDb.OleDbConnection
                oc.ConnectionString = GetOledbConStr(NMCON)

                Dim dt As DataTable
                ' Resetting to the default name must come before GetTableName, so the schema is
                ' read from the live NM table and not from an archive name the object may carry.
                obj.SetTodefault()
                dt = GetDataSchema(obj.GetTableName(), NMCON)
                If dt Is Nothing Then Return False

                If dt Is Nothing = False Then
                    Dim index As Integer
                    Dim newfield As FieldHolder
                    ' Each non-key column adds its definition plus " , ", so the text ends in a
                    ' comma that the CONSTRAINT clause completes: source columns ID, A, B with key
                    ' ID give ([ID] [bigint] NOT NULL , A , B , CONSTRAINT [PK_name] ...).
                    For Each dr As DataRow In dt.Rows
                        newfield = New FieldHolder(dr)
                        If newfield.ColumnName <> obj.PrimaryKeyName Then
                            [structure] += newfield.FieldString & " , "
                        End If
                        index += 1
                    Next
                End If

                ' The constraint is named PK_ plus the new table name, so each archive table gets
                ' its own constraint name.
                [structure] += "CONSTRAINT [PK_" & Replace(tableName, "]", "]]") & "] PRIMARY KEY CLUSTERED(["
                [structure] += obj.PrimaryKeyName & "] ASC)WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]) ON [PRIMARY]"
                ' The DDL runs on the archive service, while the schema above was read over NM.
                Return PerformArchSqlNonquery([structure])
            Catch ex As Exception
                ADebug.DebugBase.Current?.WriteEX("", ex)
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Connection details for the slot come from BS.GetCD, so 0 gives the NM database and 1 the
        ''' archive; the string has the same form as TestOledbConnection's.
        ''' </summary>
        Public Function GetOledbConStr(conindex As Integer) As String
            Dim con As GPI.Connections.IDBConIndex = BS.GetCD(conindex)
            Dim constr As String = "Provider=SQLOLEDB;Data Source=" + con.ServerName + " ;Initial Catalog="
            constr += con.Database
            constr += ";User ID=" + con.User_Id + ";Password=" + con.Password
            Return constr
        End Function

        ''' <summary>
        ''' Builds a connection string without a Provider from a fresh ArchiveConnection, so the
        ''' database name comes from ArchiveData. User ID and Password are appended only when
        ''' non-empty, and the password is taken from PasswordV8.
        ''' </summary>
        Public Function GetArchivingConStr() As String
            Dim cReg As New ArchiveConnection
            Dim sCon As String = ""
            sCon = "Data Source=" & cReg.ServerName & ";Initial Catalog=" & cReg.Database
            sCon &= ";Integrated Security=False"

            If cReg.User_Id.Length > 0 Then sCon &= ";User ID=" & cReg.User_Id
            If cReg.PasswordV8.Length > 0 Then sCon &= ";Password=" & cReg.PasswordV8

            Return sCon
        End Function

        ''' <summary>
        ''' Asks the slot's service whether a connection may be opened; if not, returns False
        ''' without trying. An OleDbException on open is logged and also gives False.
        ''' </summary>
        Public Function OpenOledbConnection(con As OleDb.OleDbConnection, conindex As Connections) As Boolean
            If BS.AllowOpenConnection(conindex) Then
                Try
                    con.Open()
                    Return True
                Catch ex As OleDb.OleDbException
                    ADebug.DebugBase.Current?.WriteEX("", ex)
                End Try
            End If
            Return False
        End Function

        ''' <summary>
        ''' Runs the statement through the archive service in slot 1.
        ''' </summary>
        Public Function PerformArchSqlNonquery(sql As String) As Boolean
            Return BS.PerformsqlNonquery(sql, Connections.ARCHCON)
        End Function


        Public Function GetArchDataTableFromsql(sql As String) As DataTable
            Return BS.GetDataTableFromsql(sql, Connections.ARCHCON)
        End Function

        Public Overridable Sub WriteEX(ex As Exception)
            ADebug.DebugBase.Current?.WriteEX("", ex)
        End Sub

    End Class


    ''' <summary>
    ''' The concrete list behind ArchivingWithTwoConnectionsFuncs.BS: slot 0 is an NMBaseDBFuncs and
    ''' slot 1 the SDDSv instance.
    ''' </summary>
    Public Class dualArchConnection
        Inherits DualConnectionBase

        Public Overrides Function GetNewArchCon() As SQLLib.Serv.ServiceBase
            ' Returns the shared instance rather than a new one, so every dualArchConnection uses
            ' the same archive service.
            Return DAL.ArchOld.DirectServices.SDDSv.Inst
        End Function

        Public Overrides Function GetNewNMCon() As SQLLib.Serv.ServiceBase
            Return New NMBaseDBFuncs
        End Function

        ''' <summary>
        ''' Connection details held by the slot's service; GetOledbConStr builds its strings from
        ''' these.
        ''' </summary>
        Public Function GetCD(con As Connections) As GPI.Connections.IDBConnect
            Return lst(CInt(con)).dbdetails
        End Function

        Public ReadOnly Property ArchServ As SQLLib.Serv.ServiceBase
            Get
                Dim con As Connections = Connections.ARCHCON

                Return Me.lst(CInt(con))
            End Get
        End Property

        ''' <summary>
        ''' needed so that connection goes via server service.
        ''' </summary>
        Public Class NMBaseDBFuncs
            Inherits SQLLib.Serv.ServiceBase

            ''' <summary>
            ''' Connection details come from the main registry settings, read in full on each call.
            ''' </summary>
            Public Overrides Function GetDBInfo() As GPI.Connections.IDBConnect
                Dim o As New NMApp.Registry
                o.ReadAll()
                Return o
            End Function

            Public Sub New()
                ' Each construction calls InitAssemblyClasses for NMDAL2.
                SQLLib.InitOld.TWMHolder.Inst.InitAssemblyClasses("NMDAL2")
            End Sub
        End Class

    End Class

    ''' <summary>
    ''' holds both the connection to the NMS database and the associated archive databases.
    ''' doesnt know how many archive databases there can be.
    ''' </summary>
    Public MustInherit Class DualConnectionBase



        ''' <summary>
        ''' Index 0 holds the NM service and index 1 the archive service, in the order the
        ''' constructor adds them; every method indexes it by the Connections value, so that order
        ''' must not change.
        ''' </summary>
        Protected lst As New List(Of SQLLib.Serv.ServiceBase)

        ''' <summary>
        ''' Calls the overridable factories from the base constructor, so an override runs before
        ''' the derived class's own fields are initialised and must not rely on them.
        ''' </summary>
        Public Sub New()
            lst.Add(GetNewNMCon())
            lst.Add(GetNewArchCon())

        End Sub

        Public MustOverride Function GetNewArchCon() As SQLLib.Serv.ServiceBase
        Public MustOverride Function GetNewNMCon() As SQLLib.Serv.ServiceBase

        Public Function GetDataTableFromsql(sql As String, con As Connections) As DataTable
            Return lst(CInt(con)).GetDataTableFromsql(sql)
        End Function

        Public Function GetDataTableFromJoin(jo As JoinInfo, con As Connections) As DataTable
            Return lst(CInt(con)).GetDataTableFromJoin(jo)
        End Function

        Public Function AllowOpenConnection(con As Connections) As Boolean
            Return lst(CInt(con)).AllowOpenConnection()
        End Function

        Public Function PerformsqlNonquery(sql As String, con As Connections) As Boolean
            Return lst(CInt(con)).PerformsqlNonquery(sql)
        End Function

    End Class

    ''' <summary>
    ''' knows better how to deal with more than one arc database
    ''' </summary>
    Public MustInherit Class DualConnection(Of t As {SQLLib.SQlDirectObject, DAL.Serv.DataDirect.ITableNameObject, New})
        Inherits DualConnectionBase

        Protected Sub New()
            MyBase.New()

        End Sub


        ''' <summary>
        ''' The list entry is converted to NMService(Of t), so a subclass's factories must return
        ''' that type or the conversion fails at run time.
        ''' </summary>
        Protected Overridable Function GetCon(con As Connections) As NMService(Of t)
            Return Me.lst(CInt(con))  ' 0 nm; 1 archive
        End Function
        Public Function GetOneFromPK(pk As Long, con As Connections) As t
            ' The Long key is narrowed with CInt, which throws OverflowException for keys outside
            ' the Integer range.
            Return GetCon(con).GetOneByPk(CInt(pk))
        End Function

        Public Function SaveObject(mdd As t, con As Connections) As Boolean
            Return GetCon(con).SaveObject(mdd)
        End Function

        Public Function DeleteObject(mdd As t, con As Connections) As Boolean
            Return GetCon(con).Delete(mdd)
        End Function

        ''' <summary>
        ''' Appends to the caller's list and returns that same list; each row becomes a new t filled
        ''' by the query's SetCurrentvalues.
        ''' </summary>
        Public Function AddToMessageList(qu As JoinInfo, con As Connections, lst As List(Of t)) As List(Of t)
            Dim dt As DataTable = GetDataTableFromJoin(qu, con)
            Dim mdd As t
            For Each dr As DataRow In dt.Rows
                mdd = New t
                qu.SetCurrentvalues(dr, mdd)
                lst.Add(mdd)
            Next
            Return lst
        End Function

        ''' <summary>
        ''' Works like AddToMessageList but fills a new list.
        ''' </summary>
        Public Function GetListFromQuery(qu As JoinInfo, con As Connections) As List(Of t)
            Dim dt As DataTable = GetDataTableFromJoin(qu, con)
            Dim mdd As t
            Dim llm As New List(Of t)
            For Each dr As DataRow In dt.Rows
                mdd = New t
                qu.SetCurrentvalues(dr, mdd)
                llm.Add(mdd)
            Next
            Return llm
        End Function

        ''' <summary>
        ''' Both dates are applied as conditions on the Time_Received column: from startdate to
        ''' enddate, both included.
        ''' </summary>
        Public Overridable Function GetNewQuery(startdate As Date, enddate As Date, Optional tableName As String = "") As JoinInfo
            Dim mdd As New t
            If tableName <> "" Then
                mdd.settablename(tableName)
            End If

            Dim mja As JoinInfo = mdd.SqlData
            ' get all records requiring archiving.
            mja.WhereGreaterorEqual(mdd.Time_ReceivedName, startdate)
            mja.WhereLessorEqual(mdd.Time_ReceivedName, enddate)
            mja = Nothing
            ' The query is read again from mdd.SqlData, so the conditions added through mja are in
            ' the result only if that property returns the same JoinInfo each time.
            Return mdd.SqlData

        End Function

        ''' <summary>
        ''' Returns the row with the lowest PrimaryKey value on the chosen slot (NM by default), or
        ''' Nothing when the table is empty; like GetNewQuery, it relies on SqlData returning the
        ''' object that Top and OrderAscending changed.
        ''' </summary>
        Public Function GetFirst(Optional tableName As String = "", Optional Conindex As Connections = Connections.NMCON) As t
            Dim mdd As New t
            If tableName <> "" Then
                mdd.settablename(tableName)
            End If
            Dim lst As List(Of t)

            Dim mja = mdd.SqlData
            mja.Top(1)
            mja.OrderAscending("PrimaryKey")
            mja = Nothing
            lst = GetListFromQuery(mdd.SqlData, Conindex)
            If lst.Count > 0 Then
                Return lst.Item(0)
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Mirror of GetFirst: descending order, so the row with the highest PrimaryKey value, or
        ''' Nothing.
        ''' </summary>
        Public Function GetLast(Optional tableName As String = "", Optional Conindex As Connections = Connections.NMCON) As t
            Dim mdd As New t
            If tableName <> "" Then
                mdd.settablename(tableName)
            End If

            Dim lst As List(Of t)
            Dim mja = mdd.SqlData
            mja.Top(1)
            mja.OrderDescending("PrimaryKey")
            mja = Nothing
            lst = GetListFromQuery(mdd.SqlData, Conindex)
            If lst.Count > 0 Then
                Return lst.Item(0)
            End If
            Return Nothing
        End Function

    End Class

    ''' <summary>
    ''' Holds only a copy of NMBaseDBFuncs under another name; the outer class has no members of its
    ''' own.
    ''' </summary>
    Public Class dualArchConn

        Public Class NMBaseDBFunctions
            Inherits SQLLib.Serv.ServiceBase

            Public Overrides Function GetDBInfo() As GPI.Connections.IDBConnect
                Dim o As New NMApp.Registry
                o.ReadAll()
                Return o
            End Function

            Public Sub New()
                SQLLib.InitOld.TWMHolder.Inst.InitAssemblyClasses("NMDAL2")
            End Sub
        End Class


    End Class

End Namespace

Namespace ArchOld.ArchivedData.MessageData

    ''' <summary>
    ''' DualConnection for MessageDataDirect: slot 0 uses a plain NMService for the NM tables, slot
    ''' 1 a service whose connection details come from ArchiveConnection.
    ''' </summary>
    Public Class DualConnectionMDD
        Inherits DAL.ArchOld.ArchivedData.Base.DualConnection(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)

        Public Overrides Function GetNewArchCon() As SQLLib.Serv.ServiceBase
            Return New MDataDirectArchServ
        End Function

        Public Overrides Function GetNewNMCon() As SQLLib.Serv.ServiceBase
            Return New MDataDirectNMServ
        End Function

        Public Class MDataDirectNMServ
            Inherits NMService(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)

        End Class

        Public Class MDataDirectArchServ
            Inherits NMService(Of DAL.ArchOld.Objects.SqlDirect.MessageDataDirect)

            ''' <summary>
            ''' A fresh ArchiveConnection, read in full, points this service at the archive
            ''' database.
            ''' </summary>
            Public Overrides Function GetDBInfo() As GPI.Connections.IDBConnect
                Dim o As New DAL.ArchOld.ArchivedData.Base.ArchiveConnection
                o.ReadAll()
                Return o
            End Function

            Public Overrides Function SaveObject(obj As DAL.ArchOld.Objects.SqlDirect.MessageDataDirect) As Boolean
                ' Archive tables made by CreateNewCopyArchiveTable declare the key as a plain
                ' bigint NOT NULL, so the key value has to come from the object; InsertPK is set
                ' on every save through this service before the base save runs.
                obj.SqlData.InsertPK = True
                Return MyBase.SaveObject(obj)
            End Function


        End Class
    End Class

End Namespace
