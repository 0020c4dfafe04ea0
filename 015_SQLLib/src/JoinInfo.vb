' Maps SqlObject subclasses to SQL Server tables. Each object lazily owns a root JoinInfo that
' collects joins, filters, ordering, updates and TOP, then renders SELECT, UPDATE or DELETE text
' and a SqlCommand whose @valueN parameters are numbered in one shared depth-first pass. Joins
' form a tree of JoinInfo nodes; each is bound to a property of its parent's type and to a fresh
' instance of the joined type, and table aliases are numbered from the root. After a query runs,
' ColinfoBuilder walks the same tree to turn each DataRow into an object graph, keeping per-node
' hashtables keyed by primary key so repeated rows reuse one instance. ColinfoBuilder also builds
' single-object insert and update commands, and the parameter classes map Nothing to DBNull, enums
' to Integer and SqlObject references to their keys.
Imports DORMERIX.Classes.SQLClassSave
Imports SQLLib.Serv
''' <summary>
''' Serializable for the saved lists (NMLogic's Serialiser): the query node and TAG, which holds
''' screen objects such as tree nodes, are left out.
''' </summary>
<Serializable()>
Public MustInherit Class SqlObject
    Inherits DORMERIX.Objects.ValidityObject
    Implements GPI.IPK
    Implements SQLLib.Common.IDbCloneable
    ''' <summary>
    ''' Created lazily by SqlData, or assigned by a child JoinInfo to the object it creates. The
    ''' clause classes read it to find this object's table alias when SQL is rendered.
    ''' </summary>
    <NonSerialized>
    Private _Jinfo As JoinInfo
    <NonSerialized>
    Public TAG As Object

    ''' <summary>
    ''' Table and key column names go verbatim into generated SQL. The key name also drives default
    ''' join conditions, key ordering and the key lookups of the row builder.
    ''' </summary>
    Public MustOverride ReadOnly Property GetTableName As String
    Public MustOverride ReadOnly Property PrimaryKeyName As String

    ''' <summary>
    ''' Typed Object so keys can come straight from DataRows. IsNew, Equals and the ColinfoBuilder
    ''' hashtables all read it.
    ''' </summary>
    Public Overridable Property PrimaryKey As Object Implements GPI.IPK.PrimaryKey

    Public Sub New()
        ' Starting at 0 makes every fresh instance report IsNew, so GetSaveCommand builds an
        ' insert for it.
        PrimaryKey = 0
    End Sub

    ''' <summary>
    ''' Factory that the row builder calls for each child object it creates for property spropname.
    ''' Overriding it lets a subclass supply a specific instance per property.
    ''' </summary>
    Public Overridable Function CreatePropertyObject(ByVal spropname As String, ByVal stype As Type) As Object
        Return Activator.CreateInstance(stype)
    End Function

    Public ReadOnly Property GetMe As SqlObject
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property IsNew As Boolean Implements SQLLib.Common.IDbCloneable.IsNew
        Get
            ' Nothing, DBNull and a late-bound value equal to 0 all count as new. For example, a
            ' key of 0 gives True and a key of 15 gives False.
            If PrimaryKey Is Nothing Then
                Return True
            Else
                If PrimaryKey Is DBNull.Value Then
                    Return True
                Else
                    Return PrimaryKey = 0
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the root query node for this object and creates it on the first call. Later calls
    ''' return the same node with every clause added so far, whichever overload created it.
    ''' </summary>
    Public Function SqlData() As JoinInfo
        If _Jinfo Is Nothing Then _Jinfo = New JoinInfo(Me)
        Return _Jinfo
    End Function

    ''' <summary>
    ''' Shares the cache with SqlData(). Only when this call creates the node does it get the
    ''' generic JoinInfo, whose row builder instantiates t for top-level rows.
    ''' </summary>
    Public Function SqlData(Of t As SqlObject)() As JoinInfo
        If _Jinfo Is Nothing Then _Jinfo = New JoinInfo(Of t)(Me)
        Return _Jinfo
    End Function

    ''' <summary>
    ''' Type used for property metadata lookups such as column wrappers and join targets. It is
    ''' overridable so a subclass can be described through another type.
    ''' </summary>
    Public Overridable ReadOnly Property GetTypeLookup As Type
        Get
            Return MyBase.GetType()
        End Get
    End Property

    ''' <summary>
    ''' Cloning and copying are delegated to the shared TWMHolder instance.
    ''' </summary>
    Public Overridable Function DBcloneMe() As SQLLib.Common.IDbCloneable Implements SQLLib.Common.IDbCloneable.DBcloneMe
        Return InitOld.TWMHolder.Inst.DBCloneobject(Me)
    End Function

    Public Overridable Sub DBCopymeToTarget(ByVal TargetObj As SQLLib.Common.IDbCloneable) Implements SQLLib.Common.IDbCloneable.DBCopymeToTarget
        InitOld.TWMHolder.Inst.DBCopyToTarget(Me, CType(TargetObj, SqlObject))
    End Sub

    ''' <summary>
    ''' Two SqlObjects are equal when their keys compare equal through late binding, whatever their
    ''' runtime types; any other argument falls back to the base comparison.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Dim other As SqlObject = TryCast(obj, SqlObject)
        If other IsNot Nothing Then
            Return other.PrimaryKey = PrimaryKey
        Else
            Return MyBase.Equals(obj)
        End If
    End Function

    ''' <summary>
    ''' A node of the query tree. The root, whose PDW is Nothing, renders the statement and its
    ''' command. Each child stands for one joined property and adds its alias, ON clause, selected
    ''' columns, filters and ordering to the root's text through the recursive Get methods.
    ''' </summary>
    Public Class JoinInfo
        Inherits NTOBJect
        ''' <summary>
        ''' Wrapper of the joined property on the parent's type. It is Nothing only on the root, and
        ''' most methods use that to tell the root from a join.
        ''' </summary>
        Friend PDW As PDWrap
        ''' <summary>
        ''' The object whose table this node stands for: the owner on the root, or a fresh instance
        ''' of the joined type (or of its list element type) on a join.
        ''' </summary>
        Public SQLObject As SqlObject
        ''' <summary>
        ''' True when the joined property is a list. SQLObject then holds an element instance, and
        ''' the default ON clause uses the parent's key name.
        ''' </summary>
        Protected ISList As Boolean
        ''' <summary>
        ''' This node's alias number: 0 on the root, then 1, 2, 3 and so on for joins in creation
        ''' order.
        ''' </summary>
        Protected currentJoincount As Integer
        Protected _Parent As JoinInfo
        Protected _lstJoins As List(Of JoinInfo)
        Protected _lstWhere As List(Of WhereBase)
        Protected _lstOrder As List(Of Orderinfo)
        Protected _lstUpdate As List(Of UpdateInfo)
        ''' <summary>
        ''' Join counter; only the root's copy is used, through IncJoinCount.
        ''' </summary>
        Protected _JointCount As Integer
        ''' <summary>
        ''' Either empty or "TOP n " with a trailing space, as set by Top. Getupdates strips the
        ''' first four characters to rebuild it as TOP (n).
        ''' </summary>
        Protected _Top As String = ""
        ''' <summary>
        ''' Row builder for this node. InitialiseColBuilders sets it on joins; on the root it is set
        ''' by BuildList, BuildHashTable, GetSaveCmd or SetCurrentvalues.
        ''' </summary>
        Friend _ColinfoBuilder As ColinfoBuilder
        ''' <summary>
        ''' Chooses the statement GetSQL renders. AddUpdate switches it to Update, and Delete has to
        ''' be assigned directly.
        ''' </summary>
        Public QueryType As queryTypes = queryTypes.Select
        ''' <summary>
        ''' When set, saves insert with the key sent as a column instead of selecting a new identity
        ''' back.
        ''' </summary>
        Public Property InsertPK As Boolean
        ''' <summary>
        ''' Join keyword, such as "inner join" or "left outer join", that starts this node's FROM
        ''' fragment.
        ''' </summary>
        Private sjoin As String = ""

        Public Enum queryTypes
            [Select] = 1
            Update = 2
            Delete = 3
        End Enum
        ''' <summary>
        ''' Root constructor. With no parent and no property wrapper, alias numbering and statement
        ''' rendering treat this node as the top.
        ''' </summary>
        Public Sub New(parent As SqlObject)
            _Parent = Nothing
            SQLObject = parent
        End Sub
        Public ReadOnly Property GetMe As JoinInfo
            Get
                Return Me
            End Get
        End Property

        ''' <summary>
        ''' The generic JoinInfo overrides this to supply a builder that creates top-level objects
        ''' as its type argument.
        ''' </summary>
        Protected Overridable Function GetNewColBuilder(Optional ByVal ji As JoinInfo = Nothing) As ColinfoBuilder
            If ji Is Nothing Then
                Return New ColinfoBuilder(Me)
            Else
                Return New ColinfoBuilder(ji)
            End If

        End Function

        ''' <summary>
        ''' Child constructor used by InnerJoin and OuterJoin. It instantiates the property type
        ''' only to learn whether it is a SqlObject or a list; for a list, GetChildObject
        ''' instantiates the element type instead.
        ''' </summary>
        Public Sub New(ByVal parent As JoinInfo, sjoin As String, ByVal prop As String)
            _Parent = parent
            Me.sjoin = sjoin
            PDW = InitOld.TWMHolder.Inst.GetPDW(parent.SQLObject.GetTypeLookup, prop)
            SQLObject = GetChildObject(Activator.CreateInstance(PDW.PD.PropertyType), ISList)
            ' The joined object's filter and order clauses reach this join's alias through this
            ' link.
            SQLObject._Jinfo = Me
            ' The alias number comes from the root's counter, so it is unique across the whole
            ' tree.
            currentJoincount = parent.IncJoinCount()
        End Sub
        ''' <summary>
        ''' The alias is added only when the node has joins. A lone root uses its bare table name,
        ''' which is also what sAlias returns in that case.
        ''' </summary>
        Private Function PartFrom() As String
            If _lstJoins Is Nothing Then
                Return SQLObject.GetTableName
            Else
                Return SQLObject.GetTableName & " as " & sAlias
            End If
        End Function
        ''' <summary>
        ''' The root gives " From Orders" or " From Orders as tab0". A join gives, for example,
        ''' "inner join Customers as tab1 ON tab0.CustomerId = tab1.Id" from PDW.JC; without JC it
        ''' puts the same key name on both sides: the parent's key for a list join, the joined
        ''' table's key otherwise.
        ''' </summary>
        Public Function FromSQL() As String
            If PDW Is Nothing Then
                Return " From " & PartFrom()
            Else
                Dim son As String
                If PDW.JC IsNot Nothing Then
                    son = " ON " & ParentAlias & "." & PDW.JC.SourceCol & " = " & sAlias & "." & PDW.JC.TargetCol
                Else
                    Dim sOther As String = ""
                    If ISList Then
                        sOther = _Parent.SQLObject.PrimaryKeyName
                    Else
                        sOther = SQLObject.PrimaryKeyName
                    End If
                    son = " ON " & ParentAlias & "." & sOther & " = " & sAlias & "." & sOther
                End If
                If PDW Is Nothing Then
                    If _lstJoins Is Nothing Then Return " " & SQLObject.GetTableName & son
                End If
                Return sjoin & " " & SQLObject.GetTableName & " as " & sAlias & son
            End If

        End Function
        ''' <summary>
        ''' Join-side column of the ON condition, chosen by the same rules FromSQL uses. It needs a
        ''' join node, because it reads PDW.
        ''' </summary>
        Public ReadOnly Property TargetColName As String
            Get
                If PDW.JC IsNot Nothing Then
                    Return PDW.JC.TargetCol
                Else
                    If ISList Then
                        Return _Parent.SQLObject.PrimaryKeyName
                    Else
                        Return SQLObject.PrimaryKeyName
                    End If
                End If

            End Get
        End Property
        Public Sub AddUpdate(ByVal prop As String, value As Object)
            QueryType = queryTypes.Update
            If PDW IsNot Nothing Then
                Throw New Exception("Cannot add updates to joined tables")
            End If
            If _lstUpdate Is Nothing Then
                _lstUpdate = New List(Of UpdateInfo)
            End If
            _lstUpdate.Add(New UpdateInfo(SQLObject, prop, value))
        End Sub
        ''' <summary>
        ''' Raw SET fragment, copied verbatim into the statement and given no parameter.
        ''' </summary>
        Public Sub AddUpdate(ByVal supdate As String)
            QueryType = queryTypes.Update
            If PDW IsNot Nothing Then
                Throw New Exception("Cannot add updates to joined tables")
            End If
            If _lstUpdate Is Nothing Then
                _lstUpdate = New List(Of UpdateInfo)
            End If
            _lstUpdate.Add(New UpdateInfo(SQLObject, supdate))
        End Sub

        Private Function AddJoin(ByVal jo As JoinInfo) As JoinInfo
            If _lstJoins Is Nothing Then
                _lstJoins = New List(Of JoinInfo)
            End If
            _lstJoins.Add(jo)
            Return jo
        End Function
        ''' <summary>
        ''' Every node delegates to the root, so numbers are unique tree-wide: the first join
        ''' anywhere gets 1, the next gets 2, and so on.
        ''' </summary>
        Private Function IncJoinCount() As Integer
            If _Parent Is Nothing Then
                _JointCount += 1
                Return _JointCount
            Else
                Return _Parent.IncJoinCount()
            End If
        End Function
        ''' <summary>
        ''' Returns the new child so calls can go on against the joined table; clauses added to it
        ''' render with its own alias.
        ''' </summary>
        Public Function InnerJoin(ByVal prop As String) As JoinInfo
            Dim jo As New JoinInfo(Me, "inner join", prop)
            Return AddJoin(jo)
        End Function
        Public Function OuterJoin(ByVal prop As String) As JoinInfo
            Dim jo As New JoinInfo(Me, "left outer join", prop)
            Return AddJoin(jo)
        End Function
        ''' <summary>
        ''' Raw condition copied verbatim. It still uses up one parameter number in AssignIndexes,
        ''' so later placeholders skip one.
        ''' </summary>
        Public Function Where(ByVal wherestr As String) As JoinInfo
            setWhereList()
            _lstWhere.Add(New WhereInfo(wherestr, SQLObject))
            Return Me
        End Function
        Public Function Where(ByVal prop As String, ByVal value As Object) As JoinInfo
            setWhereList()
            _lstWhere.Add(New WhereInfo("=", SQLObject, prop, value))
            Return Me
        End Function
        ''' <summary>
        ''' Works like Where with "&gt;". A Nothing value does not compare; it yields IS NOT NULL,
        ''' as it does for every operator other than "=".
        ''' </summary>
        Public Function WhereGreater(ByVal prop As String, ByVal value As Object) As JoinInfo
            setWhereList()
            _lstWhere.Add(New WhereInfo(">", SQLObject, prop, value))
            Return Me
        End Function
        Public Function WhereLess(ByVal prop As String, ByVal value As Object) As JoinInfo
            setWhereList()
            _lstWhere.Add(New WhereInfo("<", SQLObject, prop, value))
            Return Me
        End Function
        Public Function WhereGreaterorEqual(ByVal prop As String, ByVal value As Object) As JoinInfo
            setWhereList()
            _lstWhere.Add(New WhereInfo(">=", SQLObject, prop, value))
            Return Me
        End Function
        Public Function WhereLessorEqual(ByVal prop As String, ByVal value As Object) As JoinInfo
            setWhereList()
            _lstWhere.Add(New WhereInfo("<=", SQLObject, prop, value))
            Return Me
        End Function
        Public Function WhereNotEqual(ByVal prop As String, ByVal value As Object) As JoinInfo
            setWhereList()
            _lstWhere.Add(New WhereInfo("<>", SQLObject, prop, value))
            Return Me
        End Function
        Private Sub setWhereList()
            If _lstWhere Is Nothing Then
                _lstWhere = New List(Of WhereBase)
            End If
        End Sub
        ''' <summary>
        ''' A Nothing list adds no clause. An empty list adds a clause that renders as an empty
        ''' string and so drops out of the WHERE text.
        ''' </summary>
        Public Function WhereIn(ByVal prop As String, ByVal lst As IEnumerable) As JoinInfo
            If lst Is Nothing Then Return Me
            setWhereList()
            _lstWhere.Add(New WhereinInfo(SQLObject, prop, lst))
            Return Me
        End Function


        Public Overridable Sub SetParameterIndexes(ByVal i As Integer)
            If PDW Is Nothing Then i = 0
            AssignIndexes(i)
        End Sub
        Private Sub AssignIndexes(ByRef i As Integer)
            If _lstUpdate IsNot Nothing Then
                For Each uinfo In _lstUpdate
                    uinfo.SetIndex(i)
                Next
            End If
            If _lstWhere IsNot Nothing Then
                For Each winfo In _lstWhere
                    winfo.SetIndex(i)
                Next
            End If
            If _lstJoins IsNot Nothing Then
                For Each ji In _lstJoins
                    ji.AssignIndexes(i)
                Next

            End If
        End Sub
        ''' <summary>
        ''' Ordering on the key can be requested as "PrimaryKey". Clauses from joins come after this
        ''' node's own, in tree order.
        ''' </summary>
        Public Function OrderAscending(ByVal sprop As String) As JoinInfo
            Dim o As New Orderinfo("ASC", SQLObject, sprop)
            If _lstOrder Is Nothing Then
                _lstOrder = New List(Of Orderinfo)
            End If
            _lstOrder.Add(o)
            Return Me
        End Function
        Public Function OrderDescending(ByVal sprop As String) As JoinInfo
            Dim o As New Orderinfo("DESC", SQLObject, sprop)
            If _lstOrder Is Nothing Then
                _lstOrder = New List(Of Orderinfo)
            End If
            _lstOrder.Add(o)
            Return Me
        End Function
        ''' <summary>
        ''' Kept as text and placed right after SELECT, or rewritten as TOP (n) for an update; a
        ''' DELETE leaves it out.
        ''' </summary>
        Public Sub Top(ByVal ncount As Integer)
            _Top = "TOP " & ncount & " "
        End Sub
        ''' <summary>
        ''' Parameter numbers are assigned first because the clause texts read them. Select renders
        ''' "Select tab0.*,tab1.*" plus FROM with its joins; Update renders the SET list; Delete
        ''' renders "Delete " plus FROM. WHERE and ORDER BY text follow, and each is empty when no
        ''' clause was added.
        ''' </summary>
        Public Overridable Function GetSQL() As String
            Dim sout As String = ""
            Dim i As Integer = 0
            SetParameterIndexes(i)
            If QueryType = queryTypes.Select Then
                sout = GetSelects() & vbCrLf
                sout &= GetFrom() & vbCrLf
            Else
                If QueryType = queryTypes.Update Then
                    sout = Getupdates()
                Else
                    If QueryType = queryTypes.Delete Then
                        sout = "Delete "
                        sout &= GetFrom() & vbCrLf

                    End If
                End If

            End If

            sout &= GetWhere()
            sout &= Getorder() & vbCrLf
            Return sout
        End Function

        Private Function Getupdates() As String
            Dim sout As String = ""
            Dim i As Integer
            sout = "Update " & If(_Top = "", "", "TOP (" & _Top.Substring(4).Trim() & ") ") & PartFrom()
            sout &= " SET "
            i = 0
            If _lstUpdate IsNot Nothing Then
                For Each ui As UpdateInfo In _lstUpdate
                    If i > 0 Then sout &= ","
                    sout &= ui.GetFullSQLClause
                    i += 1
                Next

            End If


            Return sout
        End Function

        ''' <summary>
        ''' Joins append to the same accumulated string, so the conditions of all nodes are ANDed
        ''' together. Only the root adds the " Where " prefix, and only when some condition text
        ''' exists.
        ''' </summary>
        Private Function GetWhere(Optional ByVal swhere As String = "") As String
            Dim s As String
            If _lstWhere IsNot Nothing Then
                For Each wi In _lstWhere
                    s = wi.GetFullSQLClause()
                    If swhere.Length > 0 Then
                        If s <> "" Then
                            swhere &= " and " & s
                        End If
                    Else
                        swhere &= s
                    End If
                Next
            End If

            If _lstJoins IsNot Nothing Then
                For Each j In _lstJoins
                    swhere = j.GetWhere(swhere)
                Next

            End If
            If PDW Is Nothing Then
                If swhere <> "" Then
                    swhere = " Where " & swhere
                End If
            End If

            Return swhere
        End Function
        ''' <summary>
        ''' Each node adds its alias followed by ".*" in tree order. ColinfoBuilder.Initialise
        ''' numbers repeated column names in the same order.
        ''' </summary>
        Private Function GetSelects(Optional ByVal selct As String = "") As String
            If PDW Is Nothing Then
                selct = "Select " & _Top & sAlias() & ".*"
            Else
                selct &= "," & sAlias() & ".*"
            End If
            If _lstJoins IsNot Nothing Then

                For Each j In _lstJoins
                    selct = j.GetSelects(selct)
                Next
            End If

            Return selct
        End Function
        ''' <summary>
        ''' The root starts the text with its FROM clause, and each join appends its fragment after
        ''' a space, depth-first, so a nested join follows its own parent's.
        ''' </summary>
        Private Function GetFrom(Optional ByVal sfrom As String = "") As String
            If PDW Is Nothing Then
                sfrom = FromSQL()
            Else
                sfrom &= " " & FromSQL()
            End If

            If _lstJoins IsNot Nothing Then

                For Each j In _lstJoins
                    sfrom = j.GetFrom(sfrom)
                Next
            End If

            Return sfrom
        End Function
        ''' <summary>
        ''' Clauses are joined with " , ", and the root prefixes a line break and " Order By ".
        ''' </summary>
        Private Function Getorder(Optional ByVal sorder As String = "") As String
            Dim s As String
            If _lstOrder IsNot Nothing Then
                For Each oi In _lstOrder
                    s = oi.orderbyClause
                    If s <> "" Then
                        If sorder <> "" Then
                            sorder &= " , "
                        End If
                        sorder &= " " & s
                    End If
                Next
            End If

            If _lstJoins IsNot Nothing Then
                For Each j In _lstJoins
                    sorder = j.Getorder(sorder)
                Next

            End If
            If PDW Is Nothing Then
                If sorder <> "" Then
                    sorder = vbCrLf & " Order By " & sorder
                End If
            End If

            Return sorder
        End Function
        ''' <summary>
        ''' Only the root can build the command, since only its text and parameter set are complete.
        ''' When stext is supplied, the parameter names come from the last numbering pass, which
        ''' GetSQL performs.
        ''' </summary>
        Public Overridable Function GetCommand(Optional ByVal stext As String = "") As SqlClient.SqlCommand
            If PDW IsNot Nothing Then
                Throw New Exception("Wrong joininfo put it outside the with")
            End If
            If stext = "" Then
                stext = GetSQL()
            End If
            Dim cmd As New SqlClient.SqlCommand(stext)
            AddParamaters(cmd)
            Return cmd
        End Function
        ''' <summary>
        ''' Adds parameters in the order AssignIndexes numbered them. Raw updates add none, and each
        ''' WhereIn adds one parameter per item.
        ''' </summary>
        Private Function AddParamaters(ByVal cmd As SqlClient.SqlCommand) As List(Of SqlClient.SqlParameter)
            Dim lstPrm As New List(Of SqlClient.SqlParameter)
            If _lstUpdate IsNot Nothing Then
                For Each ui As UpdateInfo In _lstUpdate
                    ui.AddToCommand(cmd)
                Next

            End If

            If _lstWhere IsNot Nothing Then
                For Each wi As WhereBase In _lstWhere
                    cmd = wi.AddToCommand(cmd)
                Next

            End If

            If _lstJoins IsNot Nothing Then
                For Each ji As JoinInfo In _lstJoins
                    lstPrm = ji.AddParamaters(cmd)
                Next

            End If

            Return lstPrm
        End Function

        ''' <summary>
        ''' islist is passed by reference so the constructor can record it. Anything that is not a
        ''' SqlObject is treated as a generic collection whose first type argument is the element
        ''' type, and that element type needs a parameterless constructor.
        ''' </summary>
        Private Function GetChildObject(ByVal PropObject As Object, ByRef islist As Boolean) As SqlObject
            Dim sqlobj As SqlObject = TryCast(PropObject, SqlObject)
            If sqlobj IsNot Nothing Then
                islist = False
                Return sqlobj
            End If
            islist = True
            Dim t As Type = PropObject.GetType.GetGenericArguments()(0)
            Return Activator.CreateInstance(t)
        End Function
        ''' <summary>
        ''' Returns a fresh instance of the joined property's type, for example an empty list for a
        ''' list join; it needs a join node.
        ''' </summary>
        Public Function Getnewpropertyinstance() As Object
            Return Activator.CreateInstance(PDW.PD.PropertyType)
        End Function

        ''' <summary>
        ''' A root without joins uses its table name. Any other node uses "tab" plus its join
        ''' number, so a root that has joins is tab0.
        ''' </summary>
        Public ReadOnly Property sAlias As String
            Get
                If PDW Is Nothing Then
                    If _lstJoins Is Nothing Then Return SQLObject.GetTableName
                End If
                Return "tab" & currentJoincount
            End Get
        End Property
        ''' <summary>
        ''' Empty on the root, which has no parent to join against.
        ''' </summary>
        Public ReadOnly Property ParentAlias As String
            Get
                If _Parent IsNot Nothing Then
                    Return _Parent.sAlias
                Else
                    Return ""
                End If
            End Get
        End Property
        ''' <summary>
        ''' Typed list of this node's runtime object type, usable as the target of BuildList.
        ''' </summary>
        Public Function CreatenewList() As IList
            Dim lsttype As Type = GetType(List(Of)).MakeGenericType(New Type() {SQLObject.GetType})
            Return Activator.CreateInstance(lsttype)
        End Function
        ''' <summary>
        ''' Creates and initialises the whole builder tree, then feeds each row through it.
        ''' Buildobject itself adds new top-level objects to lst. The extra add here runs only when
        ''' Buildobject returns an object, which happens only for an object whose non-null key is
        ''' missing from the builder's hashtable.
        ''' </summary>
        Public Function BuildList(ByVal dt As DataTable, ByVal lst As IList) As IList
            _ColinfoBuilder = GetNewColBuilder(Me)
            _ColinfoBuilder.Initialise(Nothing)
            Dim obj As SqlObject
            For Each dr As DataRow In dt.Rows
                obj = _ColinfoBuilder.Buildobject(dr, Nothing, lst)
                If obj IsNot Nothing Then lst.Add(obj)
            Next
            Return lst
        End Function
        ''' <summary>
        ''' Same pass without a list. The result is the root builder's hashtable of top-level
        ''' objects keyed by primary key.
        ''' </summary>
        Public Function BuildHashTable(ByVal dt As DataTable) As Hashtable
            _ColinfoBuilder = GetNewColBuilder(Me)
            _ColinfoBuilder.Initialise(Nothing)
            For Each dr As DataRow In dt.Rows
                _ColinfoBuilder.Buildobject(dr, Nothing, Nothing)
            Next
            Return _ColinfoBuilder.HT
        End Function
        ''' <summary>
        ''' Initialise calls this so that every join gets a builder sharing the root's global
        ''' column-name dictionary. An existing builder is reused but initialised again.
        ''' </summary>
        Private Sub InitialiseColBuilders(ByVal glist As Dictionary(Of String, ColInfo))
            If _lstJoins IsNot Nothing Then
                For Each ji As JoinInfo In _lstJoins
                    If ji._ColinfoBuilder Is Nothing Then ji._ColinfoBuilder = GetNewColBuilder(ji)
                    ji._ColinfoBuilder.Initialise(glist)
                Next
            End If
        End Sub
        ''' <summary>
        ''' The builder is created here but not initialised, because GetSaveCommand runs LocalInit
        ''' itself.
        ''' </summary>
        Public Function GetSaveCmd(ByVal obj As SqlObject, ByVal lstprop As IEnumerable(Of String), ByVal excludeprop As String) As SqlClient.SqlCommand
            If _ColinfoBuilder Is Nothing Then _ColinfoBuilder = GetNewColBuilder(Me)
            Return _ColinfoBuilder.GetSaveCommand(obj, lstprop, excludeprop)
        End Function
        ''' <summary>
        ''' Initialises a builder if needed, then copies row values into obj. The object is
        ''' registered in the builder's hashtable under its key, and Hashtable.Add throws if that
        ''' key is already present.
        ''' </summary>
        Public Sub SetCurrentvalues(ByVal dr As DataRow, ByVal obj As SqlObject)
            If _ColinfoBuilder Is Nothing Then
                _ColinfoBuilder = GetNewColBuilder(Me)
                _ColinfoBuilder.Initialise(Nothing)
            End If
            _ColinfoBuilder.setCurrentvalues(dr, obj)
        End Sub
        ''' <summary>
        ''' Ignores this node's clauses and deletes exactly the row of obj by its key, with the key
        ''' column in brackets.
        ''' </summary>
        Public Function GetDeleteCommand(ByVal obj As SqlObject) As SqlClient.SqlCommand
            Dim stext As String = "Delete from " & obj.GetTableName
            stext &= " Where [" & obj.PrimaryKeyName & "] = @PrimaryKey"
            Dim cmd As New SqlClient.SqlCommand(stext)
            cmd.Parameters.Add(New SqlClient.SqlParameter("@PrimaryKey", obj.PrimaryKey))
            Return cmd
        End Function
        Public ReadOnly Property Parent As JoinInfo
            Get
                Return _Parent
            End Get
        End Property
        ''' <summary>
        ''' Follows parent links up to the root.
        ''' </summary>
        Public ReadOnly Property TopParent As JoinInfo
            Get
                If _Parent Is Nothing Then
                    Return Me
                Else
                    Return _Parent.TopParent
                End If
            End Get
        End Property
        ''' <summary>
        ''' Hands the root to the service whichever node this is called on, since only the root
        ''' renders the full query.
        ''' </summary>
        Public Function GetListFromQuery(Of t As {SqlObject, New})(ByVal serv As SQLService(Of t)) As IList
            Return serv.GetListFromQuery(TopParent)
        End Function

        ''' <summary>
        ''' Maps result columns to properties for one JoinInfo node and holds the objects built for
        ''' it. The builder tree mirrors the join tree and is linked through each node's
        ''' _ColinfoBuilder.
        ''' </summary>
        Public Class ColinfoBuilder
            Private _JoinParent As JoinInfo
            ''' <summary>
            ''' The global list exists only on the root's builder and counts how often each raw
            ''' column name occurs across the join tree. The local list holds this node's own
            ''' columns keyed by raw name.
            ''' </summary>
            Private globalList As Dictionary(Of String, ColInfo)
            Private LocalList As Dictionary(Of String, ColInfo)
            Private pkinfo As ColInfo
            Private tdw As TypewithMembers
            ''' <summary>
            ''' Objects built for this node, keyed by primary key, so rows that repeat a key reuse
            ''' one instance.
            ''' </summary>
            Friend HT As New Hashtable
            Private IsSqlDirect As Boolean

            Public Sub New(ByVal parent As JoinInfo)
                _JoinParent = parent
                ' IsSqlDirect stays False when the object is not an SQlDirectObject; direct
                ' objects fill themselves through SetData instead of per-property assignment.
                Dim sd As SQlDirectObject = TryCast(_JoinParent.SQLObject, SQlDirectObject)
                IsSqlDirect = If(sd?.T, False)
            End Sub

            ''' <summary>
            ''' Rebuilds the local column list from the type's property wrappers and remembers the
            ''' key column. A second property that maps to a column name already listed is ignored.
            ''' </summary>
            Private Sub LocalInit()
                LocalList = New Dictionary(Of String, ColInfo)
                tdw = InitOld.TWMHolder.Inst.GetTypeWrapper(_JoinParent.SQLObject.GetTypeLookup, True)
                Dim ci As ColInfo
                For Each pdw As PDWrap In tdw.Dict.Values
                    ci = New ColInfo(_JoinParent.SQLObject, pdw)
                    If ci.IsPk Then pkinfo = ci
                    If ci.AddToLocalDict Then
                        If Not LocalList.ContainsKey(ci.RawcolName) Then LocalList.Add(ci.RawcolName, ci)
                    End If
                Next
            End Sub

            ''' <summary>
            ''' Only the root builder creates the global dictionary; join builders receive it. Each
            ''' local column is added to it, or, if the name is already there, the count goes up and
            ''' is copied into the local column so GetColname reads Name1 for the second table that
            ''' has Name. Joins are then initialised depth-first, matching the SELECT order.
            ''' </summary>
            Public Sub Initialise(ByVal gdict As Dictionary(Of String, ColInfo))
                LocalInit()
                If _JoinParent.PDW Is Nothing Then
                    gdict = New Dictionary(Of String, ColInfo)
                    globalList = gdict
                End If
                For Each ci As ColInfo In LocalList.Values
                    If Not gdict.ContainsKey(ci.RawcolName) Then
                        gdict.Add(ci.RawcolName, New ColInfo(ci))
                    Else
                        gdict(ci.RawcolName).IncCount(ci)
                    End If
                Next
                _JoinParent.InitialiseColBuilders(gdict)
            End Sub

            ''' <summary>
            ''' For a list join with no explicit join columns, the child gets a back reference to
            ''' its parent through the property that FindParentProperty finds; otherwise the child
            ''' is returned untouched.
            ''' </summary>
            Private Function SetParentforlistObject(ByVal parentobject As SqlObject, ByVal dr As DataRow, ByVal curobj As SqlObject) As SqlObject
                If _JoinParent.PDW.ptyp = Ptypes.list Then
                    If _JoinParent.PDW.JC Is Nothing Then
                        Dim pdw As PDWrap = FindParentProperty(parentobject.GetType)
                        If pdw IsNot Nothing Then pdw.PD.SetValue(curobj, parentobject)
                    End If
                End If
                Return curobj
            End Function

            ''' <summary>
            ''' Looks first for a property named after the parent type plus "_Parent", such as
            ''' Order_Parent, and otherwise for the first property whose type is exactly the parent
            ''' type.
            ''' </summary>
            Private Function FindParentProperty(ByVal parenttype As Type) As PDWrap
                Dim sname As String = parenttype.Name & "_Parent"
                If tdw.Dict.ContainsKey(sname) Then
                    Return tdw.Dict(sname)
                Else
                    For Each pdw As PDWrap In tdw.Dict.Values
                        If pdw.PD.PropertyType Is parenttype Then Return pdw
                    Next
                    Return Nothing
                End If
            End Function

            Private Sub Setsqldirectdata(ByVal dr As DataRow, ByVal curobj As SQlDirectObject)
                curobj.SetData(LocalList, dr, pkinfo)
            End Sub

            ''' <summary>
            ''' Makes sure every list property of curobj holds a collection, creating an empty one
            ''' of the property type when it is Nothing, so joins can add children to it later.
            ''' </summary>
            Private Sub setListvalues(ByVal dr As DataRow, ByVal curobj As SqlObject)
                Dim lst As IList = Nothing
                For Each ci As ColInfo In LocalList.Values
                    If ci.pdw.ptyp = Ptypes.list Then
                        lst = ci.pdw.PD.GetValue(curobj)
                        If lst Is Nothing Then
                            lst = Activator.CreateInstance(ci.pdw.PD.PropertyType)
                            ci.pdw.PD.SetValue(curobj, lst)
                        End If
                    End If
                Next
            End Sub

            ''' <summary>
            ''' Plain properties take the value of their possibly numbered column, and a DBNull cell
            ''' leaves the property as it was. The object is then registered under its key, which
            ''' makes Hashtable.Add throw if the key is already there. The returned list is always
            ''' Nothing.
            ''' </summary>
            Public Function setCurrentvalues(ByVal dr As DataRow, ByVal curobj As SqlObject) As IList
                Dim lst As IList = Nothing
                Dim val As Object
                If IsSqlDirect Then
                    CType(curobj, SQlDirectObject).SetData(LocalList, dr, pkinfo)
                Else
                    For Each ci As ColInfo In LocalList.Values
                        If ci.pdw.ptyp = Ptypes.plain Then
                            val = dr(ci.GetColname)
                            If val IsNot DBNull.Value Then
                                ci.pdw.PD.SetValue(curobj, val)
                            End If
                        End If
                    Next
                    setListvalues(dr, curobj)
                End If
                If curobj.PrimaryKey IsNot Nothing Then HT.Add(curobj.PrimaryKey, curobj)
                Return lst
            End Function

            ''' <summary>
            ''' The generic builder overrides this to create the type argument instead of the
            ''' runtime type of the node's object.
            ''' </summary>
            Protected Overridable Function CreatInstanceOfTopLevelObject() As SqlObject
                Return Activator.CreateInstance(_JoinParent.SQLObject.GetType)
            End Function

            ''' <summary>
            ''' Builds or finds this node's object for one row, then recurses into the joins with it
            ''' as parent. At top level a new key creates, fills and adds the object to lst, and a
            ''' known key reuses it. At join level a new key fills the existing single-object value
            ''' or a new CreatePropertyObject instance, setting the property only when it was empty,
            ''' while list children get a back reference and are added to lst. A DBNull key, such as
            ''' an unmatched outer join, yields no object and stops that branch.
            ''' </summary>
            Public Function Buildobject(ByVal dr As DataRow, ByVal parentobject As SqlObject, ByVal lst As IList) As SqlObject
                If pkinfo Is Nothing Then Throw New ArgumentException("no primary key set")
                Dim curobj As SqlObject = Nothing
                Dim pkr As PkResult = GetPkHtresult(dr)
                Dim bsetprop As Boolean
                Dim oldval As Object
                If parentobject Is Nothing Then
                    If pkr.NotFoundandNotNull Then
                        curobj = CreatInstanceOfTopLevelObject()
                        setCurrentvalues(dr, curobj)
                        If lst IsNot Nothing Then lst.Add(curobj)
                    Else
                        curobj = pkr.SQLOBJ
                    End If
                Else
                    If pkr.NotFoundandNotNull Then
                        If _JoinParent.PDW.ptyp = Ptypes.SQLOBJ Then
                            curobj = _JoinParent.PDW.PD.GetValue(parentobject)
                            If curobj Is Nothing Then
                                curobj = parentobject.CreatePropertyObject(_JoinParent.PDW.PD.Name, _JoinParent.SQLObject.GetType)
                                bsetprop = True
                            End If
                        Else
                            curobj = parentobject.CreatePropertyObject(_JoinParent.PDW.PD.Name, _JoinParent.SQLObject.GetType)
                        End If
                        setCurrentvalues(dr, curobj)
                        If bsetprop Then
                            _JoinParent.PDW.PD.SetValue(parentobject, curobj)
                        Else
                            SetParentforlistObject(parentobject, dr, curobj)
                            If lst IsNot Nothing Then lst.Add(curobj)
                        End If
                    Else
                        ' For a known key the stored instance is reused, and a single-object
                        ' property of the parent is pointed at it. A list child whose key was
                        ' already built is not added to any list again.
                        curobj = pkr.SQLOBJ
                        If _JoinParent.PDW.ptyp = Ptypes.SQLOBJ Then
                            oldval = _JoinParent.PDW.PD.GetValue(parentobject)
                            If pkr.FoundInHT Then _JoinParent.PDW.PD.SetValue(parentobject, pkr.SQLOBJ)
                        End If
                    End If
                End If
                If curobj IsNot Nothing Then
                    If _JoinParent._lstJoins IsNot Nothing Then
                        For Each ji As JoinInfo In _JoinParent._lstJoins
                            Dim childlst As IList = Nothing
                            ' Only list joins pass curobj's collection, which setCurrentvalues
                            ' created when it was missing.
                            If ji.PDW.ptyp = Ptypes.list Then childlst = ji.PDW.PD.GetValue(curobj)
                            ji._ColinfoBuilder.Buildobject(dr, curobj, childlst)
                        Next
                    End If
                    If curobj.PrimaryKey IsNot Nothing Then
                        If Not HT.ContainsKey(curobj.PrimaryKey) Then Return curobj
                    End If
                End If
                Return Nothing
            End Function

            ''' <summary>
            ''' Reads the key from this node's possibly numbered key column and looks it up in HT,
            ''' unless the key is DBNull.
            ''' </summary>
            Private Function GetPkHtresult(ByVal dr As DataRow) As PkResult
                Dim pkr As New PkResult(dr, pkinfo)
                If Not pkr.PkWasNull Then
                    If HT.ContainsKey(pkr.pk) Then pkr.SQLOBJ = HT(pkr.pk)
                End If
                Return pkr
            End Function

            ''' <summary>
            ''' Classifies a property: SqlObject-typed properties are single join targets, any IList
            ''' is a list, and everything else is a plain column. A type that is both counts as
            ''' SQLOBJ because that test comes first.
            ''' </summary>
            Public Shared Function GetPropType(ByVal pd As ComponentModel.PropertyDescriptor) As Ptypes
                If GetType(SqlObject).IsAssignableFrom(pd.PropertyType) Then
                    Return Ptypes.SQLOBJ
                Else
                    If GetType(IList).IsAssignableFrom(pd.PropertyType) Then
                        Return Ptypes.list
                    Else
                        Return Ptypes.plain
                    End If
                End If
            End Function

            Public Function GetSaveCommand(ByVal obj As SqlObject, ByVal lstprop As IEnumerable(Of String), ByVal excludeprop As String) As SqlClient.SqlCommand
                Dim isInsert As Boolean = False
                If obj.IsNew Then
                    isInsert = True
                Else
                    If _JoinParent.InsertPK Then
                        isInsert = True
                    Else
                        isInsert = False
                    End If
                End If
                ' Refreshes the column list and key info, since this builder may never have been
                ' initialised for a query.
                LocalInit()
                Dim stext As String
                Dim builder As CmdTextBuilderBase
                Dim lst As List(Of ColInfo) = New CMDListBuider(lstprop, excludeprop, Me).GetQualifyingList(LocalList)
                If isInsert Then
                    builder = New InsertBuilderStart(lst, obj)
                    stext = builder.GetCommandText()
                    builder = New InsertValuesBuilder(lst, obj)
                    stext &= " " & builder.GetCommandText()
                Else
                    builder = New UpdateBuilder(lst, pkinfo, obj)
                    stext = builder.GetCommandText()
                End If
                Dim cmd As New SqlClient.SqlCommand(stext)
                For Each ci As ColInfo In lst
                    ColInfo.AddtoCommand(cmd, ci.CmdName(), ci.pdw, obj)
                Next
                ' Only an update needs @PrimaryKey, for its WHERE clause.
                If Not isInsert And Not _JoinParent.InsertPK Then ColInfo.AddtoCommand(cmd, "@PrimaryKey", pkinfo.pdw, obj)
                Return cmd
            End Function

            ''' <summary>
            ''' The key read from one row, plus the object already built for that key, if any.
            ''' </summary>
            Private Class PkResult
                Public SQLOBJ As SqlObject
                Public pk As Object
                Public Sub New(ByVal dr As DataRow, ByVal pkinfo As ColInfo)
                    pk = dr(pkinfo.GetColname)
                End Sub
                Public ReadOnly Property PkWasNull As Object
                    Get
                        Return pk Is DBNull.Value
                    End Get
                End Property
                Public ReadOnly Property FoundInHT As Boolean
                    Get
                        Return SQLOBJ IsNot Nothing
                    End Get
                End Property
                ''' <summary>
                ''' True only for a real key that has no object yet, which is the case that creates
                ''' a new object.
                ''' </summary>
                Public ReadOnly Property NotFoundandNotNull As Boolean
                    Get
                        If pk IsNot DBNull.Value Then
                            If SQLOBJ Is Nothing Then Return True
                        End If
                        Return False
                    End Get
                End Property
            End Class

            ''' <summary>
            ''' Chooses the save columns by priority: an explicit property list first, then a single
            ''' excluded property, then InsertPK, then the default.
            ''' </summary>
            Private Class CMDListBuider
                Public lstprop As IEnumerable(Of String) = Nothing
                Public excludeprop As String = ""
                Public Parent As ColinfoBuilder
                Public Sub New(ByVal lstprop As IEnumerable(Of String), ByVal excludeprop As String, ByVal parent As ColinfoBuilder)
                    Me.lstprop = lstprop
                    Me.excludeprop = excludeprop
                    Me.Parent = parent
                End Sub
                ''' <summary>
                ''' Explicit list: saveable columns whose ColName is listed, matched
                ''' case-sensitively. Exclusion: every saveable column except that ColName, ignoring
                ''' case. InsertPK: every non-list column, including the key. Default: non-list,
                ''' non-key columns.
                ''' </summary>
                Public Function GetQualifyingList(ByVal localdict As Dictionary(Of String, ColInfo)) As List(Of ColInfo)
                    Dim lst As New List(Of ColInfo)
                    If lstprop IsNot Nothing Then
                        For Each ci As ColInfo In localdict.Values
                            If ci.Includeinsave Then
                                If lstprop.Contains(ci.pdw.ColName) Then lst.Add(ci)
                            End If
                        Next
                    ElseIf excludeprop <> "" Then
                        For Each ci As ColInfo In localdict.Values
                            If ci.pdw.ColName.ToUpper <> excludeprop.ToUpper Then
                                If ci.Includeinsave Then lst.Add(ci)
                            End If
                        Next
                    ElseIf Parent._JoinParent.InsertPK Then
                        For Each ci As ColInfo In localdict.Values
                            If Not ci.pdw.ptyp = Ptypes.list Then lst.Add(ci)
                        Next
                    Else
                        For Each ci As ColInfo In localdict.Values
                            If ci.Includeinsave Then lst.Add(ci)
                        Next
                    End If
                    Return lst
                End Function
            End Class

            ''' <summary>
            ''' Renders the preamble, the comma-separated column fragments and the closing text; an
            ''' empty column list leaves just the preamble and the closing text.
            ''' </summary>
            Private MustInherit Class CmdTextBuilderBase
                Protected localList As List(Of ColInfo)
                Protected _obj As SqlObject
                Protected MustOverride Function GetProperty(ByVal ci As ColInfo) As String
                Protected MustOverride ReadOnly Property GetPreamble As String
                Protected MustOverride ReadOnly Property GetPostText As String

                Public Sub New(ByVal localList As List(Of ColInfo), ByVal obj As SqlObject)
                    Me.localList = localList
                    _obj = obj
                End Sub
                Public Function GetCommandText() As String
                    Dim sout As String = GetPreamble & " "
                    Dim i As Integer = 0
                    For Each ci As ColInfo In localList
                        If i > 0 Then sout &= ","
                        sout &= GetProperty(ci)
                        i += 1
                    Next
                    sout = sout & " " & GetPostText
                    Return sout
                End Function
            End Class

            Private Class InsertBuilderStart
                Inherits CmdTextBuilderBase
                Public Sub New(ByVal localList As List(Of ColInfo), ByVal obj As SqlObject)
                    MyBase.New(localList, obj)
                End Sub
                Protected Overrides ReadOnly Property GetPreamble As String
                    Get
                        Return "Insert Into " & _obj.GetTableName & "("
                    End Get
                End Property
                Protected Overrides ReadOnly Property GetPostText As String
                    Get
                        Return ")"
                    End Get
                End Property
                Protected Overrides Function GetProperty(ByVal ci As ColInfo) As String
                    Return ci.RawcolName
                End Function
            End Class

            Private Class InsertValuesBuilder
                Inherits CmdTextBuilderBase
                Public Sub New(ByVal localList As List(Of ColInfo), ByVal obj As SqlObject)
                    MyBase.New(localList, obj)
                End Sub
                Protected Overrides ReadOnly Property GetPreamble As String
                    Get
                        Return "Values ("
                    End Get
                End Property
                Protected Overrides ReadOnly Property GetPostText As String
                    Get
                        ' On the InsertPK branch the text ends after the values. Otherwise the
                        ' statement also selects Scope_Identity(), which returns the identity
                        ' value just inserted.
                        If _obj._Jinfo?.T Then
                            If Not _obj._Jinfo.InsertPK Then
                                Return ");Select Scope_Identity()"
                            Else
                                Return ");"
                            End If
                        Else
                            Return ");Select Scope_Identity()"
                        End If
                    End Get
                End Property
                Protected Overrides Function GetProperty(ByVal ci As ColInfo) As String
                    Return ci.CmdName()
                End Function
            End Class

            Private Class UpdateBuilder
                Inherits CmdTextBuilderBase
                Private pkinfo As ColInfo
                Public Sub New(ByVal localList As List(Of ColInfo), ByVal pkinfo As ColInfo, ByVal obj As SqlObject)
                    MyBase.New(localList, obj)
                    Me.pkinfo = pkinfo
                    _obj = obj
                End Sub
                Protected Overrides ReadOnly Property GetPreamble As String
                    Get
                        Return "Update " & _obj.GetTableName & " SET "
                    End Get
                End Property
                Protected Overrides ReadOnly Property GetPostText As String
                    Get
                        ' The key column is bracketed and matched to the @PrimaryKey parameter
                        ' that GetSaveCommand adds.
                        Return "Where [" & pkinfo.RawcolName & "] = @PrimaryKey"
                    End Get
                End Property
                Protected Overrides Function GetProperty(ByVal ci As ColInfo) As String
                    Return ci.UpdateText
                End Function
            End Class
        End Class

        ''' <summary>
        ''' The alias is read through the object's JoinInfo when the clause is rendered, so the
        ''' object must already be bound to its node, as SqlData and the join constructor ensure.
        ''' </summary>
        Protected Class Orderinfo
            Private prop As String
            Private sqlobj As SqlObject
            Private orderType As String
            Public Sub New(ByVal orderType As String, ByVal sqlobj As SqlObject, ByVal prop As String)
                ' "PrimaryKey", in any letter case, maps to the table's key column name.
                If prop.ToUpper = "PrimaryKey".ToUpper Then
                    Me.prop = sqlobj.PrimaryKeyName
                Else
                    Me.prop = prop
                End If
                Me.sqlobj = sqlobj
                Me.orderType = orderType
            End Sub
            Public ReadOnly Property orderbyClause As String
                Get
                    Return sqlobj._Jinfo.sAlias & "." & prop & " " & orderType
                End Get
            End Property

        End Class
        ''' <summary>
        ''' One property-to-column mapping. Count is the occurrence number of the raw name in the
        ''' joined result and is used to build the numbered column name.
        ''' </summary>
        Public Class ColInfo
            Public Count As Integer = 0
            Public RawcolName As String
            Private _sqlObj As SqlObject
            Public IsPk As Boolean = False
            Public pdw As PDWrap

            ''' <summary>
            ''' Copy kept in the global dictionary, so counting there starts from a separate object.
            ''' </summary>
            Public Sub New(ByVal ci As ColInfo)
                Me.Count = ci.Count
                RawcolName = ci.RawcolName
                _sqlObj = ci._sqlObj
                pdw = ci.pdw
                IsPk = ci.IsPk
            End Sub

            Public Sub New(ByVal parent As SqlObject, ByVal twm As PDWrap)
                pdw = twm
                _sqlObj = parent
                RawcolName = GetRawColumName(pdw, parent)

                If pdw.PD.Name.ToUpper = "PrimaryKey".ToUpper Then
                    IsPk = True
                End If
            End Sub
            ''' <summary>
            ''' Leaves out a property other than PrimaryKey whose column is the table's key, so the
            ''' key is mapped once, and a join-configured property whose source column is the key.
            ''' </summary>
            Public ReadOnly Property AddToLocalDict As Boolean
                Get
                    If pdw.JC Is Nothing Then
                        If RawcolName = _sqlObj.PrimaryKeyName Then
                            If pdw.PD.Name.ToUpper <> "PrimaryKey".ToUpper Then
                                Return False
                            End If
                        End If
                    Else
                        If pdw.JC.SourceCol = _sqlObj.PrimaryKeyName Then
                            Return False
                        Else
                            Return True
                        End If
                    End If

                    Return True
                End Get
            End Property
            ''' <summary>
            ''' Saves skip list properties and the key column; an update uses the key only in its
            ''' WHERE clause.
            ''' </summary>
            Public ReadOnly Property Includeinsave As Boolean
                Get
                    If pdw IsNot Nothing AndAlso pdw.ptyp <> Ptypes.list AndAlso IsPk = False Then Return True
                    Return False
                End Get
            End Property
            ''' <summary>
            ''' Plain properties take the raw cell value, DBNull included; other properties only get
            ''' a new instance when they are empty.
            ''' </summary>
            Public Sub SetObject(ByVal curobj As SqlObject, ByVal pdw As PDWrap, ByVal dr As DataRow)
                If pdw.ptyp = Ptypes.plain Then
                    pdw.PD.SetValue(curobj, dr(GetColname))
                Else
                    If pdw.PD.GetValue(curobj) Is Nothing Then
                        pdw.PD.SetValue(curobj, Activator.CreateInstance(pdw.PD.PropertyType))
                    End If
                End If
            End Sub
            ''' <summary>
            ''' Returns the cell value. For DBNull it returns the given default, or, when that is
            ''' Nothing, a type-based default from GetDefaultvalue.
            ''' </summary>
            Public Function GetActualColVal(ByVal dr As DataRow, ByVal defaultval As Object) As Object
                Dim i As Object = dr(GetColname)
                If Not TypeOf i Is DBNull Then Return i
                If defaultval Is Nothing Then Return GetDefaultvalue(dr)

                Return defaultval
            End Function

            ''' <summary>
            ''' Writes a value into this column of the row; Nothing is written as DBNull.
            ''' </summary>
            Friend Sub SetRowValue(ByVal dr As DataRow, ByVal value As Object)
                If value Is Nothing Then
                    dr(GetColname) = DBNull.Value
                Else
                    Dim s As SqlObject = TryCast(value, SqlObject)
                    If s?.T Then
                        dr(GetColname) = s.PrimaryKey
                    Else
                        dr(GetColname) = value
                    End If


                End If

            End Sub
            ''' <summary>
            ''' Defaults by column type: an empty string, the library's empty date, an empty byte
            ''' array, and 0 for anything else.
            ''' </summary>
            Private Function GetDefaultvalue(ByVal dr As DataRow) As Object
                Dim col As DataColumn = dr.Table.Columns(GetColname)
                If col.DataType Is GetType(String) Then Return ""
                If col.DataType Is GetType(Date) Then Return GPI.Dates.Standard.EMPTYDATE
                If col.DataType Is GetType(Byte()) Then
                    Return New Byte() {}
                End If
                Return 0
            End Function

            ''' <summary>
            ''' An object property maps to PDW.JC.SourceCol when PDW.JC is set, otherwise to the
            ''' referenced type's key name. PrimaryKey maps to this table's key name, and anything
            ''' else to its XProp field's value.
            ''' </summary>
            Public Function GetRawColumName(ByVal pdw As PDWrap, ByVal parent As SqlObject) As String
                Dim SourceColname As String = ""
                If pdw.ptyp = Ptypes.SQLOBJ Then
                    If pdw.JC IsNot Nothing Then
                        SourceColname = pdw.JC.SourceCol
                    Else
                        Dim s As SqlObject = Activator.CreateInstance(pdw.PD.PropertyType)
                        SourceColname = s.PrimaryKeyName
                    End If
                End If
                If SourceColname <> "" Then Return SourceColname
                If pdw.PD.Name.ToUpper = "PrimaryKey".ToUpper Then
                    Return parent.PrimaryKeyName
                Else
                    Return pdw.ColName
                End If
            End Function


            ''' <summary>
            ''' Called on the global entry. The new count is also written into the local column so
            ''' that its GetColname matches the result column.
            ''' </summary>
            Public Sub IncCount(ByVal ci As ColInfo)
                Count += 1
                ci.Count = Me.Count
            End Sub
            ''' <summary>
            ''' Example: RawcolName Name with Count 0 reads "Name", and with Count 2 reads "Name2".
            ''' </summary>
            Public ReadOnly Property GetColname As String
                Get
                    If Count = 0 Then
                        Return RawcolName
                    Else
                        Return RawcolName & Count
                    End If
                End Get
            End Property
            Public Function CmdName() As String
                Return "@" & RawcolName
            End Function

            Public ReadOnly Property UpdateText As String
                Get
                    Return RawcolName & " = " & CmdName()
                End Get
            End Property

            ''' <summary>
            ''' Logs the object's type name and the property name along with the exception, when a
            ''' debug sink is present.
            ''' </summary>
            Private Shared Sub Writex(Ex As Exception, pdw As PDWrap, objParent As SqlObject)
                Dim sout As String = ""
                If objParent IsNot Nothing Then
                    sout &= objParent.GetType.Name
                End If
                If pdw IsNot Nothing Then sout &= " " & pdw.PDName

                ADebug.DebugBase.Current?.WriteEX("GetCommandValue  " & sout, Ex)
            End Sub
            ''' <summary>
            ''' Read and conversion errors are logged, not thrown, and the value obtained so far is
            ''' returned. Nothing becomes DBNull, enums become Integer, dates before FIRSTSQLDATE
            ''' become EMPTYDATE, and SqlObject references become their keys.
            ''' </summary>
            Public Shared Function GetCommandValue(ByVal pdw As PDWrap, ByVal objParent As SqlObject) As Object
                Dim Objout As Object = Nothing
                Try
                    Objout = pdw.PD.GetValue(objParent)
                Catch ex As Exception
                    Writex(ex, pdw, objParent)
                End Try

                Try
                    If Objout Is Nothing Then
                        Objout = DBNull.Value
                    ElseIf Objout.GetType.IsEnum Then
                        Dim i As Integer = Objout
                        Objout = i
                    Else
                        If Objout.GetType Is GetType(Date) Then
                            If Objout < GPI.Dates.Standard.FIRSTSQLDATE Then
                                Objout = GPI.Dates.Standard.EMPTYDATE
                            End If

                        End If
                        Dim o As SqlObject = TryCast(Objout, SqlObject)
                        If o IsNot Nothing Then
                            Objout = o.PrimaryKey
                        End If
                    End If
                Catch ex As Exception
                    Writex(ex, pdw, objParent)
                End Try
                Return Objout
            End Function

            ''' <summary>
            ''' Byte arrays are typed as Image explicitly; for other values the parameter infers its
            ''' SQL type from the value.
            ''' </summary>
            Public Shared Sub AddtoCommand(ByVal cmd As SqlClient.SqlCommand, ByVal CmdName As String, ByVal pdw As PDWrap, ByVal value As SqlObject)
                Dim s = GetCommandValue(pdw, value)
                If pdw.PD.PropertyType Is GetType(Byte()) Then
                    Dim prm As New SqlClient.SqlParameter(CmdName, s)
                    prm.SqlDbType = SqlDbType.Image
                    cmd.Parameters.Add(prm)
                Else
                    cmd.Parameters.Add(New SqlClient.SqlParameter(CmdName, s))
                End If

            End Sub

        End Class

        Protected MustInherit Class ParamaterBuilderbase
            Protected index As Integer
            Public valueOBj As Object
            Protected preOperator As String
            Protected _parentSqlObj As SqlObject
            Public Sub New(ByVal sqlobj As SqlObject)
                _parentSqlObj = sqlobj
            End Sub
            Public MustOverride Function GetFullSQLClause() As String
            Public MustOverride Function sqlclause() As String


            ''' <summary>
            ''' Takes the shared counter by reference, keeps its current value and advances it by
            ''' one, so each clause claims one number.
            ''' </summary>
            Public Overridable Sub SetIndex(ByRef index As Integer)
                Me.index = index
                index += 1
            End Sub
            ''' <summary>
            ''' Nothing becomes DBNull, enums become Integer, and SqlObject references become their
            ''' primary key, so an object can be used directly as a filter value.
            ''' </summary>
            Protected Overridable Sub SetValueOBJ(ByVal value As Object)
                If value Is Nothing Then
                    valueOBj = DBNull.Value
                ElseIf value.GetType.IsEnum Then
                    Dim i As Integer = value
                    valueOBj = i
                Else
                    Dim s As SqlObject = TryCast(value, SqlObject)

                    If s IsNot Nothing Then
                        valueOBj = s.PrimaryKey
                    Else
                        valueOBj = value
                    End If
                End If

            End Sub

            ''' <summary>
            ''' Column part of a clause: the referenced type's key name for a SqlObject-typed
            ''' property, the bracketed table key name for "PrimaryKey", or the property name as
            ''' given.
            ''' </summary>
            Protected Overridable Function GetPreOperator(ByVal prop As String, Optional ByVal value As Object = Nothing) As String
                Dim s As String = ""
                If _parentSqlObj IsNot Nothing Then
                    Dim pdw As PDWrap = InitOld.TWMHolder.Inst.GetPDW(_parentSqlObj.GetTypeLookup, prop)
                    If pdw.ptyp = Ptypes.SQLOBJ Then
                        Dim sb As SqlObject = Activator.CreateInstance(pdw.PD.PropertyType)
                        s = sb.PrimaryKeyName
                    End If
                End If

                If s = "" Then
                    If prop.ToUpper = "PrimaryKey".ToUpper Then
                        s = "[" & _parentSqlObj.PrimaryKeyName & "]"
                    Else
                        s = prop
                    End If
                End If
                Return s
            End Function
            ''' <summary>
            ''' A value that is still Nothing is sent as DBNull.
            ''' </summary>
            Protected Overridable Function GetCmdPmtr(index As Integer) As SqlClient.SqlParameter

                If valueOBj Is Nothing Then valueOBj = DBNull.Value
                Return New SqlClient.SqlParameter(ParamaterName(index), valueOBj)
            End Function
            Public Overridable Function AddToCommand(ByVal cmd As SqlClient.SqlCommand) As SqlClient.SqlCommand
                cmd.Parameters.Add(GetCmdPmtr(index))
                Return cmd
            End Function
            Protected Overridable Function ParamaterName(ByVal index As Integer) As String
                Return "@value" & index
            End Function

        End Class
        Protected Class UpdateInfo
            Inherits ParamaterBuilderbase
            Private _supdate As String = ""
            Public Sub New(ByVal sqlobj As SqlObject, ByVal supdate As String)
                MyBase.New(sqlobj)
                _supdate = supdate
            End Sub


            Public Sub New(ByVal sqlobj As SqlObject, ByVal prop As String, ByVal value As Object)
                MyBase.New(sqlobj)
                preOperator = GetPreOperator(prop, value)
                SetValueOBJ(value)
            End Sub
            Public Overrides Function AddToCommand(cmd As SqlClient.SqlCommand) As SqlClient.SqlCommand
                ' Raw SET fragments carry no placeholder, so they add no parameter.
                If _supdate = "" Then cmd.Parameters.Add(GetCmdPmtr(index))
                Return cmd
            End Function
            Public Overrides Function GetFullSQLClause() As String
                ' Other updates render as "alias.col = @valueN", for example "Orders.Status =
                ' @value0" on a root without joins.
                If _supdate <> "" Then Return _supdate

                If index > 0 Then
                    Return sqlclause() & ParamaterName(index)
                Else
                    Return sqlclause() & ParamaterName(index)
                End If

            End Function

            Public Overrides Function sqlclause() As String
                Return _parentSqlObj._Jinfo.sAlias() & "." & preOperator & " = "
            End Function
        End Class
        ''' <summary>
        ''' sOperator holds the comparison, or IS NULL or IS NOT NULL when the value was Nothing.
        ''' </summary>
        Protected MustInherit Class WhereBase
            Inherits ParamaterBuilderbase
            Protected sOperator As String
            Public Sub New(ByVal sqlobj As SqlObject)
                MyBase.New(sqlobj)

            End Sub

        End Class
        Protected Class WhereInfo
            Inherits WhereBase
            Private _wherestr As String = ""
            Public Sub New(ByVal wherestr As String, sqlobj As SqlObject)
                MyBase.New(sqlobj)
                _wherestr = wherestr
            End Sub

            ''' <summary>
            ''' A Nothing value becomes DBNull, and the operator is rewritten: "=" becomes IS NULL
            ''' and any other operator becomes IS NOT NULL.
            ''' </summary>
            Public Sub New(ByVal sOperator As String, ByVal sqlobj As SqlObject, ByVal prop As String, ByVal value As Object)
                MyBase.New(sqlobj)
                Me.valueOBj = value
                Me.sOperator = sOperator
                preOperator = GetPreOperator(prop, value)
                SetValueOBJ(value)
                If value Is Nothing Then
                    If sOperator = "=" Then
                        Me.sOperator = "IS NULL"
                    Else
                        Me.sOperator = "IS NOT NULL"
                    End If
                End If


            End Sub

            ''' <summary>
            ''' Raw conditions leave valueOBj as Nothing and so add no parameter.
            ''' </summary>
            Public Overrides Function AddToCommand(cmd As SqlClient.SqlCommand) As SqlClient.SqlCommand
                If valueOBj IsNot Nothing Then cmd.Parameters.Add(GetCmdPmtr(index))
                Return cmd
            End Function
            Public Overrides Function GetFullSQLClause() As String
                If _wherestr = "" Then
                    If valueOBj IsNot Nothing Then
                        If Not TypeOf valueOBj Is DBNull Then
                            Return sqlclause() & " " & ParamaterName(index)

                        Else
                            Return sqlclause() & " "
                        End If
                    Else
                        Return sqlclause() & " "
                    End If
                Else
                    Return _wherestr
                End If

            End Function

            Public Overrides Function sqlclause() As String
                Return _parentSqlObj._Jinfo.sAlias & "." & preOperator & " " & sOperator
            End Function

        End Class
        ''' <summary>
        ''' Each list item gets its own numbered parameter. Enum items are stored as Integer and
        ''' other items unchanged.
        ''' </summary>
        Protected Class WhereinInfo
            Inherits WhereBase
            Private Lstvalue As New List(Of Object)
            Public Sub New(sqlobj As SqlObject, ByVal prop As String, ByVal lst As IEnumerable)
                MyBase.New(sqlobj)
                For Each oitem In lst
                    If oitem.GetType().IsEnum Then
                        Dim k As Integer = oitem
                        Lstvalue.Add(k)
                    Else
                        Lstvalue.Add(oitem)

                    End If
                Next
                preOperator = GetPreOperator(prop, sqlobj)

            End Sub

            ''' <summary>
            ''' Reserves one number per item. Starting at 3 with two items claims 3 and 4 and leaves
            ''' the counter at 5; an empty list reserves none.
            ''' </summary>
            Public Overrides Sub SetIndex(ByRef index As Integer)
                Me.index = index
                For Each ov In Lstvalue
                    index += 1
                Next

            End Sub
            Public Overrides Function GetFullSQLClause() As String
                Dim sout As String = ""
                If Lstvalue?.Count > 0 Then
                    sout = sqlclause() & "("
                    Dim i As Integer = index
                    For Each oitem In Lstvalue
                        If i = index Then
                            sout &= ParamaterName(i)
                        Else
                            sout &= "," & ParamaterName(i)
                        End If
                        i += 1
                    Next
                    sout &= ") "
                End If


                Return sout

            End Function
            ''' <summary>
            ''' Adds the item parameters in list order, under the same numbers GetFullSQLClause
            ''' used.
            ''' </summary>
            Public Overrides Function AddToCommand(cmd As SqlClient.SqlCommand) As SqlClient.SqlCommand
                Dim newCmd As SqlClient.SqlCommand = cmd
                Dim i As Integer = index
                If Lstvalue IsNot Nothing Then
                    For Each oitem In Lstvalue
                        newCmd.Parameters.Add(New SqlClient.SqlParameter(ParamaterName(i), oitem))
                        i += 1
                    Next
                End If
                newCmd = Nothing
                Return cmd
            End Function
            Public Overrides Function sqlclause() As String
                Return _parentSqlObj._Jinfo.sAlias & "." & preOperator & " in "
            End Function

        End Class

    End Class

    ''' <summary>
    ''' Generic node, created by SqlData(Of t), whose row builder creates top-level objects as t
    ''' rather than from the runtime type of the node's object.
    ''' </summary>
    Public Class JoinInfo(Of t As SqlObject)
        Inherits JoinInfo
        Public Sub New(parent As SqlObject)
            MyBase.New(parent)
        End Sub

        Protected Overrides Function GetNewColBuilder(Optional ByVal ji As JoinInfo = Nothing) As ColinfoBuilder
            If ji Is Nothing Then
                Return New CIBuilder(Me)
            Else
                Return New CIBuilder(ji)
            End If
        End Function

        Public Class CIBuilder
            Inherits ColinfoBuilder
            Public Sub New(ByVal parent As JoinInfo)
                MyBase.New(parent)
            End Sub
            ''' <summary>
            ''' Uses t's parameterless constructor for each new top-level row object.
            ''' </summary>
            Protected Overrides Function CreatInstanceOfTopLevelObject() As SqlObject
                Return CType(Activator.CreateInstance(Of t), SqlObject)
            End Function
        End Class
    End Class
End Class
