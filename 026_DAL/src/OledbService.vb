' Builds SQL Server OLE DB connections from an IDBConnect's server, database and credentials. It
' uses them to read table schemas, test whether a table exists, create archive copies of tables
' and add missing columns. Every operation opens a fresh connection through OpenNewConnection,
' which first waits on a ManualResetEvent. When an error message matches an unreachable-server
' pattern, HandleError starts a background thread running CheckConnection, unless one is already
' running. That thread resets the event so new callers block, polls until a connection opens, and
' then sets the event again.
Imports System.Data.OleDb
Imports GPI.Connections
Imports DebugSettings
Imports DAL.Serv.Archiving

Public Class OledbService
    Private _cd As IDBConnect
    ''' <summary>
    ''' Starts signalled, so callers pass straight through until an outage is detected.
    ''' </summary>
    Private _re As New System.Threading.ManualResetEvent(True)
    ''' <summary>
    ''' Read and written only under SyncLock on _re, which keeps it to a single reconnect thread at
    ''' a time.
    ''' </summary>
    Private _isReconRunning As Boolean

    Public Sub New(cd As GPI.Connections.IDBConnect)
        Me._cd = cd

    End Sub
    ''' <summary>
    ''' Passing False skips the wait and also turns off error handling. CheckConnection uses this so
    ''' it does not block on the event it reset. Returns Nothing when opening fails, so callers must
    ''' check for it.
    ''' </summary>
    Public Function OpenNewConnection(Optional withwait As Boolean = True) As OleDbConnection
        If withwait Then
            Me._re.WaitOne()
        End If
        Dim oleCon As New OleDbConnection()
        oleCon.ConnectionString = GetOledbConStr()

        If OpenOledbConnection(oleCon, withwait) = True Then
            Return oleCon
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Only OleDbException is caught, and any other exception reaches the caller.
    ''' </summary>
    Public Function OpenOledbConnection(con As OleDbConnection, Optional shouldhandle As Boolean = True) As Boolean
        Try
            con.Open()
            Return True
        Catch ex As OleDbException

            If shouldhandle Then
                HandleError(ex, "OpenOledbConnection")
            End If
        End Try
        Return False
    End Function
    Public Function GetOledbConStr() As String
        ' Uses SQL Server authentication with the stored user ID and password.
        Dim Constr As String = "Provider=SQLOLEDB;Data Source=" + Me._cd.ServerName + " ;Initial Catalog="
        Constr += Me._cd.Database
        Constr += ";User ID=" + Me._cd.User_Id + ";Password=" + Me._cd.Password
        Return Constr
    End Function

    Public Function GetDataSchema(tableName As String) As DataTable
        Dim cmd As New OleDbCommand()
        Dim reader As OleDbDataReader
        Dim dt As DataTable = Nothing
        Using conn As OleDbConnection = Me.OpenNewConnection()
            If conn IsNot Nothing Then

                Try

                    cmd.Connection = conn

                    ' Doubling "]" keeps the name inside its brackets, so a]b becomes [a]]b].
                    cmd.CommandText = "SELECT * FROM [dbo].[" + Replace(tableName, "]", "]]") + "]"
                    ' KeyInfo adds key details to the schema table, which has one row per column.
                    reader = cmd.ExecuteReader(CommandBehavior.KeyInfo)
                    dt = reader.GetSchemaTable()
                Catch ex As Exception

                    Me.HandleError(ex, "GetDataSchema")
                    Return Nothing
                End Try
            End If
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' Emits the primary key column first as bigint NOT NULL, then every other column of obj's
    ''' source table in schema order, then a clustered primary key on the first column. If the
    ''' schema cannot be read, the table gets only the key column. Errors are logged and not
    ''' rethrown.
    ''' </summary>
    Public Sub CreateNewCopyArchiveTable(Of t As SQLLib.ObjectBased.Bpobject)(tableName As String, obj As t)
        Try
            Dim command As String
            command = "CREATE TABLE [dbo].["
            command += Replace(tableName, "]", "]]") + "]("
            command += "[" + obj.PrimaryKeyName + "] [bigint]  NOT NULL , "


            Dim dt As DataTable = Me.GetDataSchema(obj.GetTableName)
            If Not dt Is Nothing Then

                Dim eachfield As FieldHolder
                Dim ct As Integer = 0
                For Each dr As DataRow In dt.Rows


                    eachfield = New FieldHolder(dr)
                    If eachfield.ColumnName <> obj.PrimaryKeyName Then

                        command += eachfield.FieldString + " , "
                    End If
                    ct += 1
                Next
            End If
            ' The " , " left after the last column separates it from this constraint clause.
            command += "CONSTRAINT [PK_" + Replace(tableName, "]", "]]") + "] PRIMARY KEY CLUSTERED([" + obj.PrimaryKeyName + "] ASC)"
            command += "WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]) ON [PRIMARY]"

            Me.PerformSqlNonquery(command)
        Catch ex As Exception
            ADebug.DebugBase.Current?.WriteEX("", ex)
        End Try
    End Sub
    ''' <summary>
    ''' If no connection opens, it returns without running the SQL.
    ''' </summary>
    Public Sub PerformSqlNonquery(sql As String)
        Using con As OleDbConnection = Me.OpenNewConnection
            If con IsNot Nothing Then
                Dim cmd As New OleDbCommand(sql)
                cmd.Connection = con
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    Me.HandleError(ex, "PerformSqlNonquery")
                End Try
            End If
        End Using
    End Sub
    Public Function DoesTableExist(tableName As String) As Boolean
        Dim reader As OleDbDataReader
        Dim dt As DataTable = Nothing
        ' Starts False, so the result is False when no connection opens or an OleDbException occurs.
        Dim bf As Boolean = False
        Using con As OleDbConnection = Me.OpenNewConnection

            If con IsNot Nothing Then

                Try
                    ''http://www.java2s.com/Code/VB/Database-ADO.Net/Getfullyqualifiedtablename.htm
                    Dim cmd As New OleDbCommand
                    cmd.Connection = con


                    cmd.CommandText = "SELECT TABLE_NAME"
                    cmd.CommandText &= " FROM INFORMATION_SCHEMA.TABLES"
                    cmd.CommandText &= " WHERE TABLE_TYPE = 'BASE TABLE' AND TABLE_NAME = ?"
                    cmd.CommandText &= " ORDER BY TABLE_NAME ASC"
                    ' OLE DB binds "?" placeholders by position. A Nothing name is sent as an
                    ' empty string.
                    cmd.Parameters.AddWithValue("?", If(tableName, ""))
                    reader = cmd.ExecuteReader(CommandBehavior.KeyInfo)
                    bf = False
                    Do While reader.Read()
                        bf = True

                    Loop


                Catch ex As OleDbException

                    HandleError(ex, "DoesTableExist")

                End Try
            End If
        End Using
        Return bf
    End Function

    ''' <summary>
    ''' Keyed by column name. The result is empty when the schema cannot be read.
    ''' </summary>
    Public Function GetFields(tableName As String) As Dictionary(Of String, FieldHolder)

        Dim dt As DataTable = Me.GetDataSchema(tableName)
        Dim retDict As New Dictionary(Of String, FieldHolder)
        If dt Is Nothing = False Then

            Dim eachfield As FieldHolder
            Dim ct As Integer = 0
            For Each dr As DataRow In dt.Rows
                eachfield = New FieldHolder(dr)
                retDict.Add(eachfield.ColumnName, eachfield)
                ct += 1
            Next
        End If
        Return retDict
    End Function
    ''' <summary>
    ''' Joins all definitions with commas in one ALTER TABLE statement, so the list must not be
    ''' empty. AddMissingfields calls it only with a non-empty list.
    ''' </summary>
    Public Sub AddFieldsToTable(tablename As String, newfields As List(Of FieldHolder))
        'ALTER TABLE [dbo].[BP_Products] ADD [Validate] [int] NULL , [Respect] [real] NULL
        Dim command As String
        command = "ALTER TABLE [dbo].["
        command += Replace(tablename, "]", "]]") + "] ADD "

        Dim ct As Int32 = 0
        For Each fh As FieldHolder In newfields
            If ct > 0 Then
                command += " , " + fh.FieldString
            Else
                command += fh.FieldString
            End If


            ct += 1
        Next


        PerformSqlNonquery(command)
    End Sub
    ''' <summary>
    ''' Adds columns that exist in the current table but are missing by name from the archive.
    ''' Columns present in both with different definitions are left alone, and extra archive columns
    ''' are kept.
    ''' </summary>
    Private Sub AddMissingfields(currentablename As String, archTable As String)
        Dim currenfields As Dictionary(Of String, FieldHolder) = GetFields(currentablename)
        Dim archfields As Dictionary(Of String, FieldHolder) = GetFields(archTable)
        Dim addlist As New List(Of DAL.Serv.Archiving.FieldHolder)
        For Each vl As FieldHolder In currenfields.Values
            If archfields.ContainsKey(vl.ColumnName) = False Then
                addlist.Add(vl)
            End If

        Next
        If addlist.Count > 0 Then
            AddFieldsToTable(archTable, addlist)
        End If
    End Sub

    ''' <summary>
    ''' A True result is what makes HandleError start the reconnect thread.
    ''' </summary>
    Public Function IsServicefail(serr As String) As Boolean
        'e.g. provider: SQL Network Interfaces, error: 26 - Error Locating Server/Instance Specified)
        'check for faulures
        If serr.Contains("SQL Server does not exist or access denied.") Then
            Return True
        ElseIf serr.Contains("error: 0 - No process is on the other end of the pipe") Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Always logs the error, but starts a reconnect only for service failures and only if none is
    ''' already running.
    ''' </summary>
    Private Sub HandleError(ex As Exception, name As String)
        ADebug.DebugBase.Current?.WriteEX(name, ex)
        If IsServicefail(ex.Message) Then
            SyncLock Me._re
                If _isReconRunning = False Then
                    _isReconRunning = True
                    Dim l_tr As New System.Threading.Thread(AddressOf Me.CheckConnection)
                    l_tr.Start()
                End If
            End SyncLock
        End If


    End Sub
    ''' <summary>
    ''' Waits 10 seconds, then retries every 30 seconds with no limit until a connection opens. In
    ''' the meantime, callers that wait block in OpenNewConnection. Calls that passed WaitOne before
    ''' the Reset carry on without waiting.
    ''' </summary>
    Public Sub CheckConnection()
        _re.Reset()
        System.Threading.Thread.Sleep(10000)
        Dim con As OleDbConnection = OpenNewConnection(False)
        Do While con Is Nothing
            System.Threading.Thread.Sleep(30000)
            con = OpenNewConnection(False)
        Loop
        con.Dispose()
        SyncLock Me._re
            _re.Set()
            _isReconRunning = False
        End SyncLock
    End Sub


End Class
