' Gives derived services a connection string, connection opening that waits out SQL Server
' outages, and helpers for queries, non-queries and batch inserts. ServiceBase attaches to the
' shared GarlaNoErrorHandler, offers itself as that handler's connection tester, and builds its
' connection string from GetDBInfo. Each query helper creates its own connection and opens it
' through OpenConnection, which first waits on the handler. Each then reports success or failure
' back to the handler, so its error state follows the latest operation, and the handler's
' ShouldHandleErrors decides whether errors are logged or rethrown.
Imports SQLLib.Serv.Errors
Imports System.Data.SqlClient
Imports SQLLib.Tables
Namespace Serv
    Public Class ServiceConTester

        ''' <summary>
        ''' Builds a fresh connection string for the given details rather than using a stored one,
        ''' so any details can be probed. Returns True when the connection opens, otherwise False
        ''' with the exception text in serr.
        ''' </summary>
        Public Overridable Function TestConnection(dbi As GPI.Connections.IDBConnect, ByRef serr As String) As Boolean

            Dim cs As New SQLConnectStringHolder
            cs.Init(dbi)


            Dim conx As SqlConnection = Nothing
            Try

                Dim conString As String = cs.ConnectionString
                conx = New SqlConnection(conString)
                conx.Open()
                conx.Close()
                Return True

            Catch ex As Exception

                serr = ex.Message

            End Try
            Return False

        End Function
    End Class
    Public MustInherit Class ServiceBase
        Inherits ServiceConTester
        Implements ISerWithdbconnect
        Implements GarlaNoErrorHandler.IConnectionTester
        Public Const HANDLE_ERRS_IN_DEBUG As Boolean = False

        Protected _conStringHolder As IConnectStringHolder
        Public _eh As GarlaNoErrorHandler
        Protected _TempShouldfail As Boolean


        ''' <summary>
        ''' GetDBInfo runs from this constructor, before a derived class's own constructor body, so
        ''' it must not rely on state that body sets. Only the first ServiceBase built becomes the
        ''' shared handler's tester.
        ''' </summary>
        Public Sub New()
            MyBase.New
            _eh = GarlaNoErrorHandler.Inst
            _eh.Sb = Me
            _conStringHolder = New SQLConnectStringHolder
            _conStringHolder.Init(GetDBInfo())


        End Sub
        Public ReadOnly Property eh As GarlaNoErrorHandler Implements ISerWithdbconnect.eh
            Get

                Return _eh

            End Get
        End Property
        Public Overridable Sub RefreshConnectionSettings()
        End Sub


        Public Function GetConString() As String Implements ISerWithdbconnect.GetConString
            Return _conStringHolder.ConnectionString
        End Function

        Public ReadOnly Property dbdetails As GPI.Connections.IDBConnect Implements ISerWithdbconnect.dbdetails

            Get

                Return _conStringHolder.dbdetails

            End Get

        End Property

        ''' <summary>
        ''' Returns an open connection that the caller must dispose, or Nothing. With
        ''' ShouldHandleErrors False the unguarded branch runs and an Open failure propagates; with
        ''' it True the failure is recorded and Nothing is returned.
        ''' </summary>
        Protected Overridable Function GetConnectionOpen() As SqlConnection
            If _eh.WaitFORSQlOnConnect Then


                Dim conString As String = _conStringHolder.ConnectionString
                Dim conx As New SqlConnection(conString)

                If ShouldHandleErrors() Then


                    Try

                        conx.Open()
                        _eh.ConnectionOpenOK()
                        Return conx
                    Catch ex As Exception
                        _eh.HandleException("error opening connection ", ex, True)

                        Exit Function

                    End Try

                Else

                    conx.Open()
                    _eh.ConnectionOpenOK()
                    Return conx

                End If
            Else

            End If
            Return Nothing

        End Function

        ''' <summary>
        ''' Opens a connection that the caller created and still owns. Returns False when opening
        ''' failed and the error was handled; a successful open clears the handler's recorded error.
        ''' </summary>
        Protected Function OpenConnection(ByVal con As SqlConnection) As Boolean
            If _eh.WaitFORSQlOnConnect Then

                If ShouldHandleErrors() Then

                    Try
                        Dim constr As String = _conStringHolder.ConnectionString
                        con.Open()
                        _eh.ConnectionOpenOK()


                    Catch ex As Exception
                        _eh.HandleException("error opening connection ", ex, True)

                        Return False

                    End Try

                Else
                    Dim constr As String = _conStringHolder.ConnectionString
                    con.Open()
                    _eh.ConnectionOpenOK()
                End If
                Return True

            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' A batchSize of -1 sends all rows in one batch, so 250 rows give UpdateBatchSize 250; an
        ''' empty table gives 0, which the adapter treats as no limit. Returns the rows inserted, or
        ''' 0 when no connection could be opened.
        ''' </summary>
        Function BatchInsert(ByVal tb As TableBuilder, Optional ByVal batchSize As Integer = -1) As Integer

            If batchSize = -1 Then
                batchSize = tb.Dt.Rows.Count
            End If

            Using con As SqlConnection = GetConnectionOpen()

                If con Is Nothing Then
                    Return 0
                End If

                Dim adapter As New SqlDataAdapter()

                Dim sql As String = tb.GetAddnewSQL()
                adapter.InsertCommand = New SqlCommand(sql, con)
                tb.AddParameters(adapter.InsertCommand)
                ' The adapter allows batching only when the command does not write results back
                ' into the rows.
                adapter.InsertCommand.UpdatedRowSource = UpdateRowSource.None
                adapter.UpdateBatchSize = batchSize
                Return UpdateAdapter(adapter, tb.Dt)

            End Using


        End Function
        ''' <summary>
        ''' Returns the adapter's count of changed rows. On failure it rethrows, or, when errors are
        ''' handled, records the error and returns 0.
        ''' </summary>
        Function UpdateAdapter(ByVal adapter As SqlClient.SqlDataAdapter, ByVal dt As DataTable) As Integer
            Try

                Return adapter.Update(dt)

            Catch ex As Exception

                If ShouldHandleErrors() Then
                    _eh.HandleException("Error on UpdateAdapter", ex)
                Else
                    Throw ex
                End If

            End Try
            Return 0

        End Function
        Overridable ReadOnly Property ConnectionIndex As Integer


            Get
                Return 0
            End Get
        End Property

        Protected Function ShouldHandleErrors() As Boolean
            Return _eh.ShouldHandleErrors
        End Function

        ''' <summary>
        ''' Doubles single quotes so the name stays inside the literal, turning O'Neil into
        ''' 'O''Neil'. The query counts tables with that name across schemas, giving 0 when there
        ''' are none.
        ''' </summary>
        Protected Overridable Function Getfindtablesql(tableName As String) As String
            Dim safeName As String = Replace(tableName, "'", "''")
            Return $"Select COUNT(*) From [INFORMATION_SCHEMA].[TABLES] Where TABLE_NAME = '{safeName}'"
        End Function




        ''' <summary>
        ''' Same test as the base method but with this instance's stored string. The handler calls
        ''' it to see when the server is back when no service status can be read.
        ''' </summary>
        Overloads Function TestConnection(ByRef serr As String) As Boolean Implements GarlaNoErrorHandler.IConnectionTester.TestConnection
            Dim conx As SqlConnection = Nothing
            Try

                Dim conString As String = _conStringHolder.ConnectionString
                conx = New SqlConnection(conString)
                conx.Open()
                conx.Close()
                Return True

            Catch ex As Exception

                serr = ex.Message

            End Try
            Return False


        End Function

        ''' <summary>
        ''' Returns the filled table, or Nothing when the connection did not open or a handled error
        ''' occurred. The command is disposed afterwards, so callers must not reuse it.
        ''' </summary>
        Protected Function GetdtfromCommand(cmd As SqlCommand) As DataTable

            Using conn = Getconnection()

                If OpenConnection(conn) Then
                    Using cmd
                        cmd.Connection = conn
                        Using da As New SqlDataAdapter(cmd)
                            Dim dt As New DataTable

                            Try

                                Dim s As String = cmd.GetsqlRaw()
                                Debug.Print(s)
                                da.Fill(dt)
                                _eh.SqlExecutedOK()
                                Return dt
                            Catch ex As Exception

                                If ShouldHandleErrors() Then
                                    _eh.HandleException("error data fill", ex)
                                    Return Nothing

                                Else
                                    Throw ex
                                End If


                            End Try

                        End Using
                    End Using
                End If
            End Using
            Return Nothing
        End Function
        ''' <summary>
        ''' Same pattern as GetdtfromCommand for statements that return no rows; returns True only
        ''' after ExecuteNonQuery succeeds.
        ''' </summary>
        Function Runcmd(cmd As SqlCommand) As Boolean

            Using conn = Getconnection()

                If OpenConnection(conn) Then
                    Using cmd
                        cmd.Connection = conn

                        Try

                            Dim s As String = cmd.GetsqlRaw()
                            Debug.Print(s)
                            cmd.ExecuteNonQuery()
                            _eh.SqlExecutedOK()
                            Return True

                        Catch ex As Exception

                            If ShouldHandleErrors() Then
                                _eh.HandleException("Error on non query", ex)
                            Else
                                Throw ex
                            End If

                        End Try

                    End Using

                End If

            End Using

            Return False


        End Function

        ''' <summary>
        ''' Reads the whole Definitions table and discards it, running the same open, fill and error
        ''' path as GetdtfromCommand.
        ''' </summary>
        Sub testFunction()



            Using conn = Getconnection()

                If OpenConnection(conn) Then
                    Dim strSql As String = "SELECT    Definitions.* FROM    Definitions"

                    Dim cmd As New SqlCommand(strSql)

                    Using cmd

                        cmd.Connection = conn

                        Using da As New SqlDataAdapter(cmd)

                            Dim dt As New DataTable

                            Try
                                da.Fill(dt)

                                _eh.SqlExecutedOK()

                            Catch ex As Exception

                                If ShouldHandleErrors() Then
                                    _eh.HandleException("error data fill", ex)

                                Else
                                    Throw ex
                                End If

                            End Try

                        End Using
                    End Using


                End If

            End Using
        End Sub


        ''' <summary>
        ''' Returns a new, unopened connection on each call; callers open it through OpenConnection
        ''' and dispose it.
        ''' </summary>
        Protected Function Getconnection() As SqlConnection
            Return New SqlConnection(_conStringHolder.ConnectionString)

        End Function
        Function PerformsqlNonquery(sql As String) As Boolean

            Dim cmd As New SqlCommand(sql)

            Return Runcmd(cmd)

        End Function

        Function GetDataTableFromJoin(ByVal jo As SqlObject.JoinInfo) As DataTable

            Dim cmd As SqlCommand = jo.GetCommand("")

            Return GetdtfromCommand(cmd)

        End Function
        Public Function GetDataTableFromsql(ByVal sql As String) As DataTable
            Dim cmd As New SqlCommand(sql)

            Return GetdtfromCommand(cmd)

        End Function
        Function AllowOpenConnection() As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Same fallback as WinServiceWithSqlInit: details without a service name give the default
        ''' instance name.
        ''' </summary>
        Public Overridable ReadOnly Property SQLServiceName As String Implements ISerWithdbconnect.SQLServiceName
            Get
                Dim iSQL As GPI.Connections.IDBConSQLSVName = TryCast(dbdetails, GPI.Connections.IDBConSQLSVName)
                If iSQL IsNot Nothing Then
                    Return iSQL.SQLServiceName
                End If
                Return "MSSQL$SQLEXPRESS"

            End Get
        End Property
        ''' <summary>
        ''' Returns an empty table when the query yields Nothing. Errors while building are logged
        ''' only when errors are handled; otherwise they propagate.
        ''' </summary>
        Function GetHashTableFromQuery(ByVal sqldata As SqlObject.JoinInfo) As Hashtable

            Dim ht As New Hashtable

            Dim dt As DataTable = GetDataTableFromJoin(sqldata)
            If dt Is Nothing Then
                Return ht
            End If


            If ShouldHandleErrors() Then

                Try
                    ht = sqldata.BuildHashTable(dt)

                Catch ex As Exception
                    _eh.HandleException("error on build", ex)


                End Try

            Else

                ht = sqldata.BuildHashTable(dt)


            End If

            Return ht
        End Function

#Region "IDBConnect"

        ''' <summary>
        ''' Supplies the details for the connection string. It is called only from the constructor,
        ''' so this class does not pick up later changes to what it returns.
        ''' </summary>
        Public MustOverride Function GetDBInfo() As GPI.Connections.IDBConnect Implements ISerWithdbconnect.GetDBInfo

#End Region ' "IDBConnect"

    End Class

End Namespace
