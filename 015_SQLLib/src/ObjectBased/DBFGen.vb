' Caches a DataTable layout for each Bpobject type and provides a generic data service for one
' Bpobject type. DataTableHolder is one shared instance that maps each Bpobject type to a
' DataTable whose columns come from that type's BPHolder, and it hands out new rows from that
' table. DBFGen(Of t) builds select, delete and update queries from the BPHolder of a newly
' created t. It runs them through the inherited srv service and maps the results into objects,
' lists or dictionaries. Its IService(Of t) members that take property names pass them to the
' inherited SaveObjectWithStrings, while the BuilderProp overloads go straight to SaveObject.
Imports DORMERIX.Utilities
Imports SQLLib.Common
Imports GPI
Imports System.Reflection
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports CR.Serv

Namespace ObjectBased

Public Class DataTableHolder
    ''' <summary>
    ''' Created on the first read of Inst. The constructor is private, so Inst is the only way to
    ''' get an instance.
    ''' </summary>
    Private Shared _inst As DataTableHolder
    Public Shared ReadOnly Property Inst() As DataTableHolder
        Get
            If _inst Is Nothing Then
                _inst = New DataTableHolder
            End If
            Return _inst
        End Get
    End Property

    ''' <summary>
    ''' Holds one DataTable per Bpobject type. Initialise and GetnewRow fill it, and GetnewRow
    ''' replaces a type's table once it holds 50 rows.
    ''' </summary>
    Private _dict As Dictionary(Of Type, DataTable)
    Private Sub New()
        _dict = New Dictionary(Of Type, DataTable)
    End Sub
    ''' <summary>
    ''' Scans the named assembly for Bpobject subclasses that can be instantiated. It creates one
    ''' instance of each to read its PropHolder and build its table, so each such type needs a
    ''' public parameterless constructor for Activator.CreateInstance. Types already cached keep
    ''' their table, so calling this again adds only new types.
    ''' </summary>
    Public Sub Initialise(assemblyname As String)
        Dim asmm As Assembly = Assembly.Load(assemblyname)
        If asmm Is Nothing Then
            Exit Sub
        End If
        Dim newdt As DataTable
        Dim bpo As Bpobject
        For Each stype As Type In asmm.GetTypes()
            ' The base Bpobject type itself is excluded; only types derived from it get a table.
            If GetType(Bpobject).IsAssignableFrom(stype) = True And stype IsNot GetType(Bpobject) Then
                ' Interfaces and abstract types cannot be instantiated, so they are skipped before CreateInstance.
                If (stype.IsInterface OrElse stype.IsAbstract) Then
                    Continue For
                End If
                bpo = CType(Activator.CreateInstance(stype), Bpobject)
                newdt = BuildTable(stype, bpo.PropHolder)
                If _dict.ContainsKey(stype) = False Then
                    _dict.Add(stype, newdt)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns a detached row for the type's cached table, and builds and caches the table from bph
    ''' on first use. DataTable.NewRow does not add the row to Rows, so the count reaches 50 only
    ''' when callers add rows themselves. The old table is then disposed and replaced by one built
    ''' from the bph given in this call, and rows already added stay with the old table.
    ''' </summary>
    Public Function GetnewRow(stype As Type, bph As Bpobject.BPHolder) As DataRow
        If _dict.ContainsKey(stype) = False Then
            Dim newdt As DataTable = BuildTable(stype, bph)
            _dict.Add(stype, newdt)
            Return newdt.NewRow
        Else
            Dim dttable As DataTable = _dict(stype)
            If dttable.Rows.Count < 50 Then
                Return dttable.NewRow
            Else
                _dict(stype).Dispose()
                _dict.Remove(stype)
                _dict.Add(stype, BuildTable(stype, bph))
                Return _dict(stype).NewRow
            End If
        End If

    End Function
    ''' <summary>
    ''' Columns follow the order of the holder's Getdict values. The primary-key prop becomes a Long
    ''' column named by DrColumnName. Every other prop is matched to the stype property whose name
    ''' equals the prop's ToString, and a prop with no matching property gets no column.
    ''' </summary>
    Private Function BuildTable(stype As Type, bph As Bpobject.BPHolder) As DataTable
        Dim dttable As New DataTable
        Dim pinfos As PropertyDescriptorCollection = System.ComponentModel.TypeDescriptor.GetProperties(stype)
        If pinfos IsNot Nothing Then
            For Each sprop As Bpobject.BuilderProp In bph.Getdict.Values
                If sprop.IsPkColumn = True Then
                    dttable.Columns.Add(sprop.DrColumnName, GetType(Long))
                Else
                    If pinfos(sprop.ToString()) Is Nothing = False Then
                        Dim itype As Type = pinfos(sprop.ToString).PropertyType
                        ' DataColumn does not accept Nullable types, so Nullable(Of T) is
                        ' unwrapped: an Integer? property gives an Integer column.
                        If itype.IsGenericType Then
                            If itype.GetGenericTypeDefinition Is GetType(Nullable(Of )) Then
                                itype = Nullable.GetUnderlyingType(itype)
                            End If
                        End If
                        dttable.Columns.Add(sprop.ToString, itype)
                    End If
                End If
            Next
        End If
        Return dttable
    End Function
End Class
''' <summary>
''' t must be a Bpobject with a parameterless constructor. Several methods create a throwaway t only
''' to get its holder or its table name.
''' </summary>
Public Class DBFGen(Of t As {Bpobject, New})
    Inherits DBFuncs
    Implements CR.Serv.IService(Of t)
    Implements SQLLib.Common.ITableFinder

    ''' <summary>
    ''' Inner-joins the table reached through prop and returns the first object that GetOne maps.
    ''' </summary>
    Public Function GetOneandParents(prop As Bpobject.BuilderProp) As t
        Dim qu As Bpobject.SelectQuery = GetNewSelectquery()
        qu.InnerJoin(prop)
        Return GetOne(qu.GetMe)
    End Function
    ''' <summary>
    ''' Filters on ParentProp equal to propobject and returns the first mapped object, or Nothing
    ''' when the query yields no rows.
    ''' </summary>
    Public Function GetOneByParent(ParentProp As Bpobject.BuilderProp, propobject As Bpobject) As t
        Dim qu As Bpobject.SelectQuery = GetNewSelectquery()
        qu.Where(ParentProp, propobject)
        Dim dict As Dictionary(Of Object, t) = qu.GetMe.GetDictFrom(Of t)(srv)
        If dict.Values.Count > 0 Then
            Return dict.Values(0)
        Else
            qu = Nothing
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Props are compared by their ToString, so every prop with the same name as BuilderProp is
    ''' left out, not only the same instance. The remaining props come from the holder's Getdict for
    ''' obj.
    ''' </summary>
    Public Overridable Overloads Function SaveObjectExcludingOneProperty(obj As t, BuilderProp As Bpobject.BuilderProp) As Boolean
        Dim hshprops As Dictionary(Of String, Bpobject.BuilderProp) = obj.PropHolder.Getdict(obj)
        Dim lstprops As New List(Of Bpobject.BuilderProp)
        For Each prop As Bpobject.BuilderProp In hshprops.Values
            If prop.ToString() <> BuilderProp.ToString() Then
                lstprops.Add(prop)
            End If
        Next
        Return SaveObject(CType(obj, Bpobject), lstprops)
    End Function
    ''' <summary>
    ''' The joins form a chain: parentprop is inner-joined to the base query, and parentparentprop
    ''' is joined to that join rather than to the base. parentparentprop is ignored when parentprop
    ''' is Nothing. The rows are fetched as a DataTable and keyed by primary key as Integer.
    ''' </summary>
    Public Function GetAllDictPKInt(Optional parentprop As Bpobject.BuilderProp = Nothing, Optional parentparentprop As Bpobject.BuilderProp = Nothing) As Dictionary(Of Integer, t)

        Dim sqlsel As Bpobject.SelectQuery = GetNewSelectquery()
        If parentprop Is Nothing = False Then
            Dim bpj As Bpobject.BPQuery.BPJoin = sqlsel.InnerJoin(parentprop)
            If parentparentprop Is Nothing = False Then
                bpj.InnerJoin(parentparentprop)
            End If
        End If
        Dim tbl As DataTable = srv.GetDataTable(sqlsel.GetMe.GetComand)
        Return sqlsel.GetMe.GetDictPk(Of Integer, t)(tbl)
    End Function
    ''' <summary>
    ''' Uses the same join chain as GetAllDictPKInt, but the caller chooses the key type c.
    ''' </summary>
    Public Function GetAllDictPK(Of c)(Optional parentprop As Bpobject.BuilderProp = Nothing, Optional parentparentprop As Bpobject.BuilderProp = Nothing) As Dictionary(Of c, t)

        Dim sqlsel As Bpobject.SelectQuery = GetNewSelectquery()
        If parentprop Is Nothing = False Then
            Dim bpj As Bpobject.BPQuery.BPJoin = sqlsel.InnerJoin(parentprop)
            If parentparentprop Is Nothing = False Then
                bpj.InnerJoin(parentparentprop)
            End If
        End If
        Dim tbl As DataTable = srv.GetDataTable(sqlsel.GetMe.GetComand)
        Return sqlsel.GetMe.GetDictPk(Of c, t)(tbl)
    End Function
    Public Function GetAllDictPKOf(Of a, c As {t, New})(Optional parentprop As Bpobject.BuilderProp = Nothing, Optional parentparentprop As Bpobject.BuilderProp = Nothing) As Dictionary(Of a, c)

        Dim sqlsel As Bpobject.SelectQuery = GetNewSelectquery()
        If parentprop Is Nothing = False Then
            Dim bpj As Bpobject.BPQuery.BPJoin = sqlsel.InnerJoin(parentprop)
            If parentparentprop Is Nothing = False Then
                bpj.InnerJoin(parentparentprop)
            End If
        End If
        Dim tbl As DataTable = srv.GetDataTable(sqlsel.GetMe.GetComand)
        Return sqlsel.GetMe.GetDictPk(Of a, c)(tbl)
    End Function
    ''' <summary>
    ''' Uses the same join chain, but GetDictFrom runs the query itself and keys the objects by
    ''' Object.
    ''' </summary>
    Public Function GetAllDictPKOf(Of c As {t, New})(Optional parentprop As Bpobject.BuilderProp = Nothing, Optional parentparentprop As Bpobject.BuilderProp = Nothing) As Dictionary(Of Object, c)

        Dim sqlsel As Bpobject.SelectQuery = GetNewSelectquery()
        If parentprop Is Nothing = False Then
            Dim bpj As Bpobject.BPQuery.BPJoin = sqlsel.InnerJoin(parentprop)
            If parentparentprop Is Nothing = False Then
                bpj.InnerJoin(parentparentprop)
            End If
        End If
        Return sqlsel.GetMe.GetDictFrom(Of c)(srv)
    End Function
    ''' <summary>
    ''' Uses the same join chain as the other GetAllDictPK overloads, with GetDictFrom running the
    ''' query and mapping the rows as t keyed by Object.
    ''' </summary>
    Public Function GetAllDictPK(Optional parentprop As Bpobject.BuilderProp = Nothing, Optional parentparentprop As Bpobject.BuilderProp = Nothing) As Dictionary(Of Object, t)
        Dim sqlsel As Bpobject.SelectQuery = GetNewSelectquery()
        If parentprop Is Nothing = False Then
            Dim bpj As Bpobject.BPQuery.BPJoin = sqlsel.InnerJoin(parentprop)
            If parentparentprop Is Nothing = False Then
                bpj.InnerJoin(parentparentprop)
            End If
        End If
        Return sqlsel.GetMe.GetDictFrom(Of t)(srv)
    End Function
    ''' <summary>
    ''' Runs a query the caller built, on the given connection if one is passed, and keys the
    ''' objects of type t by primary key as c.
    ''' </summary>
    Public Overloads Function GetDictPk(Of c)(qu As Bpobject.SelectQuery, Optional con As SqlClient.SqlConnection = Nothing) As Dictionary(Of c, t)
        Dim dt As DataTable = srv.GetDataTable(qu.GetComand, con)
        Return qu.GetDictPk(Of c, t)(dt)
    End Function
    ''' <summary>
    ''' Counts the INFORMATION_SCHEMA.TABLES rows whose TABLE_NAME equals t's GetTableName, passed
    ''' as a parameter; a Nothing name is sent as an empty string. A count above zero returns True,
    ''' and so does a Nothing result from the service. An empty result or a zero count returns
    ''' False.
    ''' </summary>
    Public Function DoesTableExist() As Boolean Implements ITableFinder.DoesTableExist
        Dim sobj As t = Activator.CreateInstance(Of t)
        Dim sql As String = "Select COUNT(*) as scount"
        sql &= " From [INFORMATION_SCHEMA].[TABLES]"
        sql &= " Where TABLE_NAME = @tablename"
        Dim comm As New SqlCommand(sql)
        comm.Parameters.AddWithValue("@tablename", If(sobj.GetTableName, String.Empty))
        Dim dt As DataTable = srv.GetDataTable(comm)
        If dt IsNot Nothing Then
            If dt.Rows.Count > 0 Then
                If dt.Rows(0).Item("scount") > 0 Then
                    Return True
                End If
            End If
        Else
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Returns count(*) over t's table, or -1 when the service returns no table or no rows.
    ''' </summary>
    Public Function GetTableRowcount() As Integer Implements ITableFinder.GetTableRowcount

        Dim sobj As t = Activator.CreateInstance(Of t)
        Dim sql As String = "select count(*) as scount FROM " & sobj.GetTableName
        Dim dt As DataTable = GetdataTableFromsql(sql)
        If dt IsNot Nothing Then
            If dt.Rows.Count > 0 Then
                Return dt.Rows(0).Item("scount")

            End If
        End If
        Return -1
    End Function
    ''' <summary>
    ''' Goes through GetDictAll, so AddToGetAll overrides also shape this result.
    ''' </summary>
    Public Overridable Function GetAlldict() As Dictionary(Of Object, t)
        Return MyBase.GetDictAll(Of t)()
    End Function
    Public Sub New(srv As IBPSQLService)
        MyBase.New(srv)


    End Sub
    ''' <summary>
    ''' The base constructor calls the overridable GetServ. A subclass that uses this constructor
    ''' must override GetServ to return a service.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' The optional connection is passed on to the service, and the query maps the returned
    ''' DataTable into a list of t.
    ''' </summary>
    Public Function GetListFromQuery(qu As Bpobject.SelectQuery, Optional ByVal con As SqlClient.SqlConnection = Nothing) As List(Of t)
        Dim dt As DataTable = Nothing
        dt = srv.GetDataTable(qu.GetComand, con)
        Return qu.GetObjectList(Of t)(dt)
    End Function
    ''' <summary>
    ''' t must implement GPI.IDisplayFieldObject, or the CType throws. Results are ordered by the
    ''' display field, and Nothing is returned when that field is not in the holder.
    ''' </summary>
    Public Function GetAllByName() As IList
        Dim sobj As t = Activator.CreateInstance(Of t)
        Return GetAllByOrderFromObj(CType(sobj, GPI.IDisplayFieldObject))
    End Function

    ''' <summary>
    ''' Runs an unfiltered select over t and returns the first mapped object.
    ''' </summary>
    Public Overloads Function GetOne() As t
        Dim qu As Bpobject.SelectQuery = GetNewSelectquery()
        Dim dict As Dictionary(Of Object, t) = qu.GetDictFrom(Of t)(srv)
        Return dict.Values(0)
    End Function
    Public Overloads Function GetOne(qu As Bpobject.SelectQuery) As t
        Dim dict As Dictionary(Of Object, t) = qu.GetDictFrom(Of t)(srv)
        Return dict.Values(0)
    End Function
    ''' <summary>
    ''' Maps the rows into c, a type derived from t, instead of t.
    ''' </summary>
    Public Function GetListFromQuery(Of c As {t, New})(qu As Bpobject.SelectQuery) As List(Of c)
        Return CType(qu, Bpobject.BPQuery).GetListFromQuery(Of c)(srv)
    End Function
    Public Function GetListFromQuery(qu As Bpobject.SelectQuery) As List(Of t)
        Return CType(qu, Bpobject.BPQuery).GetListFromQuery(Of t)(srv)
    End Function
    ''' <summary>
    ''' Returns every row of t as a Hashtable built by the query. Unlike GetAll, this does not apply
    ''' AddToGetAll.
    ''' </summary>
    Public Overridable Function GetAllHT() As Hashtable
        Dim qu As Bpobject.SelectQuery = GetNewSelectquery()
        Return GetHashtableFromquery(Of t)(qu)
    End Function
    ''' <summary>
    ''' AddToGetAll runs on the query before it executes, so subclass additions apply; the rows are
    ''' then mapped as c.
    ''' </summary>
    Public Overridable Function GetAlOf(Of c As {t, New})() As List(Of c)
        Dim qu As Bpobject.SelectQuery = GetNewSelectquery(Of c)()
        AddToGetAll(qu.GetMe())
        Dim lst As List(Of c) = CType(qu, Bpobject.BPQuery).GetListFromQuery(Of c)(srv)
        Return lst
    End Function
    ''' <summary>
    ''' The AddToGetAll hook changes the query before the list is fetched.
    ''' </summary>
    Public Overridable Function GetAll() As List(Of t) Implements CR.Serv.IService(Of t).GetAll
        Dim qu As Bpobject.SelectQuery = GetNewSelectquery()
        AddToGetAll(qu.GetMe)


        Dim lst As List(Of t) = CType(qu, Bpobject.BPQuery).GetListFromQuery(Of t)(srv)
        Return lst
    End Function
    ''' <summary>
    ''' Creates a throwaway t only to get a holder from GetNewBPholder for the new query.
    ''' </summary>
    Public Function GetNewDeletequery() As Bpobject.DeleteQuery
        Dim sobj As t = Activator.CreateInstance(Of t)
        Return New Bpobject.DeleteQuery(sobj.GetNewBPholder)
    End Function
    Public Function GetNewSelectquery(Of c As {t, New})() As Bpobject.SelectQuery
        Dim sobj As t = Activator.CreateInstance(Of t)
        Return New Bpobject.SelectQuery(sobj.GetNewBPholder)
    End Function
    Public Function GetNewSelectquery() As Bpobject.SelectQuery
        Dim sobj As t = Activator.CreateInstance(Of t)
        Return New Bpobject.SelectQuery(sobj.GetNewBPholder)
    End Function
    ''' <summary>
    ''' Shared, so no service instance is needed to build an update query.
    ''' </summary>
    Public Shared Function GetNewUpdatequery() As Bpobject.Updatequery
        Dim sobj As t = Activator.CreateInstance(Of t)
        Return New Bpobject.Updatequery(sobj.GetNewBPholder)
    End Function

    ''' <summary>
    ''' The ParamArray arrives as an array, which SaveObject takes as the property list.
    ''' </summary>
    Public Overridable Function SaveObjectparamProps(obj As t, ParamArray props As Bpobject.BuilderProp()) As Boolean
        Return SaveObject(CType(obj, Bpobject), props)
    End Function
    ''' <summary>
    ''' Accepts any GPI.IPK and casts it to Bpobject, which throws if obj is not a Bpobject.
    ''' </summary>
    Public Overridable Function SaveObjectFourProperties(obj As GPI.IPK, sprop1 As Bpobject.BuilderProp, sprop2 As Bpobject.BuilderProp, sprop3 As Bpobject.BuilderProp, sprop4 As Bpobject.BuilderProp) As Boolean
        Dim lstprops As New List(Of Bpobject.BuilderProp)
        lstprops.Add(sprop1)
        lstprops.Add(sprop2)
        lstprops.Add(sprop3)
        lstprops.Add(sprop4)
        SaveObject(CType(obj, Bpobject), lstprops)
        Return True

    End Function
    ''' <summary>
    ''' Collects the three props in the order given and returns SaveObject's result.
    ''' </summary>
    Public Overridable Function SaveObjectThreeProperties(obj As GPI.IPK, sprop1 As Bpobject.BuilderProp, sprop2 As Bpobject.BuilderProp, sprop3 As Bpobject.BuilderProp) As Boolean
        Dim lstprops As New List(Of Bpobject.BuilderProp)
        lstprops.Add(sprop1)
        lstprops.Add(sprop2)
        lstprops.Add(sprop3)
        Return SaveObject(CType(obj, Bpobject), lstprops)

    End Function
    Public Overridable Function SaveObjectTwoProperties(obj As t, sprop1 As Bpobject.BuilderProp, sprop2 As Bpobject.BuilderProp) As Boolean
        Dim lstprops As New List(Of Bpobject.BuilderProp)
        lstprops.Add(sprop1)
        lstprops.Add(sprop2)
        Return SaveObject(CType(obj, Bpobject), lstprops)

    End Function
    Public Overridable Function SaveObjectOneProperty(obj As t, sprop As Bpobject.BuilderProp) As Boolean
        Dim lstprops As New List(Of Bpobject.BuilderProp)
        lstprops.Add(sprop)
        Return SaveObject(CType(obj, Bpobject), lstprops)

    End Function
    Public Overridable Function SaveObjectWithPropertyList(obj As t, ByVal lstprop As IEnumerable(Of Bpobject.BuilderProp)) As Boolean
        Return SaveObject(CType(obj, Bpobject), lstprop)
    End Function
    ''' <summary>
    ''' Delegates to SaveObjectparamProps, so overriding that method also changes this one.
    ''' </summary>
    Public Overridable Function SaveObjectwithProps(obj As t, ParamArray props As Bpobject.BuilderProp()) As Boolean
        Return SaveObjectparamProps(obj, props)
    End Function
    ''' <summary>
    ''' No Where condition is added to the delete query before it runs.
    ''' </summary>
    Public Sub DeleteAll()
        Dim q As Bpobject.DeleteQuery = GetNewDeletequery()
        srv.ExecuteCommand(q.GetComand)
        q = Nothing
    End Sub
    ''' <summary>
    ''' The default returns a new AllowDBDelete; subclasses can override it per object.
    ''' </summary>
    Public Overridable Function AllowDelete(obj As t) As AllowDBDelete Implements CR.Serv.IService(Of t).AllowDelete
        Return New AllowDBDelete
    End Function
    ''' <summary>
    ''' Delegates to the base generic GetOneByPk with t as the type.
    ''' </summary>
    Public Overridable Overloads Function GetOneByPk(pk As Integer) As t Implements CR.Serv.IService(Of t).GetOneByPk
        Return MyBase.GetOneByPk(Of t)(pk)
    End Function
    ''' <summary>
    ''' Builds the query from t's holder but maps the rows as c. Returns Nothing when no row has
    ''' that key.
    ''' </summary>
    Public Overridable Overloads Function GetOneByPk(Of c As {t, New})(pk As Integer) As c
        Dim sobj As t = Activator.CreateInstance(Of t)
        Dim sprop As Bpobject.BPHolder = sobj.GetNewBPholder
        Dim qu As Bpobject.SelectQuery = New Bpobject.SelectQuery(sprop)
        With qu
            .Where(sprop.PrimaryKey, pk)
            Dim dict As Dictionary(Of Object, c) = .GetDictFrom(Of c)(srv)
            If dict.Count > 0 Then
                Return dict.Values(0)
            Else
                qu = Nothing
                Return Nothing
            End If
        End With
    End Function
    ''' <summary>
    ''' Deletes by primary key only and returns the service's result.
    ''' </summary>
    Public Overridable Overloads Function Delete(obj As t) As Boolean Implements CR.Serv.IService(Of t).Delete

        Dim prop As Bpobject.BPHolder = obj.GetNewBPholder
        Dim q As New Bpobject.DeleteQuery(obj.GetNewBPholder)
        With q
            .Where(prop.PrimaryKey, obj.PrimaryKey)
            Return srv.ExecuteCommand(q.GetComand)
        End With
        Return True

    End Function
    ''' <summary>
    ''' Casts to Bpobject to reach the base SaveObject with no property list and no connection.
    ''' </summary>
    Public Overridable Overloads Function SaveObject(obj As t) As Boolean Implements CR.Serv.IService(Of t).SaveObject
        Return SaveObject(CType(obj, Bpobject))
    End Function
    ''' <summary>
    ''' The IService saves by property name; names not in the holder are skipped, as in
    ''' SaveObjectWithStrings.
    ''' </summary>
    Public Function SaveObjectOneProperty(obj As t, sprop As String) As Boolean Implements CR.Serv.IService(Of t).SaveObjectOneProperty
        Return SaveObjectWithStrings(obj, {sprop})
    End Function
    Public Function SaveObjectTwoProperties(obj As t, sprop1 As String, sprop2 As String) As Boolean Implements CR.Serv.IService(Of t).SaveObjectTwoProperties
        Return SaveObjectWithStrings(obj, {sprop1, sprop2})
    End Function
    Public Function SaveObjectThreeProperties(obj As GPI.IPK, sprop1 As String, sprop2 As String, sprop3 As String) As Boolean Implements CR.Serv.IService(Of t).SaveObjectThreeProperties
        Return SaveObjectWithStrings(CType(obj, Bpobject), {sprop1, sprop2, sprop3})
    End Function
    Public Function SaveObjectFourProperties(obj As GPI.IPK, sprop1 As String, sprop2 As String, sprop3 As String, sprop4 As String) As Boolean Implements CR.Serv.IService(Of t).SaveObjectFourProperties
        Return SaveObjectWithStrings(CType(obj, Bpobject), {sprop1, sprop2, sprop3, sprop4})
    End Function
    ''' <summary>
    ''' Takes the holder's Getdict keys, drops exsprop, and lets SaveObjectWithStrings turn the
    ''' remaining names back into props.
    ''' </summary>
    Public Overloads Function SaveObjectExcludingOneProperty(obj As t, exsprop As String) As Boolean Implements CR.Serv.IService(Of t).SaveObjectExcludingOneProperty
        Return SaveObjectWithStrings(obj, obj.PropHolder.Getdict().Keys.Where(Function(k) k <> exsprop).ToList())
    End Function
    Public Function SaveObjectWithPropertyList(obj As t, lstprop As IEnumerable(Of String)) As Boolean Implements CR.Serv.IService(Of t).SaveObjectWithPropertyList
        Return SaveObjectWithStrings(obj, lstprop)
    End Function

End Class
End Namespace
