' Provides the data-access layer whose calls all go through the srv service. Queries built from
' Bpobject holders produce SqlCommands through GetComand, and srv runs them with GetDataTable,
' ExecuteCommand or ExecuteScalar. The query then maps the result table back into objects, lists,
' dictionaries or a Hashtable. Saving turns the wanted properties into BuilderProps and ends in
' SaveObject, which picks insert or update. GetDictAll and GetallOf pass their query through the
' overridable AddToGetAll before running it.
Imports DORMERIX
Imports GPI
Imports GPI.Connections
Imports CR
Imports CR.Serv
Imports SQLLib.Serv.Errors
Imports System.Data.SqlClient

Namespace ObjectBased

Public Class DBFuncs
    Implements IGetAllerbyNamewithParent
    Implements ISerWithdbconnect
    ''' <summary>
    ''' Every member depends on this field. It is set by either constructor and must not be Nothing
    ''' when any other member is called.
    ''' </summary>
    Public srv As IBPSQLService

    ''' <summary>
    ''' A non-Bpobject argument returns Nothing. The display field and the parent property are
    ''' looked up by name, and either one is simply skipped when it is not in the holder;
    ''' GetAllByOrderFromObj instead returns Nothing for a missing display field.
    ''' </summary>
    Public Function GetAllandParentOrderFromObj(obj As IDisplayFieldObjwithParent) As IList Implements IGetAllerbyNamewithParent.GetAllandParentOrderFromObj
        Dim bp As Bpobject = TryCast(obj, Bpobject)
        If bp IsNot Nothing Then
            Dim qu As Bpobject.SelectQuery = bp.GetNewSelectquery

            Dim sdisp As Bpobject.BuilderProp = bp.PropHolder.BpFind(obj.DisplayField)
            If sdisp Is Nothing = False Then
                qu.OrderAscending(sdisp)
            End If
            Dim sparent As Bpobject.BuilderProp = bp.PropHolder.BpFind(obj.ParentProperty)
            If sparent Is Nothing = False Then
                qu.InnerJoin(sparent)
            End If
            Return qu.GetListFromQuery(bp, srv)
        End If
        Return Nothing
    End Function


    ''' <summary>
    ''' srv must be a Serv.BPSqlService, or the CType throws.
    ''' </summary>
    Public ReadOnly Property SQLServiceName As String Implements ISerWithdbconnect.SQLServiceName
        Get
            Return CType(srv, Serv.BPSqlService).SQLServiceName
        End Get
    End Property
    ''' <summary>
    ''' Builds a new connection string holder from dbdetails on each call.
    ''' </summary>
    Public Function GetConString() As String Implements ISerWithdbconnect.GetConString
        Dim cs As New SQLLib.Serv.SQLConnectStringHolder
        cs.Init(dbdetails)
        Return cs.ConnectionString
    End Function
    Public Function GetDBInfo() As IDBConnect Implements ISerWithdbconnect.GetDBInfo
        Return srv.FindCondata()
    End Function
    Public ReadOnly Property dbdetails() As IDBConnect Implements ISerWithdbconnect.dbdetails
        Get
            Return Me.srv.dbdetails
        End Get

    End Property
    ''' <summary>
    ''' srv.IEH must be a GarlaNoErrorHandler, or the CType throws.
    ''' </summary>
    Public ReadOnly Property eh As GarlaNoErrorHandler Implements ISerWithdbconnect.eh
        Get
            Return CType(srv.IEH, GarlaNoErrorHandler)
        End Get
    End Property
    Public Sub New(srv As IBPSQLService)
        Me.srv = srv


    End Sub
    ''' <summary>
    ''' The base returns Nothing. The parameterless constructor calls FindCondata on this result
    ''' straight away, so subclasses that use that constructor must override this property.
    ''' </summary>
    Protected Overridable ReadOnly Property GetServ() As IBPSQLService
        Get
            Return Nothing
        End Get

    End Property
    ''' <summary>
    ''' GetServ runs from the base constructor, before a derived class's field initialisers, so an
    ''' override cannot rely on the derived class's instance fields.
    ''' </summary>
    Public Sub New()
        Me.srv = Me.GetServ

        Me.srv.FindCondata()

    End Sub
    Public Function TestConnection(ByRef serr As String) As Boolean
        Return srv.TestConnection(serr)
    End Function
    Public Sub RefreshConnectionSettings()
        Me.srv.InitConnectionSettings()
    End Sub
    ''' <summary>
    ''' Names are resolved to BuilderProps by the holder's GetListBP before SaveObject runs.
    ''' </summary>
    Public Sub SaveObjectProps(obj As Bpobject, ByVal lstProps As IEnumerable(Of String))
        Dim hash As Bpobject.BPHolder = obj.PropHolder
        Dim lstbp As List(Of Bpobject.BuilderProp) = hash.GetListBP(lstProps)
        SaveObject(obj, lstbp)

    End Sub
    ''' <summary>
    ''' Builds the delete from obj's own PropHolder and filters on its primary key, returning the
    ''' service's result.
    ''' </summary>
    Public Overridable Function Delete(Of t As {Bpobject, New})(obj As t) As Boolean

        Dim prop As Bpobject.BPHolder = obj.PropHolder
        Dim q As New Bpobject.DeleteQuery(prop)
        With q
            .Where(prop.PrimaryKey, obj.PrimaryKey)
            Return srv.ExecuteCommand(q.GetComand)
        End With
        Return True

    End Function
    ''' <summary>
    ''' Returns the object whose primary key equals pk, or Nothing when no row matches.
    ''' </summary>
    Public Overridable Function GetOneByPk(Of t As {Bpobject, New})(pk As Integer) As t
        Dim sobj As t = Activator.CreateInstance(Of t)
        Dim sprop As Bpobject.BPHolder = sobj.GetNewBPholder
        Dim qu As Bpobject.SelectQuery = New Bpobject.SelectQuery(sprop)
        With qu
            .Where(sprop.PrimaryKey, pk)
            Dim dict As Dictionary(Of Object, t) = .GetDictFrom(Of t)(srv)
            If dict.Count > 0 Then
                Return dict.Values(0)
            Else
                qu = Nothing
                Return Nothing
            End If
        End With
    End Function
    ''' <summary>
    ''' Returns Nothing when the service returns no table. The service's error text goes into a
    ''' local serr and is not returned.
    ''' </summary>
    Public Function GetDictFromQuery(Of t As {Bpobject, New})(qu As Bpobject.SelectQuery, Optional con As SqlClient.SqlConnection = Nothing) As Dictionary(Of Object, t)
        Dim serr As String = ""
        Dim dt As DataTable = srv.GetDataTable(qu.GetComand, serr, con)
        If dt Is Nothing Then
            Return Nothing
        Else
            Return qu.GetObjectDict(Of t)(dt)
        End If
    End Function
    Public Function GetDictPk(Of c, t As {Bpobject, New})(qu As Bpobject.SelectQuery, Optional con As SqlClient.SqlConnection = Nothing) As Object
        Dim dt As DataTable = srv.GetDataTable(qu.GetComand, con)
        Return qu.GetDictPk(Of c, t)(dt)
    End Function
    ''' <summary>
    ''' serr is ByRef, so the caller receives the service's error text.
    ''' </summary>
    Public Function GetListwithError(Of t As {Bpobject, New})(qu As Bpobject.SelectQuery, ByRef serr As String, Optional con As SqlClient.SqlConnection = Nothing) As List(Of t)
        Dim dt As DataTable = srv.GetDataTable(qu.GetComand, serr, con)
        Return qu.GetObjectList(Of t)(dt)
    End Function
    Public Function GetSpecObjectDictFromquery(Of c, t As {Bpobject, New})(qu As Bpobject.SelectQuery, Optional con As SqlClient.SqlConnection = Nothing) As Dictionary(Of c, t)
        Dim dt As DataTable = srv.GetDataTable(qu.GetComand, con)
        Return qu.GetSpecObjectDict(Of c, t)(dt)
    End Function
    Public Function GetHashtableFromquery(Of t As {Bpobject, New})(qu As Bpobject.SelectQuery, Optional con As SqlClient.SqlConnection = Nothing) As Hashtable
        Dim dt As DataTable = srv.GetDataTable(qu.GetComand, con)
        Return qu.GetHashtable(Of t)(dt)
    End Function
    ''' <summary>
    ''' Orders by the object's display field. Returns Nothing when obj is not a Bpobject or its
    ''' display field is not in the holder.
    ''' </summary>
    Public Function GetAllByOrderFromObj(obj As IDisplayFieldObject) As IList Implements IGetAllerbyNamewithParent.GetAllByOrderFromObj
        Dim bp As Bpobject = TryCast(obj, Bpobject)
        If bp Is Nothing = False Then
            With bp
                Dim qu As Bpobject.SelectQuery = Bpobject.BPQuery.GetNewSelectquery(bp)
                Dim sprop As Bpobject.BuilderProp = .PropHolder.BpFind(obj.DisplayField)

                If (sprop Is Nothing) Then
                    Return Nothing
                End If

                qu.OrderAscending(sprop)

                Return qu.GetListFromQuery(bp, srv)
            End With
        Else
            Return Nothing
        End If


    End Function
    Public Function GetdataTableFromsql(sql As String, Optional con As SqlClient.SqlConnection = Nothing) As DataTable
        Return srv.GetDataTable(sql, con)
    End Function
    Public Function GetdataTableFromJoin(qu As Bpobject.SelectQuery, Optional con As SqlClient.SqlConnection = Nothing) As DataTable
        Return srv.GetDataTable(qu.GetComand, con)
    End Function
    ''' <summary>
    ''' Returns the first value of the dictionary that the query maps.
    ''' </summary>
    Public Function GetOne(Of t As {New, Bpobject})(qu As Bpobject.SelectQuery) As t
        Dim dict As Dictionary(Of Object, t) = qu.GetDictFrom(Of t)(srv)
        Return dict.Values(0)
    End Function
    Public Sub Executesql(sql As String)

        Dim comm As New SqlClient.SqlCommand(sql)
        srv.ExecuteCommand(comm)

    End Sub
    Public Sub ExecuteQuery(qu As Bpobject.BPQuery)
        Dim comm As SqlClient.SqlCommand = qu.GetComand
        srv.ExecuteCommand(comm)

    End Sub
    ''' <summary>
    ''' Props are compared by ToString, so any prop with BuilderProp's name is excluded. Con is
    ''' passed on to SaveObject.
    ''' </summary>
    Public Overridable Function SaveObjectExcludingOneProperty(obj As Bpobject, BuilderProp As Bpobject.BuilderProp, Optional Con As SqlClient.SqlConnection = Nothing) As Boolean
        Dim hshprops As Dictionary(Of String, Bpobject.BuilderProp) = obj.PropHolder.Getdict(obj)
        Dim lstprops As New List(Of Bpobject.BuilderProp)
        For Each prop As Bpobject.BuilderProp In hshprops.Values
            If prop.ToString() <> BuilderProp.ToString() Then
                lstprops.Add(prop)
            End If
        Next
        Return SaveObject(obj, lstprops, Con)
    End Function
    ''' <summary>
    ''' Unknown names are dropped without error, and the props keep the order of lstprop. A name
    ''' given twice is added twice.
    ''' </summary>
    Public Function SaveObjectWithStrings(obj As Bpobject, lstprop As IEnumerable(Of String)) As Boolean
        Dim hshprops As Dictionary(Of String, Bpobject.BuilderProp) = obj.PropHolder.Getdict()
        Dim lstprops As New List(Of Bpobject.BuilderProp)
        For Each sprop As String In lstprop
            If hshprops.ContainsKey(sprop) = True Then
                lstprops.Add(hshprops(sprop))
            End If
        Next
        Return SaveObject(obj, lstprops)
    End Function
    ''' <summary>
    ''' ShouldInsert chooses between insert and update. Con is assigned even when it is Nothing. A
    ''' failed insert with the key or update returns the service's False.
    ''' </summary>
    Public Function SaveObject(obj As Bpobject, Optional ByVal lstprop As IEnumerable(Of Bpobject.BuilderProp) = Nothing, Optional ByVal Con As SqlClient.SqlConnection = Nothing) As Boolean
        Dim comm As SqlCommand
        Dim ok As Boolean = True
        ' On an insert without the key, the scalar that the service returns becomes
        ' obj.PrimaryKey, and ok stays True.
        If obj.ShouldInsert Then
            comm = obj.PropHolder.GetInsertcommand(obj, lstprop)
            comm.Connection = Con
            If obj.IncludePKInInsert = False Then

                obj.PrimaryKey = srv.ExecuteScalar(comm)
            Else
                ok = srv.ExecuteCommand(comm)
            End If
        Else

            comm = obj.PropHolder.GetUpdateSavecommand(obj, lstprop)
            comm.Connection = Con
            ok = srv.ExecuteCommand(comm)
        End If

        Return ok
    End Function
    ''' <summary>
    ''' Each Save helper here discards SaveObject's result.
    ''' </summary>
    Public Sub SaveWithProperties(obj As Bpobject, ParamArray Props As Bpobject.BuilderProp())
        SaveObject(obj, Props)
    End Sub
    Public Sub SaveOneproperty(obj As Bpobject, prop As Bpobject.BuilderProp)
        Dim lstprops As New List(Of Bpobject.BuilderProp)
        lstprops.Add(prop)
        SaveObject(obj, lstprops)

    End Sub
    Public Sub SaveTwoProperties(obj As Bpobject, prop As Bpobject.BuilderProp, prop2 As Bpobject.BuilderProp)
        Dim lstprops As New List(Of Bpobject.BuilderProp)
        lstprops.Add(prop)
        lstprops.Add(prop2)
        SaveObject(obj, lstprops)

    End Sub
    ''' <summary>
    ''' AddToGetAll can change the query before GetDictFrom runs it and keys the objects by Object.
    ''' </summary>
    Public Overridable Function GetDictAll(Of t As {Bpobject, New})() As Dictionary(Of Object, t)
        Dim qu As Bpobject.SelectQuery = Bpobject.BPQuery.GetNewSelectquery(Of t)()
        AddToGetAll(qu)

        Dim dict As Dictionary(Of Object, t) = qu.GetDictFrom(Of t)(srv)
        Return dict
    End Function

    ''' <summary>
    ''' Applies the AddToGetAll hook, then maps the rows as a list of t.
    ''' </summary>
    Public Overridable Function GetallOf(Of t As {Bpobject, New})() As List(Of t)
        Dim qu As Bpobject.SelectQuery = Bpobject.BPQuery.GetNewSelectquery(Of t)()
        With qu
            AddToGetAll(qu.GetMe())
            Dim lst As List(Of t) = CType(qu, Bpobject.BPQuery).GetListFromQuery(Of t)(srv)
            Return lst
        End With
    End Function
    ''' <summary>
    ''' Empty in the base class. Overrides can change the queries built by GetDictAll and GetallOf,
    ''' and by DBFGen's GetAll and GetAlOf.
    ''' </summary>
    Protected Overridable Sub AddToGetAll(ByVal qu As Bpobject.SelectQuery)

    End Sub
End Class
End Namespace
