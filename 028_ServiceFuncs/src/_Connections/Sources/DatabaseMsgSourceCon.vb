Imports System.Data.Common
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports DAL.OBJ
Imports NMApp
Imports NMLogic.LogicServiceFuncs

Namespace _Connections.Sources
    ''' <summary>
    ''' A message source that reads call rows from an outside database (DBSourceConnection): SQL Server
    ''' by server and database name, or Konami's Oracle database through its ODBC DSN. ViewSPName is a
    ''' view whose first column is the upload id, or (SQL Server) a stored procedure that takes the last
    ''' upload id and returns the newer rows. Each row above LastUploadid goes to the service functions
    ''' as a DataRow; LastUploadid follows the rows and, unless IsTest (the mapping bench, which saves
    ''' it itself), is saved on the DBSourceConnection row after each poll.
    ''' </summary>
    Public Class DatabaseMsgSourceCon
        Inherits CR.ThreadClasses.SafeNewThread
        Implements IDatabaseMsgSourceCon, DebugSettings.IDebugClass

        Private _nmcon As NMConnection
        Private ReadOnly _dbs As DBSourceConnection
        Private _isConnected As Boolean
        Private _idColumn As String
        Private _isProcedure As Boolean?

        Public Sub New(nmcon As NMConnection)
            _nmcon = nmcon
            _dbs = DBSourceConnection.DB.GetDBSourceConnection(nmcon)
            LastUploadid = _dbs.LastUploadId
        End Sub

        Public Property LastUploadid As Long Implements IDatabaseMsgSourceCon.LastUploadid
        Public Property IsTest As Boolean Implements IDatabaseMsgSourceCon.IsTest

        ''' <summary> Hands over the first row above LastUploadid, if any. </summary>
        Public Sub GetOnemessage() Implements IDatabaseMsgSourceCon.GetOnemessage
            HandRows(ReadRows(1))
        End Sub

        Protected Overrides Sub WorkerFunction()
            HandRows(ReadRows(0))
        End Sub

        Private Sub HandRows(dt As DataTable)
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then Return
            For Each dr As DataRow In dt.Rows
                ' Set before the row is handed on: the mapping bench shows and saves this id as it decodes.
                LastUploadid = CLng(dr(0))
                If LogReceiveDirect Then DF.DebugWrite(String.Join(",", dr.ItemArray))
                If ServiceFuncs IsNot Nothing Then ServiceFuncs.AddDataRow(dr, Me)
            Next
            If Not IsTest Then
                _dbs.LastUploadId = LastUploadid
                DBSourceConnection.DB.SaveObjectwithProps(_dbs, New String() {DBSourceConnection.Prop.LastUploadId})
            End If
        End Sub

        ''' <summary> The rows above LastUploadid in id order, at most maxRows (0: all); Nothing when the database can't be read. </summary>
        Private Function ReadRows(maxRows As Integer) As DataTable
            Dim dt As New DataTable
            Try
                Using con = GetDbConnection()
                    con.Open()
                    Using cmd = con.CreateCommand()
                        Dim p = cmd.CreateParameter()
                        p.ParameterName = "@LastUploadId"
                        p.Value = LastUploadid
                        If IsStoredProcedure(con) Then
                            cmd.CommandText = "EXEC " & _dbs.ViewSPName & " @LastUploadId"
                        Else
                            Dim idColumn = GetIdColumn(con)
                            cmd.CommandText = "SELECT * FROM " & _dbs.ViewSPName & " WHERE " & idColumn & " > " & If(TypeOf con Is OdbcConnection, "?", "@LastUploadId") & " ORDER BY " & idColumn
                        End If
                        cmd.Parameters.Add(p)
                        Using da = If(TypeOf con Is OdbcConnection, CType(New OdbcDataAdapter(CType(cmd, OdbcCommand)), DbDataAdapter), New SqlDataAdapter(CType(cmd, SqlCommand)))
                            If maxRows > 0 Then da.Fill(0, maxRows, dt) Else da.Fill(dt)
                        End Using
                    End Using
                End Using
                _isConnected = True
                Return dt
            Catch ex As Exception
                _isConnected = False
                If Debugger IsNot Nothing Then Debugger.WriteEX("Database source " & Name, ex) Else DF.WriteEX("Database source " & Name, ex)
                Return Nothing
            End Try
        End Function

        Private Function GetDbConnection() As DbConnection
            If _dbs.DBConnectionType = DBConnectionTypes.Konami_Oracle Then
                Dim ob As New OdbcConnectionStringBuilder
                ob(If(_dbs.IsFileDSN, "FILEDSN", "DSN")) = _dbs.DSN
                If Not _dbs.WindowsAuthentication Then
                    ob("UID") = _dbs.User_Id
                    ob("PWD") = _dbs.Password
                End If
                Return New OdbcConnection(ob.ConnectionString)
            End If
            Dim sb As New SqlConnectionStringBuilder With {.DataSource = _dbs.ServerName, .InitialCatalog = _dbs.Database, .IntegratedSecurity = _dbs.WindowsAuthentication}
            If Not _dbs.WindowsAuthentication Then
                sb.UserID = _dbs.User_Id
                sb.Password = _dbs.Password
            End If
            Return New SqlConnection(sb.ConnectionString)
        End Function

        ''' <summary> Asked of the database once, as GetIdColumn reads the column once. </summary>
        Private Function IsStoredProcedure(con As DbConnection) As Boolean
            If TypeOf con Is OdbcConnection Then Return False
            If Not _isProcedure.HasValue Then
                Using cmd As New SqlCommand("SELECT COUNT(*) FROM INFORMATION_SCHEMA.ROUTINES WHERE ROUTINE_NAME = @n", CType(con, SqlConnection))
                    cmd.Parameters.AddWithValue("@n", _dbs.ViewSPName.Split("."c).Last().Trim("["c, "]"c))
                    _isProcedure = CInt(cmd.ExecuteScalar()) > 0
                End Using
            End If
            Return _isProcedure.Value
        End Function

        ''' <summary> The view's first column, read once from an empty result. </summary>
        Private Function GetIdColumn(con As DbConnection) As String
            If _idColumn Is Nothing Then
                Using cmd = con.CreateCommand()
                    cmd.CommandText = "SELECT * FROM " & _dbs.ViewSPName & " WHERE 1 = 0"
                    Using r = cmd.ExecuteReader()
                        _idColumn = r.GetName(0)
                    End Using
                End Using
            End If
            Return _idColumn
        End Function

        ''' <summary> Starts the polling thread; Close stops it. </summary>
        Public Function Open() As Boolean Implements IMessageSourceCon.Open
            start()
            Return True
        End Function

        Public Function Close() As Boolean Implements IMessageSourceCon.Close
            StopMe()
            Return True
        End Function

        ''' <summary> Rows are pushed through AddDataRow, so there is nothing to pull. </summary>
        Public Sub GetMessages(lst As List(Of String)) Implements IMessageSourceCon.GetMessages
        End Sub

        Protected Overrides ReadOnly Property Name As String
            Get
                Return If(_nmcon Is Nothing, "", _nmcon.DeviceName)
            End Get
        End Property

        Public Property LogReceiveDirect As Boolean Implements IMessageSourceCon.LogReceiveDirect
        Public ReadOnly Property AutoAddMessages As Boolean Implements IMessageSourceCon.AutoAddMessages
            Get
                Return True
            End Get
        End Property
        Public ReadOnly Property IsConnected As Boolean Implements IMessageSourceCon.IsConnected
            Get
                Return _isConnected
            End Get
        End Property
        Public ReadOnly Property ConnectEachTime As Boolean Implements IMessageSourceCon.ConnectEachTime
            Get
                Return True
            End Get
        End Property
        Public Property Debugger As DebugSettings.IDebugBase Implements IMessageSourceCon.Debugger, DebugSettings.IDebugClass.Debugger
        Public Property NM_Connection_Parent As NMConnection Implements IMessageSourceCon.NM_Connection_Parent
            Get
                Return _nmcon
            End Get
            Set(value As NMConnection)
                _nmcon = value
            End Set
        End Property
        Public Property ServiceFuncs As IServiceFunctions Implements IMessageHandlers.ServiceFuncs
        Public Property Sow As DORMERIX.Utilities.Actionsider Implements IMessageHandlers.Sow
        Public Property PassInCon As IPassInConnection Implements IMessageHandlers.PassInCon
    End Class
End Namespace
