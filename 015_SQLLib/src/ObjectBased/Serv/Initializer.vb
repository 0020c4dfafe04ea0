' Provides SQL Server data access and two ways for business objects to hold their column values.
' BPSqlService asks its subclass for connection details through FindCondata and builds the
' connection string from them in the constructor. Its execute and query methods open a connection
' of their own when none is given and dispose it afterwards. A SqlException goes to the error
' handler EH, which either absorbs it (the method then returns False or Nothing) or has it
' rethrown. BPDRObject keeps values in a DataRowEX wrapper around a DataRow or a dictionary, while
' BPStandardObject keeps them in its own properties.
Imports System.Diagnostics.Debug
Imports System.Runtime.CompilerServices
Imports GPI.Connections
Imports Meldevel
Imports SQLLib.ObjectBased.Serv
Imports SQLLib.Serv

Namespace ObjectBased.Serv
	Public MustInherit Class BPSqlService
		Implements IBPSQLService, SQLLib.Serv.Errors.GarlaNoErrorHandler.IConnectionTester
		Public Property EH As SQLLib.Serv.Errors.GarlaNoErrorHandler
		''' <summary>
		''' Holds the connection string and details built from FindCondata; InitConnectionSettings
		''' replaces it, and every open, query and log call reads from it.
		''' </summary>
		Private _sh As SQLConnectStringHolder

		''' <summary>
		''' Called from the base constructor, so an override runs before the subclass's own
		''' constructor body and field initializers have run.
		''' </summary>
		Public MustOverride Function FindCondata() As IDBConnect Implements IBPSQLService.FindCondata

		Public ReadOnly Property IEH As Common.IErrorHandler Implements IBPSQLService.IEH
			Get
				Return EH
			End Get
		End Property


		''' <summary>
		''' Calls FindCondata again and builds a fresh holder, so later connections pick up changed
		''' connection details.
		''' </summary>
		Public Sub InitConnectionSettings() Implements IBPSQLService.InitConnectionSettings

			_sh = New SQLConnectStringHolder
			_sh.Init(FindCondata)
		End Sub

		''' <summary>
		''' EH must be assigned before the Sb registration at the end, which hands this service to
		''' the handler as its connection tester.
		''' </summary>
		Public Sub New()

			EH = GetnewErrorhandler()
			_sh = New SQLConnectStringHolder
			_sh.Init(FindCondata)

			EH.Sb = Me
		End Sub

		Public ReadOnly Property AllowOpenConnection As Boolean Implements IBPSQLService.AllowOpenConnection
			Get
				Return EH.AllowOpenConnection
			End Get
		End Property

		Public ReadOnly Property dbdetails As IDBConnect Implements IBPSQLService.dbdetails
			Get
				Return _sh.dbdetails
			End Get
		End Property

		Protected Overridable ReadOnly Property Name As String
			Get
				Return Me.GetType.Name
			End Get
		End Property

		Protected Overridable Function GetnewErrorhandler() As SQLLib.Serv.Errors.GarlaNoErrorHandler
			Return SQLLib.Serv.Errors.GarlaNoErrorHandler.Inst
		End Function

		''' <summary>
		''' The command is bound to the caller's connection, so ExecuteCommand neither opens nor
		''' disposes one. ExecuteCommand's result is discarded, and True comes back whenever no
		''' exception escapes.
		''' </summary>
		Public Function PerformsqlNonquery(ByVal sql As String, ByVal con As SqlClient.SqlConnection) As Boolean
			Dim cmd As New SqlClient.SqlCommand(sql)
			cmd.Connection = con
			ExecuteCommand(cmd)
			Return True
		End Function

		''' <summary>
		''' The command is created here with no connection, so the branch that opens and disposes a
		''' private connection is the one that runs. The statement is executed only when ConnectedOk
		''' is set.
		''' </summary>
		Public Function Executesql(ByVal sql As String) As Boolean Implements IBPSQLService.Executesql
			Dim cmd As New SqlClient.SqlCommand(sql)
			Try
				If cmd.Connection Is Nothing Then
					Dim ico As IConOpen = OpenConnection()
					cmd.Connection = ico.con
					Using cmd.Connection
						If ico.ConnectedOk Then
							Debug.Print(CommandExtensions.GetsqlRaw(cmd))
							cmd.ExecuteNonQuery()
							EH.SqlExecutedOK()
						End If
					End Using
				Else
					Debug.Print(CommandExtensions.GetsqlRaw(cmd))
					cmd.ExecuteNonQuery()
					EH.SqlExecutedOK()
				End If
			Catch ex As SqlClient.SqlException
				' When the handler takes the error, it is reported and False is returned;
				' otherwise the exception propagates to the caller.
				If EH.ShouldHandleErrors() Then
					EH.HandleSqlException(ex)
				Else
					Throw ex
				End If
				Return False
			End Try
			Return True
		End Function

		''' <summary>
		''' A connection already on the command stays open and belongs to the caller. Otherwise one
		''' is opened here and closed by the Using block once execution finishes.
		''' </summary>
		Public Function ExecuteCommand(ByVal cmd As SqlClient.SqlCommand) As Boolean Implements IBPSQLService.ExecuteCommand
			Try
				If cmd.Connection Is Nothing Then
					Dim ico As IConOpen = OpenConnection()
					cmd.Connection = ico.con
					Using cmd.Connection
						If ico.ConnectedOk Then
							Debug.Print(CommandExtensions.GetsqlRaw(cmd))
							cmd.ExecuteNonQuery()
							EH.SqlExecutedOK()
						End If
					End Using
				Else
					Debug.Print(CommandExtensions.GetsqlRaw(cmd))
					cmd.ExecuteNonQuery()
					EH.SqlExecutedOK()
				End If
			Catch ex As SqlClient.SqlException
				Dim sqlraw As String = CommandExtensions.GetsqlRaw(cmd)
				If EH.ShouldHandleErrors() Then
					EH.HandleSqlException(ex)
				Else
					Throw ex
				End If
				Return False
			End Try
			Return True
		End Function

		''' <summary>
		''' With ServerName "", Database "Shop", User_Id "u" and Password "", the result is "Data
		''' Source=.;Initial Catalog=Shop;Integrated Security=False;User ID=u". The "." selects the
		''' local default instance, and empty credentials are left out.
		''' </summary>
		Public Function Findconstring(ByVal cd As IDBConnect) As String
			Dim constr As String = ""
			If cd.ServerName = "" Then
				constr = "Data Source=.;Initial Catalog=" & cd.Database
			Else
				constr = "Data Source=" & cd.ServerName & ";Initial Catalog=" & cd.Database
			End If
			constr &= ";Integrated Security=False"
			If cd.User_Id.Length > 0 Then constr = constr & ";User ID=" & cd.User_Id
			If cd.Password.Length > 0 Then constr = constr & ";Password=" & cd.Password
			Return constr
		End Function

		''' <summary>
		''' Removes the password from a copy of the connection string so the text can go into error
		''' messages.
		''' </summary>
		Private Function ConnectionStringForLog() As String
			Dim csb As New SqlClient.SqlConnectionStringBuilder(_sh.ConnectionString)
			csb.Remove("Password")
			Return csb.ConnectionString
		End Function

		''' <summary>
		''' Overwrites the given connection's connection string with the holder's string before
		''' opening it. When the handler absorbs a failure, the returned icono carries ConnectedOk
		''' False.
		''' </summary>
		Public Function Openexisting(ByVal con As SqlClient.SqlConnection) As IConOpen Implements IBPSQLService.Openexisting
			EH.WaitFORSQlOnConnect()
			Try
				con.ConnectionString = _sh.ConnectionString
				con.Open()
				EH.ConnectionOpenOK()
				Return New icono(con, True)
			Catch ex As SqlClient.SqlException
				If EH.ShouldHandleErrors() Then
					EH.HandleException(Name & " error opening connection " & ConnectionStringForLog(), ex, True)
					Return New icono(con, False)
				End If
				Throw ex
			End Try
		End Function

		''' <summary>
		''' Callers must check ConnectedOk before using con, and they own the returned connection
		''' and must dispose it.
		''' </summary>
		Public Function OpenConnection() As IConOpen Implements IBPSQLService.OpenConnection
			EH.WaitFORSQlOnConnect()
			Dim con As New SqlClient.SqlConnection()
			Try
				con.ConnectionString = _sh.ConnectionString
				con.Open()
				EH.ConnectionOpenOK()
				Return New icono(con, True)
			Catch ex As SqlClient.SqlException
				If EH.ShouldHandleErrors() Then
					EH.HandleException(Name & " error opening connection " & ConnectionStringForLog(), ex, True)
					Return New icono(con, False)
				End If
				Throw ex
			End Try
		End Function

		''' <summary>
		''' SqlDataAdapter.Fill opens and closes the command's connection itself if it is closed. On
		''' a handled error, serr receives the message and Nothing is returned. Non-SQL exceptions
		''' are also caught and reported along with the raw SQL.
		''' </summary>
		Private Function GETDT(ByVal cmd As SqlClient.SqlCommand, ByRef serr As String) As Object
			Dim sql As String
			Try
				Dim da As New SqlClient.SqlDataAdapter(cmd)
				sql = CommandExtensions.GetsqlRaw(cmd)
				Debug.Print(sql)
				Dim dt As New DataTable
				da.Fill(dt)
				EH.ConnectionOpenOK()
				Return dt
			Catch ex As SqlClient.SqlException
				serr = ex.Message
				If EH.ShouldHandleErrors() Then
					EH.HandleSqlException(ex)
				Else
					Throw ex
				End If
			Catch ex As Exception
				serr = ex.Message
				sql = CommandExtensions.GetsqlRaw(cmd)
				Debug.Print(sql)
				If EH.ShouldHandleErrors() Then
					EH.HandleException("GETDT" & sql & " ", ex, False)
				Else
					Throw ex
				End If
			End Try
			Return Nothing
		End Function

		Private Sub Handleexception()
		End Sub

		''' <summary>
		''' Returns Nothing when the private connection cannot be opened or when GETDT absorbs an
		''' error. The Using block disposes the private connection after the table has been filled.
		''' </summary>
		Public Function GetDataTable(ByVal sql As String, Optional ByVal con As SqlClient.SqlConnection = Nothing) As DataTable Implements IBPSQLService.GetDataTable
			Dim cmd As New SqlClient.SqlCommand(sql)
			Dim serr As String = ""
			If con Is Nothing Then
				Dim ico As IConOpen = OpenConnection()
				If ico.ConnectedOk Then
					cmd.Connection = ico.con
					Using ico.con
						Return CType(GETDT(cmd, serr), DataTable)
					End Using
				End If
			Else
				cmd.Connection = con
				Return CType(GETDT(cmd, serr), DataTable)
			End If
			Return Nothing
		End Function

		''' <summary>
		''' The command's existing connection is always replaced, either with con or with a freshly
		''' opened connection.
		''' </summary>
		Public Function GetDataTable(ByVal cmd As SqlClient.SqlCommand, Optional ByVal con As SqlClient.SqlConnection = Nothing) As DataTable Implements IBPSQLService.GetDataTable
			Dim serr As String = ""
			If con Is Nothing Then
				Dim ico As IConOpen = OpenConnection()
				If ico.ConnectedOk Then
					cmd.Connection = ico.con
					Using ico.con
						Return CType(GETDT(cmd, serr), DataTable)
					End Using
				End If
			Else
				cmd.Connection = con
				Return CType(GETDT(cmd, serr), DataTable)
			End If
			Return Nothing
		End Function

		''' <summary>
		''' Same flow as the other overloads, but it exposes the error text to the caller through
		''' serr.
		''' </summary>
		Public Function GetDataTable(ByVal cmd As SqlClient.SqlCommand, ByRef serr As String, Optional ByVal con As SqlClient.SqlConnection = Nothing) As DataTable Implements IBPSQLService.GetDataTable
			If con Is Nothing Then
				Dim ico As IConOpen = OpenConnection()
				If ico.ConnectedOk Then
					cmd.Connection = ico.con
					Using ico.con
						Return CType(GETDT(cmd, serr), DataTable)
					End Using
				End If
			Else
				cmd.Connection = con
				Return CType(GETDT(cmd, serr), DataTable)
			End If
			Return Nothing
		End Function

		''' <summary>
		''' Opens a separate connection and disposes it immediately. On success serr is left
		''' untouched; only a SqlException is turned into False, and any other exception propagates.
		''' </summary>
		Public Function TestConnection(ByRef serr As String) As Boolean
			Dim con As SqlClient.SqlConnection = Nothing
			Try
				con = New SqlClient.SqlConnection(_sh.ConnectionString)
				Using (con)
					con.Open()

				End Using
				Return True
			Catch ex As SqlClient.SqlException
				serr = ex.Message
			End Try

			Return False
		End Function

		''' <summary>
		''' Both interface members route to the single public TestConnection.
		''' </summary>
		Private Function IConnectionTester_TestConnection(ByRef serr As String) As Boolean Implements SQLLib.Serv.Errors.GarlaNoErrorHandler.IConnectionTester.TestConnection
			Return TestConnection(serr)
		End Function

		Private Function IBPSQLService_TestConnection(ByRef serr As String) As Boolean Implements IBPSQLService.TestConnection
			Return TestConnection(serr)
		End Function

		''' <summary>
		''' Returns "" when the connection details do not implement IDBConSQLSVName.
		''' </summary>
		Public Overridable ReadOnly Property SQLServiceName As String
			Get
				Dim objct = TryCast(_sh.dbdetails, IDBConSQLSVName)
				If objct IsNot Nothing Then
					Return objct.SQLServiceName
				End If
				Return ""
			End Get

		End Property

		''' <summary>
		''' Returns Nothing when the connection did not open or when an error was absorbed.
		''' Otherwise it returns whatever SqlCommand.ExecuteScalar yields, which is Nothing for an
		''' empty result set and DBNull for a NULL value.
		''' </summary>
		Public Function ExecuteScalar(ByVal cmd As SqlClient.SqlCommand) As Object Implements IBPSQLService.ExecuteScalar
			Dim result As Object = Nothing
			Try
				If cmd.Connection Is Nothing Then
					Dim ico As IConOpen = OpenConnection()
					cmd.Connection = ico.con
					Using cmd.Connection
						If ico.ConnectedOk Then
							Debug.Print(CommandExtensions.GetsqlRaw(cmd))
							result = cmd.ExecuteScalar()
							EH.SqlExecutedOK()
						End If
					End Using
				Else
					Debug.Print(CommandExtensions.GetsqlRaw(cmd))
					result = cmd.ExecuteScalar()
					EH.SqlExecutedOK()
				End If
			Catch ex As SqlClient.SqlException
				If EH.ShouldHandleErrors() Then
					EH.HandleSqlException(ex)
				Else
					Throw ex
				End If
			End Try
			Return result
		End Function

		''' <summary>
		''' GetDataTable replaces the command's connection with con anyway. With con left as
		''' Nothing, a private connection is opened and then disposed.
		''' </summary>
		Public Function GetDataTableFromsql(ByVal sql As String, Optional ByVal con As SqlClient.SqlConnection = Nothing) As DataTable
			Dim cmd As New SqlClient.SqlCommand(sql)
			cmd.Connection = con
			Return GetDataTable(cmd, con)
		End Function

		''' <summary>
		''' Pairs a connection with the flag saying whether Open succeeded, so callers can tell a
		''' handled failure apart from success.
		''' </summary>
		Friend Class icono
			Implements IConOpen

			Public Sub New(ByVal con As SqlClient.SqlConnection, ByVal isConnected As Boolean)
				Me.con = con
				Me.ConnectedOk = isConnected
			End Sub

			Public Property con As SqlClient.SqlConnection Implements IConOpen.con

			Public Property ConnectedOk As Boolean Implements IConOpen.ConnectedOk
		End Class
	End Class
End Namespace

Namespace ObjectBased
	''' <summary>
	''' Keeps property values in a DataRowEX rather than in fields, so the object can be bound to a
	''' DataRow or can collect values before one exists.
	''' </summary>
	Public MustInherit Class BPDRObject
		Inherits Bpobject
		Implements IdrObject
		Implements SQLLib.Common.IDataRowObject

		Public Sub New()
		End Sub

		''' <summary>
		''' In dictionary mode (a wrapper with no row), the names come from PropHolder. In row mode
		''' they come from the row's table columns, and with no wrapper at all the result is an
		''' empty list.
		''' </summary>
		Public Overrides ReadOnly Property ColumnNames As IEnumerable(Of String)
			Get
				If _dr IsNot Nothing AndAlso _dr.Drow Is Nothing Then
					Return PropHolder.ColumnNames
				ElseIf _dr IsNot Nothing Then
					Return _dr.Columnames
				Else
					Return New List(Of String)
				End If
			End Get
		End Property

		''' <summary>
		''' CallerMemberName supplies the calling property's name, so a property setter can simply
		''' call Setvalue(value). Dr creates the wrapper on first use.
		''' </summary>
		Public Sub Setvalue(ByVal value As Object, <CallerMemberName> Optional ByVal propname As String = Nothing)
			PropHolder.SetDBvalue(Dr, value, propname)
		End Sub
		Public Function GetPropertyvalue(Optional ByVal defaultvalue As Object = Nothing, <CallerMemberName> Optional ByVal propname As String = Nothing) As Object

			Return PropHolder.GetPropertyvalue(Dr, propname, defaultvalue, Me)
		End Function
		''' <summary>
		''' Reads the raw stored value, giving DBNull for a missing column or key with no default
		''' applied.
		''' </summary>
		Public Overridable Function GetDBValue(<CallerMemberName> Optional ByVal propname As String = Nothing) As Object
			Return Dr(propname)
		End Function



		Private _dr As DataRowEX
		''' <summary>
		''' Works in two modes. When built from a DataRow it reads and writes that row. When built
		''' empty, or with Nothing, it uses a dictionary that is created lazily.
		''' </summary>
		Public Class DataRowEX
			Private _dr As DataRow
			Private _dict As Dictionary(Of String, Object)


			Public Sub New()
				_dict = New Dictionary(Of String, Object)
			End Sub

			Public Sub New(ByVal dr As DataRow)
				_dr = dr
			End Sub

			Friend ReadOnly Property Drow As DataRow
				Get
					Return _dr

				End Get

			End Property

			Friend ReadOnly Property Columnames As IEnumerable(Of String)
				Get
					Dim lst As New List(Of String)
					If _dr IsNot Nothing Then
						For Each col As DataColumn In _dr.Table.Columns
							lst.Add(col.ColumnName)

						Next
					End If
					Return lst
				End Get
			End Property


			''' <summary>
			''' A missing column or key reads as DBNull instead of throwing.
			''' </summary>
			Default Public Property Item(ByVal sprop As String) As Object
				Get
					If _dr IsNot Nothing Then
						If _dr.Table.Columns.Contains(sprop) Then
							Return _dr(sprop)
						Else
							Return DBNull.Value
						End If
					Else
						If _dict Is Nothing Then
							_dict = New Dictionary(Of String, Object)
						End If
						If _dict.ContainsKey(sprop) Then
							Return _dict(sprop)
						Else
							Return DBNull.Value
						End If

					End If
				End Get
				Set(value As Object)
					' In row mode a write to an unknown column is silently dropped. In dictionary
					' mode the key is added or replaced.
					If _dr IsNot Nothing Then
						If _dr.Table.Columns.Contains(sprop) Then
							_dr(sprop) = ConvertObjectDBVal(value)
						End If
					Else
						If _dict Is Nothing Then
							_dict = New Dictionary(Of String, Object)
						End If
						If Not _dict.ContainsKey(sprop) Then
							_dict.Add(sprop, ConvertObjectDBVal(value))
						Else
							_dict(sprop) = ConvertObjectDBVal(value)
						End If

					End If

				End Set
			End Property

			''' <summary>
			''' A Bpobject becomes its PrimaryKey, so a related object is stored as its key. An enum
			''' becomes its Integer value and Nothing becomes DBNull; anything else is stored
			''' unchanged.
			''' </summary>
			Friend Function ConvertObjectDBVal(ByVal obj As Object) As Object
				If obj IsNot Nothing Then
					Dim bpo = TryCast(obj, Bpobject)
					If bpo IsNot Nothing Then
						Return bpo.PrimaryKey
					ElseIf obj.GetType.IsEnum Then
						Return CInt(obj)
					Else
						Return obj
					End If

				Else
					Return DBNull.Value
				End If
			End Function

			''' <summary>
			''' Binds bp to bpo when one is given, then replaces DBNull with a type default. If
			''' bp.PD is Nothing, a DBNull value yields Nothing.
			''' </summary>
			Public Function GetPropertyValue(ByVal bp As Bpobject.BuilderProp, Optional ByVal defaultvalue As Object = Nothing, Optional ByVal bpo As Bpobject = Nothing) As Object
				If bpo IsNot Nothing Then bp.SetparentObject(bpo)

				Dim v As Object = Nothing
				Dim objc As Object = Me(bp.DrColumnName)
				If objc Is DBNull.Value Then
					Dim PD = bp.PD
					If PD IsNot Nothing Then
						v = GetDefaultValue(bp.PD.PropertyType, defaultvalue)
					End If
				Else
					v = objc
				End If
				Return v
			End Function

			''' <summary>
			''' Examples: Date gives 1900-01-01, String gives "", Nullable of an enum gives 0, and
			''' Byte() or Nullable(Of Integer) give defaultvalue. Every numeric 0 is a boxed
			''' Integer, even for Long, Double or Single.
			''' </summary>
			Public Overridable Function GetDefaultValue(ByVal PropType As Type, Optional ByVal defaultvalue As Object = Nothing) As Object
				If PropType.IsEnum Then
					Return 0
				ElseIf PropType Is GetType(Boolean) Then
					Return False
				ElseIf PropType Is GetType(Integer) Then
					Return 0
				ElseIf PropType Is GetType(Long) Then
					Return 0
				ElseIf PropType Is GetType(String) Then
					Return ""
				ElseIf PropType Is GetType(Double) Then
					Return 0
				ElseIf PropType Is GetType(Single) Then
					Return 0
				ElseIf PropType Is GetType(Date) Then
					Return New Date(1900, 1, 1)
				ElseIf PropType Is GetType(Byte()) Then
					Return defaultvalue
				End If
				Dim undType As Type = Nullable.GetUnderlyingType(PropType)
				If If(undType Is Nothing, False, undType.IsEnum) Then
					Return 0
				Else
					Return defaultvalue
				End If
			End Function

		End Class


		''' <summary>
		''' The getter applies the type default when the column is DBNull. The setter goes through
		''' the indexer, so the value is converted and is ignored if the row lacks the column.
		''' </summary>
		Public Overrides Property PrimaryKey As Object
			Get
				Return Dr.GetPropertyValue(PropHolder.PrimaryKey, Nothing, Me)

			End Get
			Set(value As Object)
				Dr(PropHolder.PrimaryKey.DrColumnName) = value

			End Set
		End Property

		''' <summary>
		''' The getter expects _dr to have been set. The setter replaces the wrapper, discarding any
		''' values held in dictionary mode.
		''' </summary>
		Private Property IDataRowObject_DR As DataRow Implements Common.IDataRowObject.DR

			Get
				Return _dr.Drow

			End Get
			Set(value As DataRow)
				_dr = New DataRowEX(value)

			End Set
		End Property

		''' <summary>
		''' sets the implementing IDRObject from the datarow
		''' </summary>
		''' <param name="dr"></param>
		Public Overrides Sub SetDataRow(dr As DataRow, bph As BPHolder)
			' Replaces the wrapper with one bound to dr, so earlier dictionary values are dropped.
			_dr = New DataRowEX(dr)
		End Sub

		Public Overrides Sub SetPropertyValue(bp As BuilderProp, obj As Object)
			' Creates a dictionary-mode wrapper so values can be set before any row is attached.
			If _dr Is Nothing Then _dr = New DataRowEX

			_dr(bp.DrColumnName) = obj
		End Sub

		Public Overrides Function GetvalueFromProperty(ByVal prop As BuilderProp) As Object
			Return _dr.GetPropertyValue(prop, Nothing, Me)

		End Function


		Friend Overrides Function GetDBObject(prop As BuilderProp) As Object
			Dim obj = _dr(prop.DrColumnName)


			' DBNull is passed as the fallback, so types with no fixed default, such as Byte() or
			' non-enum nullables, still come back as DBNull. prop.PD must not be Nothing.
			If obj Is DBNull.Value Then
				obj = _dr.GetDefaultValue(prop.PD.PropertyType, obj)


			End If
			Return obj
		End Function

		Public Property Dr As DataRowEX
			Get
				' Guarantees that Dr never returns Nothing.
				If _dr Is Nothing Then _dr = New DataRowEX
				Return _dr

			End Get
			Set(value As DataRowEX)
				_dr = value

			End Set
		End Property
	End Class

	''' <summary>
	''' Stores values in the object's own properties, reading and writing them through each
	''' BuilderProp's PD.
	''' </summary>
	Public MustInherit Class BPStandardObject
		Inherits Bpobject

		Public Overrides Property PrimaryKey As Object
			Get
				Return MyBase.PrimaryKey
			End Get
			Set(value As Object)
				MyBase.PrimaryKey = value
			End Set
		End Property

		Public Overrides Sub SetPropertyValue(bp As BuilderProp, obj As Object)
			bp.PD.SetValue(Me, obj)
		End Sub


		Public Overrides Function GetvalueFromProperty(ByVal prop As BuilderProp) As Object
			Return prop.PD.GetValue(Me)


		End Function

		''' <summary>
		''' Copies each property taken from bph out of the row into this object, one BuilderProp at
		''' a time.
		''' </summary>
		Public Overrides Sub SetDataRow(dr As DataRow, bph As BPHolder)
			For Each prp In bph.Getdict(Nothing, Nothing, False).Values
				prp.SetPropertyvalue(dr, Me)
			Next

		End Sub

		''' <summary>
		''' Same default table as DataRowEX.GetDefaultValue, including the boxed Integer 0 for every
		''' numeric type.
		''' </summary>
		Public Overrides Function GetDefaultValue(ByVal PropType As Type, Optional ByVal defaultevalue As Object = Nothing) As Object
			If PropType.IsEnum Then
				Return 0
			ElseIf PropType Is GetType(Boolean) Then
				Return False
			ElseIf PropType Is GetType(Integer) Then
				Return 0
			ElseIf PropType Is GetType(Long) Then
				Return 0
			ElseIf PropType Is GetType(String) Then
				Return ""
			ElseIf PropType Is GetType(Double) Then
				Return 0
			ElseIf PropType Is GetType(Single) Then
				Return 0
			ElseIf PropType Is GetType(Date) Then
				Return New Date(1900, 1, 1)
			ElseIf PropType Is GetType(Byte()) Then
				Return defaultevalue
			End If
			Dim undType As Type = Nullable.GetUnderlyingType(PropType)
			If If(undType Is Nothing, False, undType.IsEnum) Then
				Return 0
			Else
				Return defaultevalue
			End If
		End Function

		''' <summary>
		''' Builds the database value from the property itself rather than from a stored row value.
		''' </summary>
		Friend Overrides Function GetDBObject(prop As BuilderProp) As Object

			Return prop.GetPropertyasDBval(Me)
		End Function
	End Class
End Namespace
