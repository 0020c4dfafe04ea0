' Generic data-access base that turns SqlObject join descriptions into SQL, runs them and maps the
' rows back to instances of the type parameter. Reads start from a JoinInfo taken from a fresh
' instance's SqlData, optionally narrowed with Where, InnerJoin, Top or ordering. They then pass
' through GetDataTable, which goes from SQL text to SqlCommand to DataTable, and finally through
' BuildList. Writes ask the object's own JoinInfo for a save or delete command and run it on a
' connection from Getconnection. Many paths consult ShouldHandleErrors to choose between reporting
' an exception through HandleException and returning a fallback (Nothing, False or an empty list),
' or rethrowing it.
Imports System.Data.SqlClient
Imports DORMERIX
Imports SQLLib.Common
Imports CR.Serv
Imports ADebug
Imports GPI

Namespace Serv
Public MustInherit Class SQLService(Of t As {New, SqlObject})
    Inherits ServiceBase
    Implements CR.Serv.IService(Of t), ITableFinder

    ''' <summary>
    ''' Builds a typed join from a fresh instance of c; c must derive from t, whereas
    ''' GetNonInheritedJoin accepts any SqlObject type.
    ''' </summary>
    Protected Function GetNewJoin(Of c As {New, t})() As SqlObject.JoinInfo(Of c)
        Dim v As New c
        Return v.SqlData(Of c)()

    End Function

    ''' <summary>
    ''' Same as GetNewJoin(Of c) but only requires c to be a SqlObject, so joins for other tables
    ''' can be built from this service.
    ''' </summary>
    Protected Function GetNonInheritedJoin(Of c As {New, SqlObject})() As SqlObject.JoinInfo(Of c)
        Dim v As New c
        Return v.SqlData(Of c)()

    End Function



    Public Function GetdataTableFrom(sqldata As SqlObject.JoinInfo) As Object

    End Function

    ''' <summary>
    ''' Builds the SQL text first and the SqlCommand second, each in its own Try so the reported
    ''' message names the failing stage. With error handling on, a SQL-build failure returns Nothing
    ''' directly, and a command-build failure leaves cmd as Nothing, which is then returned.
    ''' </summary>
    Private Function GetCommand(sqldata As SqlObject.JoinInfo) As SqlCommand
        Dim sql As String = ""


        Dim cmd As SqlCommand = Nothing

        Try
            sql = sqldata.GetSQL()
        Catch ex As Exception
            If ShouldHandleErrors() Then
                _eh.HandleException("error building sql", ex, False)
            Else
                Throw ex
            End If


            Return Nothing
        End Try

        Try


            cmd = sqldata.GetCommand(sql)
        Catch ex As Exception
            If ShouldHandleErrors() Then
                _eh.HandleException("error building command", ex, False)
            Else
                Throw ex
            End If


        End Try
        Return cmd

    End Function

    ''' <summary>
    ''' A Nothing command from GetCommand is passed straight on to GetdtfromCommand, so callers
    ''' check the returned table for Nothing.
    ''' </summary>
    Private Function GetDataTable(sqldata As SqlObject.JoinInfo) As DataTable
        Dim cmd As SqlCommand = GetCommand(sqldata)

        Return GetdtfromCommand(cmd)


    End Function

    ''' <summary>
    ''' Runs the query from Getfindtablesql and treats a positive first cell as existence. A Nothing
    ''' table also yields True, while an empty result or a first cell of 0 yields False.
    ''' </summary>
    Public Function DoesTableExist() As Boolean Implements ITableFinder.DoesTableExist
        Dim o As New t
        Dim tablename As String = o.GetTableName
        Dim sql As String = Getfindtablesql(tablename)
        Dim dt As DataTable = GetDataTableFromsql(sql)

        If dt IsNot Nothing Then
            If dt.Rows.Count > 0 Then
                If dt.Rows(0)(0) > 0 Then
                    Return True
                End If
            End If
        Else
            Return True

        End If
        Return False
    End Function

    Public Function GetTableRowcount() As Integer Implements ITableFinder.GetTableRowcount
        Dim o As New t
        Dim tablename As String = o.GetTableName
        Return GetTableRowcount(tablename)

    End Function

    ''' <summary>
    ''' The name is concatenated into the SQL as given. Returns the first cell of the count, or -1
    ''' when the table is Nothing or has no rows; an empty table still gives 0, not -1.
    ''' </summary>
    Public Function GetTableRowcount(tablename As String) As Integer
        Dim sql As String = "select  count(*) FROM " & tablename
        Dim dt As DataTable = GetDataTableFromsql(sql)
        If dt IsNot Nothing Then

            If dt.Rows.Count > 0 Then
                Return dt.Rows(0)(0)
            End If


        End If
        Return -1


    End Function


    ''' <summary>
    ''' Copies the Hashtable from GetHashTableFromQuery into a typed dictionary; Hashtable keys are
    ''' unique, so Add cannot meet a duplicate here.
    ''' </summary>
    Public Function GetDict(tb As SqlObject.JoinInfo) As Dictionary(Of Object, t)
        Dim ht As Hashtable = GetHashTableFromQuery(tb)

        Dim ld As New Dictionary(Of Object, t)
        For Each k In ht.Keys
            ld.Add(k, ht(k))
        Next

        Return ld
    End Function


    ''' <summary>
    ''' Same copy as GetDict, but over every row, after AddToGetAll has had the chance to change the
    ''' join.
    ''' </summary>
    Public Function GetAllDict() As Dictionary(Of Object, t)
        Dim o As New t()
        Dim sqldata As SqlObject.JoinInfo = o.SqlData
        AddToGetAll(sqldata.GetMe)
        Dim ht As Hashtable = GetHashTableFromQuery(sqldata.GetMe)

        Dim ld As New Dictionary(Of Object, t)
        For Each k In ht.Keys
            ld.Add(k, ht(k))
        Next


        Return ld

    End Function

    ''' <summary>
    ''' The list is created before querying, so a Nothing table still returns an empty list rather
    ''' than Nothing. With error handling on, a BuildList exception is reported and l is left as the
    ''' list passed in.
    ''' </summary>
    Public Function GetListFromQuery(sqldata As SqlObject.JoinInfo) As System.Collections.IList

        Dim l As IList = sqldata.CreatenewList


        Dim dt As DataTable = GetDataTable(sqldata)
        If dt Is Nothing Then Return l


        If ShouldHandleErrors() Then

            Try
                l = sqldata.BuildList(dt, l)
            Catch ex As Exception
                _eh.HandleException("error on build", ex, False)

            End Try

        Else
            l = sqldata.BuildList(dt, l)
        End If

        Return l
    End Function


    ''' <summary>
    ''' The _TempShouldfail flag is raised for this call and lowered in Finally on every path. On an
    ''' exception, serr receives the exception message and Nothing is returned instead of a list.
    ''' </summary>
    Public Function GetListwithError(sqldata As SqlObject.JoinInfo, ByRef serr As String) As IList(Of t)
        Try
            _TempShouldfail = True
            Dim l As IList = sqldata.CreatenewList
            Dim dt As DataTable = GetDataTable(sqldata)
            l = sqldata.BuildList(dt, l)
            Return l
        Catch ex As Exception
            _eh.HandleException("GetListwithError ", ex, False)
            serr = ex.Message
        Finally
            _TempShouldfail = False
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the first built object, or Nothing for an empty table; BuildList exceptions reach
    ''' the caller.
    ''' </summary>
    Private Function lgetoneWithErr(dt As DataTable, join As SqlObject.JoinInfo) As t
        Dim l As IList = join.CreatenewList
        l = join.BuildList(dt, l)
        If l.Count > 0 Then
            Return l.Item(0)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Same as lgetoneWithErr, but a BuildList exception is reported and Nothing is returned
    ''' instead of throwing.
    ''' </summary>
    Private Function lgetoneHandleErr(dt As DataTable, join As SqlObject.JoinInfo) As t
        Try
            Dim l As IList = join.CreatenewList
            l = join.BuildList(dt, l)
            If l.Count > 0 Then
                Return l.Item(0)

            End If
        Catch ex As Exception
            _eh.HandleException("error on build ", ex, False)
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Limits the query to one row with Top(1) before running it, then picks the exception strategy
    ''' with ShouldHandleErrors. Returns Nothing when the table is Nothing or empty.
    ''' </summary>
    Public Function GetOne(ji As SqlObject.JoinInfo) As t
        Dim sqldata As SqlObject.JoinInfo = ji

        sqldata.Top(1)
        Dim dt As DataTable = GetDataTable(sqldata.GetMe)
        If dt Is Nothing Then Return Nothing
        If ShouldHandleErrors() Then
            Return lgetoneHandleErr(dt, ji)

        End If
        Return lgetoneWithErr(dt, ji)

    End Function

    ''' <summary>
    ''' Filters on the named property matching the given parent object and returns the first match
    ''' or Nothing.
    ''' </summary>
    Public Function GetOneByParent(prop As String, parent As SqlObject) As t

        Dim sqldata As SqlObject.JoinInfo = GetNewJoin()
        sqldata.Where(prop, parent)

        Return GetOne(sqldata.GetMe)

    End Function

    ''' <summary>
    ''' Inner-joins the named property so the result is loaded together with that related object.
    ''' </summary>
    Public Function GetOneandParents(prop As String) As t

        Dim o As New t
        Dim sqldata As SqlObject.JoinInfo = o.SqlData()
        sqldata.InnerJoin(prop)

        Return GetOne(sqldata.GetMe)

    End Function

    ''' <summary>
    ''' Never returns Nothing: when no row comes back, a new default-constructed instance is
    ''' returned instead.
    ''' </summary>
    Public Function GetOneorNew() As t
        Dim o As t = GetOne()
        If o Is Nothing Then o = New t
        Return o
    End Function

    ''' <summary>
    ''' No filter or ordering is added here, so which row comes back depends on what SqlData builds
    ''' and on the database.
    ''' </summary>
    Public Function GetOne() As t

        Dim sqldata As SqlObject.JoinInfo = GetNewJoin()
        Return GetOne(sqldata.GetMe)

    End Function




    ''' <summary>
    ''' Typed variant of GetAll for a subtype c of t; AddToGetAll still receives the join, so
    ''' overrides apply here as well.
    ''' </summary>
    Public Overridable Function GetAlOf(Of c As {New, t})() As List(Of c)
        Dim sqldata As SqlObject.JoinInfo(Of c) = GetNewjoin(Of c)()
        AddToGetAll(sqldata.GetMe)

        Return GetListFromQuery(sqldata.GetMe)

    End Function


    Public Overridable Function GetAll() As List(Of t) Implements IService(Of t).GetAll
        Dim o As New t()
        Dim sqldata As SqlObject.JoinInfo = o.SqlData
        AddToGetAll(sqldata.GetMe)
        Return GetListFromQuery(sqldata.GetMe)


    End Function


    Public Overridable Function SaveObject(obj As t) As Boolean Implements IService(Of t).SaveObject
        Return SaveObjectprops(obj)
    End Function

    ''' <summary>
    ''' lstprop and excludeprop go to GetSaveCmd to decide the columns written. funcName labels the
    ''' error message: GetSaveCmd until the connection opens, GetsqlRaw from then on, including
    ''' execution. Returns False when the connection does not open.
    ''' </summary>
    Public Overridable Function SaveObjectprops(obj As t, Optional lstprop As IEnumerable(Of String) = Nothing, Optional excludeprop As String = "") As Boolean

        Dim sqlCommand1 As SqlCommand
        Dim funcName As String = "GetSaveCmd"
        Try
            Dim sqldata As SqlObject.JoinInfo = obj.SqlData
            sqlCommand1 = sqldata.GetSaveCmd(obj, lstprop, excludeprop)

            Using sqlCommand1
                Using con As SqlConnection = Me.Getconnection
                    If OpenConnection(con) Then
                        funcName = "GetsqlRaw"
                        Dim sqlline As String = sqlCommand1.GetsqlRaw
                        Debug.Print(sqlline)

                        sqlCommand1.Connection = con
                        ' A PrimaryKey of 0 marks a new row and the scalar result becomes its key,
                        ' e.g. a save returning 57 sets PrimaryKey to 57; for existing rows the
                        ' result is ignored.
                        If obj.PrimaryKey = 0 Then

                            obj.PrimaryKey = sqlCommand1.ExecuteScalar()
                        Else
                            sqlCommand1.ExecuteScalar()
                        End If
                        _eh.SqlExecutedOK()
                    Else
                        Return False
                    End If
                End Using
            End Using
            Return True

        Catch ex As Exception
            If ShouldHandleErrors() Then
                _eh.HandleException("SaveObjectprops " & funcName, ex, False)
            Else
                Throw ex
            End If
            Return False
        End Try


    End Function


    ''' <summary>
    ''' Returns True only after ExecuteNonQuery succeeds. Returns False when the connection does not
    ''' open, or when error handling is on and an exception is reported.
    ''' </summary>
    Protected Overridable Function DeleteWitherr(obj As t) As Boolean
        Try
            Dim sqlCommand1 As SqlCommand = obj.SqlData.GetDeleteCommand(obj)
            Using sqlCommand1
                Using con As SqlConnection = Me.Getconnection
                    If OpenConnection(con) Then

                        sqlCommand1.Connection = con

                        sqlCommand1.ExecuteNonQuery()
                        _eh.SqlExecutedOK()
                    Else
                        Return False
                    End If
                End Using
            End Using

        Catch ex As Exception
            If ShouldHandleErrors() Then
                _eh.HandleException("DELETE", ex, False)
            Else
                Throw ex
            End If
            Return False
        End Try
        Return True


    End Function

    ''' <summary>
    ''' Same sequence and results as DeleteWitherr, exposed through IService.
    ''' </summary>
    Public Overridable Function Delete(obj As t) As Boolean Implements IService(Of t).Delete
        Try
            Dim sqlCommand1 As SqlCommand = obj.SqlData.GetDeleteCommand(obj)


            Using sqlCommand1
                Using con As SqlConnection = Me.Getconnection
                    If OpenConnection(con) Then
                        sqlCommand1.Connection = con
                        sqlCommand1.ExecuteNonQuery()
                        _eh.SqlExecutedOK()
                    Else
                        Return False
                    End If
                End Using
            End Using

        Catch ex As Exception
            If ShouldHandleErrors() Then
                _eh.HandleException("DELETE", ex, False)
            Else
                Throw ex
            End If
            Return False
        End Try
        Return True


    End Function

    ''' <summary>
    ''' Hook that receives the join before GetAll, GetAllDict and GetAlOf run; it is empty here, so
    ''' overrides can add conditions such as Where or InnerJoin.
    ''' </summary>
    Protected Overridable Sub AddToGetAll(sqldata As SqlObject.JoinInfo)

    End Sub

    Public Overridable Function SaveObjectwithProps(obj As t, ParamArray props() As String) As Boolean

        Return SaveObjectWithPropertyList(obj, props)

    End Function

    ''' <summary>
    ''' The four-, three-, two- and one-property overloads only pack their names into a list for
    ''' SaveObjectWithPropertyList.
    ''' </summary>
    Public Overridable Function SaveObjectFourProperties(obj As IPK, sprop1 As String, sprop2 As String, sprop3 As String, sprop4 As String) As Boolean Implements IService(Of t).SaveObjectFourProperties
        Dim lprp As New List(Of String)
        lprp.Add(sprop1)
        lprp.Add(sprop2)
        lprp.Add(sprop3)
        lprp.Add(sprop4)

        Return SaveObjectWithPropertyList(obj, lprp)

    End Function

    Public Overridable Function SaveObjectThreeProperties(obj As IPK, sprop1 As String, sprop2 As String, sprop3 As String) As Boolean Implements IService(Of t).SaveObjectThreeProperties
        Dim lprp As New List(Of String)
        lprp.Add(sprop1)
        lprp.Add(sprop2)
        lprp.Add(sprop3)

        Return SaveObjectWithPropertyList(obj, lprp)

    End Function

    Public Overridable Function SaveObjectTwoProperties(obj As t, sprop1 As String, sprop2 As String) As Boolean Implements IService(Of t).SaveObjectTwoProperties
        Dim lprp As New List(Of String)
        lprp.Add(sprop1)
        lprp.Add(sprop2)


        Return SaveObjectWithPropertyList(obj, lprp)

    End Function


    Public Overridable Function SaveObjectOneProperty(obj As t, sprop As String) As Boolean Implements IService(Of t).SaveObjectOneProperty
        Dim lprp As New List(Of String)
        lprp.Add(sprop)


        Return SaveObjectWithPropertyList(obj, lprp)

    End Function

    ''' <summary>
    ''' Passes Nothing as the property list, so the column choice is left to GetSaveCmd apart from
    ''' the one excluded name.
    ''' </summary>
    Public Overridable Function SaveObjectExcludingOneProperty(obj As t, exsprop As String) As Boolean Implements IService(Of t).SaveObjectExcludingOneProperty

        Return SaveObjectprops(obj, Nothing, exsprop)

    End Function

    Public Overridable Function SaveObjectWithPropertyList(obj As t, lstprop As IEnumerable(Of String)) As Boolean Implements IService(Of t).SaveObjectWithPropertyList
        Return SaveObjectprops(obj, lstprop)


    End Function
    Public Sub DeleteAll()
        Dim o As New t
        Dim sqldata As SqlObject.JoinInfo = o.SqlData
        sqldata.QueryType = SqlObject.JoinInfo.queryTypes.Delete
        sqldata = Nothing

        PerformActionQuery(o.SqlData, SqlObject.JoinInfo.queryTypes.Delete)

    End Sub

    ''' <summary>
    ''' QueryType is set before GetCommand so the SQL is built as the requested statement type. The
    ''' Using blocks dispose both the command and the connection; True is returned once
    ''' ExecuteNonQuery succeeds.
    ''' </summary>
    Public Function PerformActionQuery(sqldata As SqlObject.JoinInfo, qt As SqlObject.JoinInfo.queryTypes) As Boolean
        sqldata.QueryType = qt

        Dim cmd As SqlCommand = GetCommand(sqldata)
        Dim con As SqlConnection = Me.Getconnection
        Using cmd
            Using con
                If OpenConnection(con) Then
                    Try


                        cmd.Connection = con
                        cmd.ExecuteNonQuery()
                        _eh.SqlExecutedOK()
                        Return True
                    Catch ex As Exception
                        If ShouldHandleErrors() Then
                            _eh.HandleException("Error on non query", ex, False)
                        Else
                            Throw ex
                        End If

                    End Try


                End If
            End Using
        End Using


    End Function

    ''' <summary>
    ''' Returns a freshly constructed AllowDBDelete; overrides can supply a different result per
    ''' object.
    ''' </summary>
    Public Overridable Function AllowDelete(obj As t) As DORMERIX.Utilities.AllowDBDelete Implements IService(Of t).AllowDelete
        Return New DORMERIX.Utilities.AllowDBDelete()

    End Function

    ''' <summary>
    ''' Keys results by PrimaryKey converted with CInt; Dictionary.Add throws ArgumentException if
    ''' two results share a key.
    ''' </summary>
    Public Function GetDictPK(Of c As t)(sqldata As SqlObject.JoinInfo) As Dictionary(Of Integer, c)

        Dim ld As New Dictionary(Of Integer, c)
        For Each i As c In GetListFromQuery(sqldata)
            ld.Add(CInt(i.PrimaryKey), i)
        Next

        Return ld
    End Function

    ''' <summary>
    ''' The declared return type is Object, but the value is a Dictionary(Of Integer, t) built the
    ''' same way as the generic overload.
    ''' </summary>
    Public Function GetDictPK(sqldata As SqlObject.JoinInfo)

        Dim ld As New Dictionary(Of Integer, t)
        For Each i As t In GetListFromQuery(sqldata)
            ld.Add(CInt(i.PrimaryKey), i)
        Next

        Return ld

    End Function

    ''' <summary>
    ''' Filters on the PrimaryKey property and returns the first result, or Nothing when none match.
    ''' </summary>
    Public Function GetOneByPk(pk As Integer) As t Implements IService(Of t).GetOneByPk
        Dim o As New t
        Dim sqldata As SqlObject.JoinInfo = o.SqlData
        sqldata.Where("PrimaryKey", pk)
        Dim l As List(Of t) = GetListFromQuery(sqldata.GetMe)
        If l.Count > 0 Then Return l.Item(0)
        sqldata = Nothing
        Return Nothing
    End Function

    Public Function GetAllByName() As IList
        Dim o As New t
        Return GetAllByOrderFromObj(o)

    End Function

    ''' <summary>
    ''' The argument must also be a SqlObject, or the CType throws InvalidCastException. Results are
    ''' ordered ascending by DisplayField, and AddToGetAll is not called on this path.
    ''' </summary>
    Public Function GetAllByOrderFromObj(obj As IDisplayFieldObject) As System.Collections.IList Implements IService(Of t).GetAllByOrderFromObj
        Dim sqldata As SqlObject.JoinInfo = CType(obj, SqlObject).SqlData()
        sqldata.OrderAscending(obj.DisplayField)
        Return GetListFromQuery(sqldata.GetMe)

    End Function


    ''' <summary>
    ''' parentparentprop is joined onto the join returned for parentprop, so it is ignored when
    ''' parentprop is empty; ("A", "B") joins A and then B from A. Keys come from CType on
    ''' PrimaryKey, and a repeated key makes Add throw.
    ''' </summary>
    Public Function GetAllDictPK(Of c)(Optional parentprop As String = "", Optional parentparentprop As String = "") As Dictionary(Of c, t)
        Dim sqldata As SqlObject.JoinInfo = GetNewjoin()
        If parentprop <> "" Then
            Dim jo = sqldata.InnerJoin(parentprop)
            If parentparentprop <> "" Then
                jo.InnerJoin(parentparentprop)
            End If

        End If

        Dim ld As New Dictionary(Of c, t)
        For Each i As t In GetListFromQuery(sqldata.GetMe)
            ld.Add(CType(i.PrimaryKey, c), i)

        Next

        Return ld

    End Function

    ''' <summary>
    ''' Same as GetAllDictPK, but the join is built from subtype c and the dictionary is keyed by
    ''' type a.
    ''' </summary>
    Public Function GetAllDictPKOf(Of a, c As {New, t})(Optional parentprop As String = "", Optional parentparentprop As String = "") As Dictionary(Of a, c)
        Dim sqldata As SqlObject.JoinInfo(Of c) = GetNewjoin(Of c)()
        If parentprop <> "" Then
            Dim jo = sqldata.InnerJoin(parentprop)
            If parentparentprop <> "" Then
                jo.InnerJoin(parentparentprop)
            End If

        End If

        Dim ld As New Dictionary(Of a, c)
        For Each i As t In GetListFromQuery(sqldata.GetMe)
            ld.Add(CType(i.PrimaryKey, a), i)

        Next

        Return ld

    End Function

    ''' <summary>
    ''' Untyped join from a fresh instance of t; it is the starting point for the single-object
    ''' queries.
    ''' </summary>
    Protected Function GetNewJoin() As SqlObject.JoinInfo

        Dim j As New t
        Return j.SqlData

    End Function

End Class


End Namespace
