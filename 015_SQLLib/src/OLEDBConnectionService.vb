''' <summary>
''' Base for services that query a SQL Server database through OLE DB. The constructor calls the
''' derived GetConnection once, before the derived constructor body runs, and keeps the returned
''' settings; GetOledbConStr builds a SQLOLEDB connection string from them. DoesTableExist and
''' GetDataSchema each open a new connection with that string inside Using and send OLE DB errors to
''' the debug logger. DoesTableExist searches INFORMATION_SCHEMA.TABLES for a base table, passing
''' the name as a positional parameter. GetDataSchema returns the column schema of SELECT * on the
''' bracket-escaped dbo table, or Nothing on an OLE DB error.
''' </summary>
Public MustInherit Class OLEDBConnectionService
    Protected Sub New()
        _IDBConnect = GetConnection()
    End Sub
    Protected _IDBConnect As ALTEVIA.Connections.IDBConnect
    Public MustOverride Function GetConnection() As ALTEVIA.Connections.IDBConnect

    Public Overridable Function TestOledbConnection(ByVal con As ALTEVIA.Connections.IDBConnect, ByRef serr As String) As Boolean
        Dim szConnection As String = "Provider=SQLOLEDB;Data Source=" + con.ServerName + " ;Initial Catalog="
        szConnection = szConnection + con.Database
        szConnection = szConnection + ";User ID=" + con.User_Id + ";Password=" + con.Password

        Dim olecon As System.Data.OleDb.OleDbConnection = New OleDb.OleDbConnection
        olecon.ConnectionString = szConnection

        Try
            olecon.Open()
            serr = "Connection OK"
            Return True
        Catch ex As Exception
            serr = ex.Message
            Return False
        Finally
            olecon.Dispose()
        End Try

    End Function

    Public Function OpenOledbConnection(con As System.Data.OleDb.OleDbConnection) As Boolean
        Try
            con.Open()
            Return True
        Catch ex As Data.OleDb.OleDbException
            ADebug.DebugBase.Current?.WriteEX("OpenOledbConnection", ex)
            Return False
        End Try
    End Function
    Public Function DoesTableExist(tableName As String) As Boolean
        Dim cmd As System.Data.OleDb.OleDbCommand = New System.Data.OleDb.OleDbCommand()
        Dim rdr As System.Data.OleDb.OleDbDataReader = Nothing
        Dim CON As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection
        Dim bReturn As Boolean = True
        Using CON
            CON.ConnectionString() = GetOledbConStr()
            Try
                If OpenOledbConnection(CON) Then
                    cmd.Connection = CON
                    cmd.CommandText = "SELECT TABLE_NAME"
                    cmd.CommandText += " FROM INFORMATION_SCHEMA.TABLES"
                    cmd.CommandText += " WHERE TABLE_TYPE = 'BASE TABLE' AND TABLE_NAME = ?"
                    cmd.Parameters.AddWithValue("@TableName", If(tableName, String.Empty))
                    cmd.CommandText += " ORDER BY TABLE_NAME ASC"

                    rdr = cmd.ExecuteReader(System.Data.CommandBehavior.KeyInfo)
                    bReturn = False

                    While rdr.Read()
                        bReturn = True
                    End While

                End If

            Catch ex As Data.OleDb.OleDbException
                ADebug.DebugBase.Current?.WriteEX("OpenOledbConnection", ex)

            End Try

        End Using

        Return bReturn
    End Function

    Public Function GetDataSchema(tableName As String) As DataTable
        Dim cmd As System.Data.OleDb.OleDbCommand = New System.Data.OleDb.OleDbCommand()
        Dim rdr As System.Data.OleDb.OleDbDataReader
        Dim dt As DataTable = Nothing

        Dim CON As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection
        Using CON
            CON.ConnectionString() = GetOledbConStr()

            Try
                If OpenOledbConnection(CON) Then
                    cmd.Connection = CON
                    cmd.CommandText = "SELECT * FROM [dbo].[" & If(tableName, String.Empty).Replace("]", "]]") & "]"
                    rdr = cmd.ExecuteReader(System.Data.CommandBehavior.KeyInfo)

                    dt = rdr.GetSchemaTable()

                End If
            Catch ex As Data.OleDb.OleDbException
                ADebug.DebugBase.Current?.WriteEX("GetDataSchema", ex)
                Return Nothing
            End Try
        End Using
        Return dt
    End Function

    Public Function GetOledbConStr() As String
        Dim con As ALTEVIA.Connections.IDBConnect = _IDBConnect
        Dim szConnection As String = "Provider=SQLOLEDB;Data Source=" + con.ServerName + " ;Initial Catalog="
        szConnection = szConnection + con.Database
        szConnection = szConnection + ";User ID=" + con.User_Id + ";Password=" + con.Password

        Return szConnection
    End Function

    Public Overridable Sub WriteEX(ex As Exception)
        ADebug.DebugBase.Current?.WriteEX("WriteEX", ex)
    End Sub
End Class
