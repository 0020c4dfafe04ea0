' Builds and checks database structure across two connections held by one shared
' dualArchConnection: index 0 (NMCON) for the main database and index 1 (ARCHCON) for the archive.
' Schema reads open their own OLE DB connections from strings built by GetOledbConStr, while DDL
' statements go through BS on the archive connection. CreateNewCopyArchiveTable ties these
' together: it reads a table's column metadata from the main connection and issues a matching
' CREATE TABLE on the archive connection. The class and BS are both lazily created shared
' instances, so all callers use the same connection holder.
Imports DAL.Serv.DataDirect
Imports DebugSettings
Imports GPI.Connections
Imports DORMERIX.Utilities
Imports NMApp
Imports SQLLib

Namespace Serv.Archiving


Public Class ArchivingWithTwoConnectionsFunctions
    ''' <summary>
    ''' Backing field for BS, created on the first read of BS and then reused by every method that
    ''' builds a connection string or runs archive SQL.
    ''' </summary>
    Public Shared _BS As dualArchConnection
    Shared _inst As ArchivingWithTwoConnectionsFunctions
    ''' <summary>
    ''' Connection indices passed as conindex; GetOledbConStr and OpenOledbConnection hand them on
    ''' to BS, which selects the matching connection details.
    ''' </summary>
    Public Const ARCHCON As Integer = 1
    Public Const NMCON As Integer = 0
    ''' <summary>
    ''' Lazily creates the single instance on first access; the private constructor keeps other code
    ''' from making more.
    ''' </summary>
    Public Shared ReadOnly Property Inst As ArchivingWithTwoConnectionsFunctions
        Get
            If _inst Is Nothing Then
                _inst = New ArchivingWithTwoConnectionsFunctions
            End If
            Return _inst

        End Get
    End Property
    Public Shared ReadOnly Property BS As dualArchConnection
        Get
            If _BS Is Nothing Then
                _BS = New dualArchConnection
            End If
            Return _BS
        End Get
    End Property
    Private Sub New()

    End Sub

    ''' <summary>
    ''' Builds the same SQLOLEDB string format as GetOledbConStr, but from the supplied details,
    ''' then opens it. It reports through serr: "Connection OK" with True, or the exception text
    ''' with False. The Using block closes the connection either way.
    ''' </summary>
    Public Overridable Function TestOledbConnection(ByVal con As IDBConnect, ByRef serr As String) As Boolean
        Dim stemp As String = "Provider=SQLOLEDB;Data Source=" + con.ServerName + " ;Initial Catalog="
        stemp = stemp + con.Database
        stemp = stemp + ";User ID=" + con.User_Id + ";Password=" + con.Password
        Using conn As New OleDb.OleDbConnection
        conn.ConnectionString = stemp
        Try
            conn.Open()
            serr = "Connection OK"
            Return True
        Catch ex As Exception
            serr = ex.Message
            Return False

        End Try
        End Using
    End Function

    ''' <summary>
    ''' Turns each schema row from GetDataSchema into a FieldHolder keyed by column name. An
    ''' unreadable schema gives an empty dictionary, and a repeated column name would make Add
    ''' throw.
    ''' </summary>
    Public Function GetFields(tableName As String, conindex As Integer) As Dictionary(Of String, FieldHolder)
        Dim dt As DataTable = GetDataSchema(tableName, conindex)
        Dim f As FieldHolder
        Dim lst As New Dictionary(Of String, FieldHolder)
        Dim i As Integer
        If dt IsNot Nothing Then
            For Each row As DataRow In dt.Rows
                f = New FieldHolder(row)
                lst.Add(f.ColumnName, f)
                i += 1
            Next

        End If

        Return lst
    End Function
    ''' <summary>
    ''' Only OleDbException is caught and logged, giving False; other exceptions reach the caller.
    ''' Unlike the overload taking a connection index, this one does not ask BS whether opening is
    ''' allowed.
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

    Public Function DoesTableExist(tableName As String, conindex As Integer) As Boolean
        Dim cmd As New OleDb.OleDbCommand
        Dim con As New OleDb.OleDbConnection
        Dim reader As OleDb.OleDbDataReader
        Dim ret As Boolean = False
        Using con
            con.ConnectionString = GetOledbConStr(conindex)
            Try
                If OpenOledbConnection(con) Then
                    cmd.Connection = con
                    cmd.CommandText = "SELECT TABLE_NAME"
                    cmd.CommandText &= " FROM INFORMATION_SCHEMA.TABLES"
                    cmd.CommandText &= " WHERE TABLE_TYPE = 'BASE TABLE' AND TABLE_NAME = ?"
                    ' OLE DB binds parameters by position to the ? marker, so the name given here
                    ' is not used for matching; a null table name is sent as an empty string.
                    cmd.Parameters.AddWithValue("@TableName", If(tableName, ""))
                    cmd.CommandText &= " ORDER BY TABLE_NAME ASC"
                    reader = cmd.ExecuteReader(CommandBehavior.KeyInfo)
                    ret = False
                    ' Any returned row means the table exists; after a failed open or an
                    ' OleDbException, ret stays False.
                    Do While reader.Read = True
                        ret = True
                    Loop
                End If
            Catch ex As OleDb.OleDbException
                ADebug.DebugBase.Current?.WriteEX("", ex)
            End Try
        End Using
        Return ret
    End Function

    ''' <summary>
    ''' Doubles each closing bracket so a name stays inside the [ ] delimiters it is placed in, e.g.
    ''' "a]b" becomes "a]]b", giving [a]]b]; Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function QuoteName(name As String) As String
        Return If(name, "").Replace("]", "]]")
    End Function

    ''' <summary>
    ''' Returns column metadata, not data: executing SELECT * with KeyInfo lets GetSchemaTable
    ''' describe each column, including key information. The result is Nothing when BS does not
    ''' allow the connection, when the open fails, or when an OleDbException occurs.
    ''' </summary>
    Public Function GetDataSchema(tableName As String, conindex As Integer) As DataTable
        Dim cmd As New OleDb.OleDbCommand
        Dim dt As DataTable = Nothing
        Dim con As New OleDb.OleDbConnection
        Using con
            con.ConnectionString = GetOledbConStr(conindex)
            Try
                If OpenOledbConnection(con, conindex) Then
                    cmd.Connection = con
                    cmd.CommandText = "SELECT * FROM [dbo].[" + QuoteName(tableName) + "]"
                    Dim reader As OleDb.OleDbDataReader = cmd.ExecuteReader(CommandBehavior.KeyInfo)
                    dt = reader.GetSchemaTable
                End If
            Catch ex As OleDb.OleDbException
                ADebug.DebugBase.Current?.WriteEX("", ex)
                Return Nothing
            End Try
        End Using
        Return dt
    End Function
    Public Sub AddFieldsToTable(tablename As String, newfields As List(Of FieldHolder))
        ' Builds one ALTER TABLE statement adding every field, separated by commas, e.g. fields X
        ' and Y give "ALTER TABLE [dbo].[T] ADD X , Y", where X and Y are each a FieldString. The
        ' statement runs on the archive connection and its success result is discarded.
        Dim sql As String = "ALTER TABLE [dbo].["
        sql &= QuoteName(tablename) + "] ADD "
        Dim i As Integer = 0
        For Each field As FieldHolder In newfields
            If i > 0 Then
                sql &= " , " + field.FieldString
            Else
                sql &= field.FieldString
            End If
            i += 1
        Next
        PerformArchSqlNonquery(sql)

    End Sub

    ''' <summary>
    ''' Creates an archive table named tableName whose columns copy the schema of obj's table on the
    ''' main connection. When obj is Nothing, a new t is made and, given a non-empty tableName,
    ''' pointed at that name, so the source and target names match. A supplied obj keeps its own
    ''' table name as the source. Any exception is logged and gives False.
    ''' </summary>
    Public Function CreateNewCopyArchiveTable(Of t As {New, SQlDirectObject, ITableNameObject})(tableName As String, obj As t) As Boolean
        Try
            If obj Is Nothing Then
                obj = New t
                If tableName <> "" Then
                    obj.settablename(tableName)
                End If

            End If

            Dim sql As String = "CREATE TABLE [dbo].["
            sql &= QuoteName(tableName) + "]("
            ' The primary key column is written first as a non-null bigint, whatever its source
            ' type, and is skipped among the copied columns below so it appears once.
            sql &= "[" + obj.PrimaryKeyName + "] [bigint]  NOT NULL , "
            Dim con As New OleDb.OleDbConnection
            con.ConnectionString = GetOledbConStr(NMCON)
            obj.SetTodefault()
            ' When the schema cannot be read, no table is created.
            Dim dt As DataTable = GetDataSchema(obj.GetTableName, NMCON)
            If dt Is Nothing Then Return False
            Dim f As FieldHolder
            Dim i As Integer
            If dt IsNot Nothing Then
                For Each row As DataRow In dt.Rows
                    f = New FieldHolder(row)
                    If f.ColumnName <> obj.PrimaryKeyName Then
                        sql &= f.FieldString + " , "
                    End If
                    i += 1
                Next

            End If
            ' Each copied column ends with " , ", so the constraint clause closes the column list.
            ' The constraint name reuses tableName, e.g. PK_Orders for table Orders.
            sql &= "CONSTRAINT [PK_" + QuoteName(tableName) + "] PRIMARY KEY CLUSTERED([" + obj.PrimaryKeyName + "] ASC)WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]) ON [PRIMARY]"
            Return PerformArchSqlNonquery(sql)
        Catch ex As Exception
            ADebug.DebugBase.Current?.WriteEX("", ex)
            Return False

        End Try
    End Function
    ''' <summary>
    ''' Reads the server, database, user and password for the given index from BS and joins them
    ''' into a SQLOLEDB connection string.
    ''' </summary>
    Public Function GetOledbConStr(conindex As Integer) As String
        Dim con As IDBConIndex = BS.GetCD(conindex)
        Dim stemp As String = "Provider=SQLOLEDB;Data Source=" + con.ServerName + " ;Initial Catalog="
        stemp = stemp + con.Database
        stemp = stemp + ";User ID=" + con.User_Id + ";Password=" + con.Password
        Return stemp
    End Function
    ''' <summary>
    ''' Has no Provider key, unlike the OLE DB strings. It reads a new ArchiveConnection rather than BS, and
    ''' adds User ID and Password only when they are not empty.
    ''' </summary>
    Public Function GetArchivingConStr() As String
        Dim con As New ArchiveConnection
        Dim ret As String = ""
        ret = "Data Source=" & con.ServerName & ";Initial Catalog=" & con.Database
        ' Integrated Security=False makes the server use the User ID and Password that follow
        ' instead of Windows credentials.
        ret = ret & ";Integrated Security=False"
        If con.User_Id.Length > 0 Then
            ret = ret & ";User ID=" & con.User_Id
        End If
        If con.PasswordV8.Length > 0 Then
            ret = ret & ";Password=" & con.PasswordV8
        End If
        Return ret
    End Function
    ''' <summary>
    ''' Returns False without trying to open when BS does not allow this connection; otherwise it
    ''' behaves like the single-argument overload.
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
    ''' Both helpers send their SQL through BS on the archive connection rather than opening an OLE
    ''' DB connection here.
    ''' </summary>
    Public Function PerformArchSqlNonquery(sql As String) As Boolean
        Return BS.PerformsqlNonquery(sql, Connections.ARCHCON)
    End Function
    Public Function GetArchDataTableFromsql(sql As String) As DataTable
        Return BS.GetDataTableFromsql(sql, Connections.ARCHCON)
    End Function

    ''' <summary>
    ''' Write to Db Exception
    ''' </summary>
    ''' <param name="ex"></param>
    ''' <remarks></remarks>
    Public Overridable Sub WriteEX(ex As Exception)
        ' Nothing is logged when no current debug instance exists, because of the null-conditional
        ' call.
        ADebug.DebugBase.Current?.WriteEX("", ex)
    End Sub
End Class


End Namespace
