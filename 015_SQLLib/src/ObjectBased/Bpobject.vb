' Maps business objects to SQL Server tables and builds the SQL that reads and writes them. A
' Bpobject subclass pairs with a BPHolder whose public BuilderProp fields, found by reflection and
' cached by property name, yield INSERT and UPDATE text and parameters. BPQuery and its subclasses
' collect WHERE, ORDER BY and JOIN clauses, and GetComand numbers joins, parameters and repeated
' result columns before writing the text. Loaders then walk the DataTable, keeping one object per
' distinct key and passing each row to the joins, whose ParentProp, DictProp and ListProp entries
' attach related objects or collections.
Imports SQLLib.Common
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports GPI
Imports Debugger
Imports DORMERIX.Objects
Namespace ObjectBased
''' <summary>
''' Base for mapped objects. A subclass names its table and key column, supplies a holder through
''' GetNewBPholder, and moves values in and out of its properties through the abstract accessors.
''' This class adds key handling, copying, equality and the holder binding that queries rely on.
''' </summary>
Public MustInherit Class Bpobject
    Inherits ValidityObject
    Implements GPI.IPK, IdrObject, IDbCloneable
    ''' <summary>
    ''' Holder bound to this object. SetQueryPropHolder fills it only while it is empty, so the
    ''' first holder assigned stays for the object's lifetime, whether a loading query or the lazy
    ''' PropHolder getter supplied it.
    ''' </summary>
    Protected _QueryBPH As BPHolder
    ''' <summary>
    ''' Free slot for caller data. Nothing in this class reads it.
    ''' </summary>
    Public Tag As Object
    ''' <summary>
    ''' These two read and write the property a BuilderProp names. DBCopymeToTarget pairs them to
    ''' copy values between two Bpobjects without reflection.
    ''' </summary>
    Public MustOverride Function GetvalueFromProperty(bp As BuilderProp) As Object
    Public MustOverride Sub SetPropertyValue(bp As BuilderProp, obj As Object)

    ''' <summary>
    ''' Gives the value sent as the SQL parameter for a property when GetInsertcommand and
    ''' GetUpdateSavecommand build their commands.
    ''' </summary>
    Friend MustOverride Function GetDBObject(prop As BuilderProp) As Object

    ''' <summary>
    ''' Used verbatim in generated SQL text: in INSERT, UPDATE, FROM and JOIN clauses.
    ''' </summary>
    Public MustOverride ReadOnly Property GetTableName() As String

    Public MustOverride ReadOnly Property PrimaryKeyName() As String

    ''' <summary>
    ''' Tri-state insert flag. NotSet lets ShouldInsert fall back to checking the key.
    ''' </summary>
    Dim _insertstat As InsertStat = InsertStat.NotSet


    ''' <summary>
    ''' Creates a fresh holder for this type. PropHolder calls it once, lazily, and the shared query
    ''' factories call it so that each new query starts with its own holder.
    ''' </summary>
    Public MustOverride Function GetNewBPholder() As BPHolder

    ''' <summary>
    ''' Lists each mapped property's result-set column name, including any numeric suffix a join has
    ''' given it.
    ''' </summary>
    Public Overridable ReadOnly Property ColumnNames As IEnumerable(Of String) Implements IdrObject.ColumnNames
        Get
            Return PropHolder.ColumnNames
        End Get
    End Property
    ''' <summary>
    ''' Compares the plain mapped values of this object and objtarget. At the first difference
    ''' serror receives a message naming the property and both values, and the result is False.
    ''' </summary>
    Public Function CompareDBPlainProperties(objtarget As Bpobject, ByRef serror As String) As Boolean
        With PropHolder
            Return .CompareDBPlainProperties(Me, objtarget, serror)
        End With
    End Function

    ''' <summary>
    ''' Forwards the change notification by property name, because BuilderProp.ToString returns that
    ''' name.
    ''' </summary>
    Public Overridable Sub OnValueChanged(prop As BuilderProp)
        MyBase.OnValueChanged(prop.ToString)
    End Sub
    ''' <summary>
    ''' Returns the holder's key entry, which is found under the literal name PrimaryKey rather than
    ''' under the key column's name.
    ''' </summary>
    Public ReadOnly Property PrimaryKeyProp As Bpobject.BuilderProp
        Get
            Return PropHolder.BpFind("PrimaryKey")
        End Get
    End Property
    ''' <summary>
    ''' Default indexer, so obj("Name") looks up the holder's BuilderProp by property name. It gives
    ''' Nothing when no field maps that name.
    ''' </summary>
    Default Public ReadOnly Property BpFind(propName As String) As Bpobject.BuilderProp
        Get
            Return PropHolder.BpFind(propName)
        End Get
    End Property
    ''' <summary>
    ''' Both factories build the query on this object's own holder, so the query shares its cached
    ''' BuilderProp instances. The shared BPQuery factories instead start from a new holder.
    ''' </summary>
    Public Function GetNewUpdatequery() As Updatequery
        Return New Updatequery(PropHolder)
    End Function
    Public Function GetNewSelectquery() As SelectQuery
        Return New SelectQuery(PropHolder)
    End Function
    ''' <summary>
    ''' An object counts as new while its key is Nothing or equals 0. For example, a key of 17 means
    ''' the object has already been stored.
    ''' </summary>
    Public ReadOnly Property IsNew As Boolean Implements IDbCloneable.IsNew
        Get
            If PrimaryKey Is Nothing Then Return True
            If PrimaryKey = 0 Then Return True
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Copies each mapped property, key included, from this object to Target. A Bpobject target
    ''' takes the values through its SetPropertyValue. Any other type is written by reflection to
    ''' the property of the same name, so such a target needs a property for each mapped name;
    ''' otherwise piC(bp.pr) returns Nothing.
    ''' </summary>
    Public Overridable Sub DBCopymeToTarget(Target As IDbCloneable) Implements IDbCloneable.DBCopymeToTarget
        If Target Is Nothing Then Exit Sub

        Dim tarbp As Bpobject = TryCast(Target, Bpobject)
        If tarbp IsNot Nothing Then

            ' Getdict with no property list returns the whole cached dictionary, which holds the
            ' PrimaryKey entry as well.
            For Each bp In PropHolder.Getdict(Nothing, Nothing, False).Values
                Dim obj = GetvalueFromProperty(bp)
                tarbp.SetPropertyValue(bp, obj)
            Next


        Else
            Dim piC As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Target.GetType)
            For Each bp In PropHolder.Getdict(Nothing, Nothing, False).Values
                Dim obj = GetvalueFromProperty(bp)
                piC(bp.pr).SetValue(Target, obj)
            Next
        End If

    End Sub
    ''' <summary>
    ''' Creates an instance of the runtime type through its public parameterless constructor, then
    ''' fills it through DBCopymeToTarget.
    ''' </summary>
    Public Overridable Function DBcloneMe() As IDbCloneable Implements IDbCloneable.DBcloneMe

        Dim clone = Activator.CreateInstance(Me.GetType)
        DBCopymeToTarget(CType(clone, IDbCloneable))
        Return CType(clone, IDbCloneable)

    End Function

    ''' <summary>
    ''' Returns a new list of the holder's BuilderProps, with the PrimaryKey entry included.
    ''' </summary>
    Public Overridable Function GetProplist() As List(Of BuilderProp)
        Return PropHolder.Getdict(Nothing, Nothing, False).Values.ToList
    End Function
    ''' <summary>
    ''' Supplies the fallback value used when a column is missing or null. For example, a DateTime
    ''' property gets 1900-01-01, a String gets an empty string and a Boolean gets False. A type not
    ''' listed, such as Nullable(Of Integer), gets the supplied defaultvalue.
    ''' </summary>
    Public Overridable Function GetDefaultValue(PropType As Type, Optional defaultvalue As Object = Nothing) As Object
        'Check if type is enum
        If PropType.IsEnum Then Return 0


        If PropType Is GetType(Boolean) Then Return False
        If PropType Is GetType(Integer) Then Return 0
        If PropType Is GetType(Long) Then Return 0
        If PropType Is GetType(String) Then Return ""
        If PropType Is GetType(Double) Then Return 0
        If PropType Is GetType(Single) Then Return 0
        If PropType Is GetType(DateTime) Then Return New Date(1900, 1, 1)
        If PropType Is GetType(Byte()) Then Return Nothing

        'handle case of nullable enum types
        Dim undertype As Type = Nullable.GetUnderlyingType(PropType)
        If undertype IsNot Nothing AndAlso undertype.IsEnum Then Return 0


        Return defaultvalue

    End Function
    ''' <summary>
    ''' Creates the object stored in a related property. For a generic type such as List(Of Item) or
    ''' Dictionary(Of Integer, Item) it creates the last generic argument, Item, so collection
    ''' properties yield their element type.
    ''' </summary>
    Public Overridable Function CreatePropertyObject(spop As String, PropType As Type) As Object
        Dim genas = PropType.GetGenericArguments
        If genas.Count > 0 Then Return Activator.CreateInstance(genas.Last)
        Return Activator.CreateInstance(PropType)
    End Function

    ''' <summary>
    ''' Key value, held as Object so any column type fits. GetHashtable and GetObjectList assign it
    ''' from the key column before they check for repeated rows.
    ''' </summary>
    Public Overridable Property PrimaryKey As Object Implements IPK.PrimaryKey

    ''' <summary>
    ''' Overrides the default insert decision. Once this has been called, ShouldInsert no longer
    ''' looks at the key.
    ''' </summary>
    Public Sub SetShouldInsert(bshould As Boolean)
        If bshould = True Then
            _insertstat = InsertStat.ShouldInsert
        Else
            _insertstat = InsertStat.DoNotInsert
        End If
    End Sub
    ''' <summary>
    ''' Without an explicit setting, an object whose key is Nothing should be inserted. A key of 0
    ''' still returns False here, unlike IsNew.
    ''' </summary>
    Public Overridable ReadOnly Property ShouldInsert As Boolean
        Get
            If _insertstat = InsertStat.NotSet Then
                If PrimaryKey Is Nothing Then Return True Else Return False
            End If
            Return _insertstat = InsertStat.ShouldInsert

        End Get
    End Property
    ''' <summary>
    ''' Binds the holder once and points it back at this object as its parent, so this instance
    ''' becomes the holder's prototype. Later calls with another holder are ignored.
    ''' </summary>
    Friend Sub SetQueryPropHolder(bph As BPHolder)
        If _QueryBPH Is Nothing Then
            _QueryBPH = bph
            _QueryBPH.SetparentObject(Me)
        End If
    End Sub
    ''' <summary>
    ''' Creates and binds the holder on first access through GetNewBPholder.
    ''' </summary>
    Public Overridable ReadOnly Property PropHolder As BPHolder
        Get

            If _QueryBPH Is Nothing Then SetQueryPropHolder(GetNewBPholder)

            Return _QueryBPH
        End Get
    End Property
    ''' <summary>
    ''' Does nothing here. Subclasses that fill themselves from a result row override it, and the
    ''' query loaders call it once per new key, passing the query's holder.
    ''' </summary>
    Public Overridable Sub SetDataRow(dr As DataRow, bph As BPHolder) Implements IdrObject.SetDataRow
    End Sub


    ''' <summary>
    ''' Two objects are equal when they have the same runtime type and equal non-Nothing keys. If
    ''' both keys are Nothing, or both are set but differ, the base Equals decides. One set key
    ''' against one Nothing key gives False. GetObjectList relies on this through List.IndexOf to
    ''' spot repeated keys.
    ''' </summary>
    Public Overrides Function Equals(obj As Object) As Boolean
        If obj.GetType IsNot Me.GetType Then Return False
        Dim bpo As Bpobject = TryCast(obj, Bpobject)
        If bpo.PrimaryKey IsNot Nothing Then
            If PrimaryKey IsNot Nothing Then

                ' The comparison is late-bound because both keys are Object, so a boxed Integer 5
                ' and a boxed Long 5 compare equal.
                If bpo.PrimaryKey = PrimaryKey Then
                    Return True
                End If
            Else
                Return False
            End If
        Else
            If PrimaryKey IsNot Nothing Then Return False
        End If
        Return MyBase.Equals(obj)
    End Function
    Protected Overridable ReadOnly Property SubTypeName As String
        Get
            Return "lProp"
        End Get
    End Property
    ''' <summary>
    ''' Type used for lookups. It defaults to the runtime type.
    ''' </summary>
    Public Overridable ReadOnly Property GetTypeLookup As Type
        Get
            Return Me.GetType
        End Get
    End Property

    ''' <summary>
    ''' When False, inserts leave the key column out and append SELECT SCOPE_IDENTITY() so that the
    ''' database-generated key comes back. When True, the key is written as a column and parameter
    ''' like any other.
    ''' </summary>
    Public Property IncludePKInInsert As Boolean


    ''' <summary>
    ''' Per-type catalogue of mapped properties. Subclasses declare public BuilderProp fields. The
    ''' holder finds them by reflection, binds each one to its property descriptor and to a
    ''' prototype parent object, and builds SQL fragments from them.
    ''' </summary>
    Public Class BPHolder

        ''' <summary>
        ''' Cache keyed by property name. It is rebuilt whenever it holds fewer entries than
        ''' _dictcount.
        ''' </summary>
        Protected _dict As Dictionary(Of String, BuilderProp)
        ''' <summary>
        ''' Key entry, stored under the name PrimaryKey. Because it is itself a public BuilderProp
        ''' field, the reflection scan picks it up too, so it also appears in the dictionary.
        ''' </summary>
        Public PrimaryKey As BuilderProp

        Protected _stype As Type
        ''' <summary>
        ''' Prototype instance of the mapped type, which supplies table and key names.
        ''' GetaParentObject creates it on demand.
        ''' </summary>
        Protected _parentObj As Bpobject
        Protected _Properties As PropertyDescriptorCollection
        ''' <summary>
        ''' Number of BuilderProp fields counted at construction. It is used to detect an incomplete
        ''' cache.
        ''' </summary>
        Private _dictcount As Integer
        ''' <summary>
        ''' Creates the key entry and binds it to a prototype parent, which may create an instance
        ''' of stype and bind it back to this holder. Then it caches the type's property descriptors
        ''' and counts the mapped fields.
        ''' </summary>
        Sub New(stype As Type)
            _stype = stype
            PrimaryKey = New BuilderProp("PrimaryKey")
            PrimaryKey.SetParentobjType(stype)
            PrimaryKey.SetparentObject(GetaParentObject)
            _Properties = TypeDescriptor.GetProperties(stype)
            _dictcount = Getdictcount()
        End Sub
        Friend ReadOnly Property Stype As Type
            Get
                Return _stype
            End Get
        End Property

        ''' <summary>
        ''' Counts the public fields of this holder's runtime type whose current value is a
        ''' BuilderProp. Each one is tagged with the mapped type so that its descriptor can be
        ''' resolved later.
        ''' </summary>
        Public Overridable Function Getdictcount() As Integer
            Dim lstmbi = Me.GetType.GetMembers
            Dim bp As BuilderProp
            Dim dictcount As Integer
            For Each mbi In lstmbi
                Dim fio = TryCast(mbi, System.Reflection.FieldInfo)
                If fio IsNot Nothing Then
                    bp = TryCast(fio.GetValue(Me), BuilderProp)
                    If bp IsNot Nothing Then
                        dictcount += 1
                        bp.SetParentobjType(_stype)
                    End If
                End If

            Next
            Return dictcount
        End Function
        ''' <summary>
        ''' Builds a new name-to-BuilderProp map from the same public fields. Each entry gets the
        ''' descriptor of the same-named property on the mapped type, the mapped type itself, and a
        ''' parent object. When two fields share a name, the first one found wins.
        ''' </summary>
        Public Overridable Function GetNewdict(Optional po As Bpobject = Nothing) As Dictionary(Of String, BuilderProp)
            Dim dictx As New Dictionary(Of String, BuilderProp)

            Dim lstmbi = Me.GetType.GetMembers
            Dim bp As BuilderProp
            Dim strkey As String
            For Each mbi In lstmbi
                Dim fio = TryCast(mbi, System.Reflection.FieldInfo)
                If fio IsNot Nothing Then
                    bp = TryCast(fio.GetValue(Me), BuilderProp)
                    If bp IsNot Nothing Then
                        strkey = bp.pr

                        bp.SetPd(_Properties(strkey))
                        If po IsNot Nothing Then
                            bp.SetparentObject(po)
                        End If
                        bp.SetParentobjType(_stype)
                        ' Rebinding to the prototype happens last, so each entry ends up bound to
                        ' the prototype even when po was given.
                        bp.SetparentObject(GetaParentObject)
                        If dictx.ContainsKey(strkey) = False Then dictx.Add(strkey, bp)
                    Else
                        bp = Activator.CreateInstance(fio.FieldType)
                    End If
                End If

            Next
            Return dictx
        End Function
        ''' <summary>
        ''' Result-set column names. They carry a numeric suffix once UpdateColumNames has assigned
        ''' one.
        ''' </summary>
        Public ReadOnly Property ColumnNames As IEnumerable(Of String)
            Get
                Dim lst As New List(Of String)
                For Each prop In Getdict.Values
                    lst.Add(prop.DrColumnName)
                Next
                Return lst
            End Get
        End Property
        ''' <summary>
        ''' Maps names to cached entries and skips names with no entry. It reads _dict directly, so
        ''' the cache has to be built first.
        ''' </summary>
        Public Function GetListBP(lst As IEnumerable(Of String)) As List(Of BuilderProp)
            Dim lstbp As New List(Of BuilderProp)
            For Each str As String In lst
                If _dict.ContainsKey(str) Then
                    lstbp.Add(_dict(str))
                End If
            Next
            Return lstbp
        End Function
        ''' <summary>
        ''' Only entries whose type is exactly BuilderProp are compared, so ParentProp, DictProp and
        ''' ListProp references are left out. The first difference is reported as, for example, "Age
        ''' source 3 target 4".
        ''' </summary>
        Public Function CompareDBPlainProperties(objSource As Bpobject, objtarget As Bpobject, ByRef serror As String) As Boolean
            If _dict.Count = 0 Then serror = "cannot find class datbase property members" : Return False

            Dim tvsource, tvTarget As Object

            For Each bp In _dict.Values

                If bp.GetType Is GetType(BuilderProp) Then

                    tvsource = bp.PD.GetValue(objSource)
                    tvTarget = bp.PD.GetValue(objtarget)
                    ' An array such as Byte() has no <> operator, so arrays are compared element by element.
                    If If(TypeOf tvsource Is Array OrElse TypeOf tvTarget Is Array, Not StructuralComparisons.StructuralEqualityComparer.Equals(tvsource, tvTarget), tvsource <> tvTarget) Then serror = bp.PD.Name & " source " & Convert.ToString(tvsource) & " target " & Convert.ToString(tvTarget) : Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Indexer that rebuilds the cache when it is missing or short. It throws
        ''' KeyNotFoundException for an unknown name, whereas BpFind returns Nothing.
        ''' </summary>
        Default Public ReadOnly Property Item(sprop As String) As BuilderProp
            Get
                If _dict Is Nothing Then
                    _dict = GetNewdict(GetaParentObject)
                Else
                    If _dict.Count < _dictcount Then
                        _dict = GetNewdict(GetaParentObject)
                    End If
                End If
                Return _dict.Item(sprop)
            End Get
        End Property
        Public ReadOnly Property BpFind(propName As String) As BuilderProp
            Get
                If _dict Is Nothing Then
                    _dict = GetNewdict(GetaParentObject)
                Else
                    If _dict.Count < _dictcount Then
                        _dict = GetNewdict(GetaParentObject)
                    End If
                End If

                If _dict.ContainsKey(propName) Then
                    Return _dict.Item(propName)
                Else
                    Return Nothing
                End If
            End Get
        End Property

        Public Sub SetparentObject(po As Bpobject)
            _parentObj = po
        End Sub
        ''' <summary>
        ''' Returns the prototype parent. On the first call it creates an instance of the mapped
        ''' type and binds this holder to it. A later SetparentObject replaces it.
        ''' </summary>
        Public Function GetaParentObject() As Bpobject
            If _parentObj Is Nothing Then
                _parentObj = Activator.CreateInstance(_stype)
                _parentObj.SetQueryPropHolder(Me)
            End If

            Return _parentObj
        End Function
        ''' <summary>
        ''' With no proplist, returns the cached dictionary itself, key entry included, and
        ''' bincludepk has no effect; callers that change the result change the cache. With a
        ''' proplist, returns a new map of the given BuilderProp instances whose names exist in the
        ''' cache, each name once, plus the key entry when bincludepk is True. For example, {Name,
        ''' Bogus, Name} with bincludepk gives Name and PrimaryKey.
        ''' </summary>
        Public Function Getdict(Optional po As Bpobject = Nothing, Optional proplist As IEnumerable(Of BuilderProp) = Nothing, Optional bincludepk As Boolean = False) As Dictionary(Of String, BuilderProp)

            If _dict Is Nothing Then
                _dict = GetNewdict(GetaParentObject)
            Else
                If _dict.Count < _dictcount Then
                    _dict = GetNewdict(GetaParentObject)
                End If
            End If
            If proplist Is Nothing Then Return _dict
            Dim dictx As New Dictionary(Of String, BuilderProp)
            Dim strkey As String
            For Each bp In proplist
                strkey = bp.pr
                If strkey <> "" Then
                    If _dict.ContainsKey(strkey) Then
                        If dictx.ContainsKey(strkey) = False Then
                            dictx.Add(strkey, bp)
                        End If
                    End If

                End If

            Next

            If bincludepk Then

                If PrimaryKey IsNot Nothing Then
                    strkey = PrimaryKey.pr
                    If dictx.ContainsKey(strkey) = False Then
                        dictx.Add(strkey, PrimaryKey)
                    End If
                End If
            End If

            Return dictx
        End Function
        Public Function GetSaveUpdatestring(parent As Bpobject, dict As Dictionary(Of String, BuilderProp)) As String
            Dim tstr As String = "Update " + parent.GetTableName + " Set "
            Dim pkp As BuilderProp = Nothing


            Dim i As Integer
            For Each prop In dict.Values
                ' Each entry is bound to parent first, so key and reference columns resolve
                ' against this object's table.
                prop.SetparentObject(parent)
                tstr = prop.AddToUpdatestring(i, tstr, parent)
            Next
            If pkp Is Nothing Then pkp = parent.PropHolder.PrimaryKey
            ' The WHERE placeholder comes from the holder's key entry. Its parameter name is @
            ' plus the key column, which matches the key parameter that GetUpdateSavecommand adds.
            tstr = tstr + " Where " + parent.PrimaryKeyName + " = " + pkp(-1)
            Return tstr
        End Function
        Public Function GetInsertstring(parent As Bpobject, dict As Dictionary(Of String, BuilderProp)) As String

            Dim tstr As String = "Insert Into " + parent.GetTableName + "("
            Dim i As Integer
            For Each prop In dict.Values
                prop.SetparentObject(parent)
                If prop.IsPkColumn Then
                    If parent.IncludePKInInsert Then
                        tstr = prop.AddToInsertstring(i, tstr)
                    End If
                Else
                    tstr = prop.AddToInsertstring(i, tstr)
                End If
            Next
            tstr = tstr + " ) "
            tstr = tstr + GetValuesstring(parent, dict)

            If parent.IncludePKInInsert = False Then tstr = tstr + " ; SELECT SCOPE_IDENTITY();"
            Return tstr
        End Function

        ''' <summary>
        ''' Builds the insert command from lstprop, or from all mapped properties when lstprop is
        ''' Nothing. Parameters follow the same rule as the text: the key is skipped unless
        ''' IncludePKInInsert is set, and ParentProp and DictProp entries drop their parameters
        ''' exactly where their columns are left out of the text.
        ''' </summary>
        Public Function GetInsertcommand(po As Bpobject, lstprop As IEnumerable(Of BuilderProp)) As SqlCommand
            Dim cmd As New SqlCommand
            Dim dict As Dictionary(Of String, BuilderProp) = po.PropHolder.Getdict(po, lstprop, False)
            cmd.CommandText = GetInsertstring(po, dict)

            For Each p In dict.Values
                If po.IncludePKInInsert = False Then
                    If p.IsPkColumn = False Then
                        Dim o = po.GetDBObject(p)
                        If o Is Nothing Then o = po.GetDBObject(p)
                        p.AddParamater(o, cmd, po)
                    End If

                Else
                    p.AddParamater(po.GetDBObject(p), cmd, po)
                End If


            Next

            Return cmd
        End Function
        ''' <summary>
        ''' Asks Getdict to include the key, so that the key's parameter exists for the WHERE clause
        ''' even though the SET list skips the key.
        ''' </summary>
        Public Function GetUpdateSavecommand(po As Bpobject, lstprop As IEnumerable(Of BuilderProp)) As SqlCommand
            Dim cmd As New SqlCommand
            Dim dict As Dictionary(Of String, BuilderProp) = po.PropHolder.Getdict(po, lstprop, True)
            cmd.CommandText = GetSaveUpdatestring(po, dict)
            For Each p In dict.Values
                p.AddParamater(po.GetDBObject(p), cmd, po)
            Next

            Return cmd

        End Function

        ''' <summary>
        ''' Writes the Values list: @ plus the property name for each column that the insert column
        ''' list kept.
        ''' </summary>
        Protected Function GetValuesstring(parent As Bpobject, dict As Dictionary(Of String, BuilderProp)) As String
            Dim tstr As String = " Values("
            Dim i As Integer
            For Each prop In dict.Values
                prop.SetparentObject(parent)


                If prop.IsPkColumn Then
                    If parent.IncludePKInInsert Then tstr = prop.AddToValuesstring(i, tstr)
                Else
                    tstr = prop.AddToValuesstring(i, tstr)
                End If

            Next
            tstr = tstr + ")"
            Return tstr
        End Function

        ''' <summary>
        ''' Writes value into the row under the property name when the property is mapped. Nothing
        ''' is written for unknown names.
        ''' </summary>
        Public Sub SetDBvalue(dr As BPDRObject.DataRowEX, value As Object, prop As String)
            Dim dx = Getdict
            If dx.ContainsKey(prop) Then
                dr.Item(prop) = value
            Else
                dx = GetNewdict(Nothing)
            End If
        End Sub
        ''' <summary>
        ''' Delegates to the entry's SetDBValue. That converts objects to keys and enums to Int16,
        ''' and it writes only when the row has the entry's column, suffix included.
        ''' </summary>
        Public Sub SetDBvalue(dr As DataRow, value As Object, prop As String)

            Dim dx = Getdict
            If dx.ContainsKey(prop) Then
                dx.Item(prop).SetDBValue(dr, value)
            Else
                dx = GetNewdict(Nothing)
            End If
        End Sub
        ''' <summary>
        ''' Both overloads read a mapped property's value through its entry. Unknown names return
        ''' defaultvalue unchanged.
        ''' </summary>
        Public Function GetPropertyvalue(dr As BPDRObject.DataRowEX, prop As String, defaultvalue As Object, bpo As Bpobject) As Object
            Dim dx = Getdict
            If dx.ContainsKey(prop) Then

                Return dr.GetPropertyValue(_dict.Item(prop), defaultvalue, bpo)
            Else

                Return defaultvalue
            End If

        End Function
        Public Function GetPropertyvalue(dr As DataRow, prop As String, defaultvalue As Object, bpo As Bpobject) As Object

            Dim dx = Getdict
            If dx.ContainsKey(prop) Then
                Return _dict.Item(prop).GetPropertyvalue(dr, defaultvalue, bpo)
            Else
                Return defaultvalue
            End If

        End Function
        ''' <summary>
        ''' Returns the raw column value for a mapped property. It gives DBNull when the column is
        ''' missing or null, and Nothing when the name is not mapped.
        ''' </summary>
        Public Function GetDBvalue(dr As DataRow, prop As String) As Object
            Dim dx = Getdict()
            If dx.ContainsKey(prop) Then
                Return dx.Item(prop).GetDBvalue(dr)
            End If
            Return Nothing
        End Function


        ''' <summary>
        ''' Registers each mapped column in the shared name table for the query at join position
        ''' joinindex. Each entry thereby gets the suffix it must use to read its column from the
        ''' combined result. Reference properties also register their target column.
        ''' </summary>
        Public Function UpdateColumNames(dictio As Dictionary(Of String, Bpobject.DrIndexObject), joinindex As Integer) As Dictionary(Of String, Bpobject.DrIndexObject)
            Dim str As String
            Dim dictx = Getdict


            For Each bp In dictx.Values

                str = bp.SourceColname

                AddUpdatedict(Sub(x, dr) x.SetSourceDataRowindex(dr, joinindex), bp, str, dictio, joinindex)
                If TypeOf bp Is ParentProp Then
                    str = bp.TargetColumnName
                    If str <> "" Then
                        AddUpdatedict(Sub(x, dr) x.SetTargetDataRowindex(dr, joinindex), bp, str, dictio, joinindex)
                    End If

                End If
            Next
            Return dictio
        End Function
        ''' <summary>
        ''' Finds or creates the tracking entry for colname, then lets saction record that entry's
        ''' suffix on BP. Empty names are ignored.
        ''' </summary>
        Private Sub AddUpdatedict(saction As Action(Of BuilderProp, DrIndexObject), BP As BuilderProp, colname As String, dictio As Dictionary(Of String, Bpobject.DrIndexObject), joinindex As Integer)
            If colname = "" Then Exit Sub
            Dim dti As DrIndexObject
            If dictio.ContainsKey(colname) Then
                dti = dictio.Item(colname)
            Else
                dti = New DrIndexObject(colname, joinindex)
                dictio.Add(colname, dti)
            End If
            saction.Invoke(BP, dti)
        End Sub

        ''' <summary>
        ''' Appends the table and alias for the root query's FROM clause, for example " Cust as
        ''' Epr0".
        ''' </summary>
        Public Function AddNameAlias(ByRef str As String, join As BPQuery) As String
            str = str + " " + GetaParentObject.GetTableName + " as " + join.Alais
            Return str
        End Function

    End Class
    ''' <summary>
    ''' Collection mapping for list-valued properties. Children loaded through a join are appended
    ''' to the list stored in the parent's property instead of being keyed in a dictionary.
    ''' </summary>
    Public Class ListProp
        Inherits DictProp
        Sub New()
            MyBase.New()
        End Sub
        Sub New(prop As String)
            MyBase.New(prop)

        End Sub
        Sub New(prop As String, sourcecol As String, targetecol As String)
            MyBase.New(prop, sourcecol, targetecol)
        End Sub
        ''' <summary>
        ''' Called for a parent's first child. It creates a list of the property's type if the
        ''' parent has none, then appends the child. The list itself is the property value, so the
        ''' dictionary argument plays no part.
        ''' </summary>
        Protected Overrides Sub SetNewPropertyDictOrList(propObject As Bpobject, bpparent As Bpobject, dict As IDictionary, pk As Object)

            Dim lst As IList = CType(PD.GetValue(bpparent), IList)
            If lst Is Nothing Then
                lst = CType(Activator.CreateInstance(PD.PropertyType), IList)
                PD.SetValue(bpparent, lst)
            End If
            lst.Add(propObject)
        End Sub
        ''' <summary>
        ''' Called for each later new child. It appends only when the parent already has a list.
        ''' </summary>
        Protected Overrides Sub AddNewPropObjectDictOrList(propObject As Bpobject, bpparent As Bpobject)

            Dim lst As IList = CType(PD.GetValue(bpparent), IList)
            If lst IsNot Nothing Then
                lst.Add(propObject)
                Return
            End If

        End Sub
        ''' <summary>
        ''' Returns a fixed dictionary type rather than an instance of the property type, because a
        ''' list type cannot be cast to IDictionary.
        ''' </summary>
        Protected Overrides Function GetNewDict() As IDictionary
            Return New Dictionary(Of Object, Bpobject)
        End Function
    End Class
    ''' <summary>
    ''' Collection mapping for dictionary-valued properties whose child rows point back at the
    ''' parent. It joins on the parent's key column and gathers each parent's children, keyed by
    ''' child key.
    ''' </summary>
    Public Class DictProp
        Inherits ParentProp

        Sub New()
            MyBase.New()
        End Sub
        Sub New(prop As String)
            MyBase.New(prop)

        End Sub
        Sub New(prop As String, sourcecol As String, targetecol As String)
            MyBase.New(prop, sourcecol, targetecol)
        End Sub
        ''' <summary>
        ''' For each parent key, the children already created, keyed by child key. This turns the
        ''' repeated rows of a join into one child each.
        ''' </summary>
        Protected _childrenByParentKey As New Dictionary(Of Object, IDictionary)

        ''' <summary>
        ''' The child's own ParentProp that points back to the parent, found by SetLinkedProp.
        ''' SetOtherStuff uses it to fill in the child's parent reference.
        ''' </summary>
        Protected _LinkedparentProp As ParentProp
        ''' <summary>
        ''' A collection has no column in the parent table, so the update, insert and values lists
        ''' get nothing from it.
        ''' </summary>
        Friend Overrides Sub AddUpdateString(ByRef str As String, uph As Updatequery.Updateh, ByRef i As Integer)
        End Sub
        Public Overrides Function AddToValuesstring(ByRef i As Integer, ByRef cmdtext As String) As String
            Return cmdtext
        End Function

        Public Overrides Function AddToInsertstring(ByRef i As Integer, ByRef cmdtext As String) As String
            Return cmdtext
        End Function

        ''' <summary>
        ''' Picks the first ParentProp in the child holder's map whose target column matches this
        ''' property's, that is, the child's reference back to the parent. If none matches, the link
        ''' is left unchanged.
        ''' </summary>
        Public Overrides Sub SetLinkedProp(dict As Dictionary(Of String, BuilderProp))
            For Each bp In dict.Values
                If bp.TargetColumnName = Me.TargetColumnName Then
                    Dim pp = TryCast(bp, ParentProp)
                    If pp IsNot Nothing Then
                        _LinkedparentProp = pp
                        Exit For
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' First child of a parent: adds it to the new collection under its key, then stores the
        ''' collection in the parent's property.
        ''' </summary>
        Protected Overridable Sub SetNewPropertyDictOrList(propObject As Bpobject, bpparent As Bpobject, dict As IDictionary, pk As Object)
            dict.Add(pk, propObject)
            PD.SetValue(bpparent, dict)
        End Sub
        ''' <summary>
        ''' Creates an empty collection of the property's exact type, which must implement
        ''' IDictionary.
        ''' </summary>
        Protected Overridable Function GetNewDict() As IDictionary
            Return CType(Activator.CreateInstance(PD.PropertyType), IDictionary)
        End Function
        ''' <summary>
        ''' Handles later new children. It finds, by reference, the key the child was cached under
        ''' and adds the child to the parent's dictionary under that key. Nothing happens when the
        ''' parent has no dictionary.
        ''' </summary>
        Protected Overridable Sub AddNewPropObjectDictOrList(propObject As Bpobject, bpparent As Bpobject)
            Dim dict As IDictionary = CType(PD.GetValue(bpparent), IDictionary)
            If dict Is Nothing Then Return
            Dim cache As IDictionary = _childrenByParentKey.Item(bpparent.PrimaryKey)
            For Each k In cache.Keys
                If cache.Item(k) Is propObject Then
                    dict.Add(k, propObject)
                    Exit For
                End If
            Next

        End Sub
        ''' <summary>
        ''' Unlike in ParentProp, the default source column is the parent's key, because the foreign
        ''' key lives in the child table.
        ''' </summary>
        Overrides Sub SetparentObject(parentobject As Bpobject)
            _ParentObject = parentobject
            Dim po As Bpobject = parentobject
            If po IsNot Nothing Then
                SetSourceColName(po.PrimaryKeyName)
            Else
                po = Me.PropertyObject
            End If
        End Sub
        ''' <summary>
        ''' With no source column given, it falls back to the parent's key column. For parent Cust
        ''' with key CustID joined to its orders, the ON clause becomes Epr0.CustID = Epr1.CustID.
        ''' </summary>
        Public Overrides ReadOnly Property SourceColname As String
            Get
                Dim stemp = _SourceColName
                If stemp = "" Then
                    Dim po As Bpobject = ParentObject
                    If po IsNot Nothing Then
                        stemp = po.PrimaryKeyName
                        SetSourceColName(stemp)
                    End If
                End If
                Return stemp
            End Get
        End Property
        ''' <summary>
        ''' With no target column given, the child's column is assumed to have the same name as the
        ''' parent's key.
        ''' </summary>
        Public Overrides ReadOnly Property TargetColumnName As String
            Get
                If _targetColumName Is "" Then
                    Dim po As Bpobject = ParentObject
                    If po IsNot Nothing Then
                        _targetColumName = po.PrimaryKeyName
                    End If
                End If

                Return _targetColumName
            End Get
        End Property
        ''' <summary>
        ''' Fills a newly created child from the row and binds the join's holder to it. When a
        ''' back-reference was linked, it also stores the parent in the child's property.
        ''' </summary>
        Protected Overridable Sub SetOtherStuff(Drow As DataRow, CreatedBPParent As Bpobject, bph As BPHolder, CreatedPropobject As Bpobject)

            CreatedPropobject.SetDataRow(Drow, bph)
            CreatedPropobject.SetQueryPropHolder(bph)
            If _LinkedparentProp IsNot Nothing Then
                _LinkedparentProp.SetPropertyvalue(CreatedPropobject, CreatedBPParent)
            End If


        End Sub

        ''' <summary>
        ''' Handles one joined row for a parent. The child key is read from the joined holder's key
        ''' column. A Nothing key, as from an outer join without a match, yields Nothing, so nested
        ''' joins are skipped. A parent's first child creates its collection, a new key adds to that
        ''' collection, and a key already seen returns the cached child so nested joins can still
        ''' attach to it.
        ''' </summary>
        Friend Overrides Function AddSetObjectfromDataRow(Drow As DataRow, Createdbpparent As Bpobject, bph As BPHolder) As Bpobject
            Dim proKey As Object = bph.PrimaryKey.GetPropertyvalue(Drow, Nothing, Nothing)

            Dim pk As Object = Createdbpparent.PrimaryKey
            Dim CreatedPropobject As Bpobject = Nothing
            ' Trace for parent 1 with joined child keys 10, 11, 10: the first row creates the
            ' collection holding 10, the second adds 11, and the third finds 10 cached and adds
            ' nothing.
            If proKey IsNot Nothing Then
                If _childrenByParentKey.ContainsKey(pk) Then
                    If _childrenByParentKey.Item(pk).Contains(proKey) Then
                        CreatedPropobject = CType(_childrenByParentKey.Item(pk).Item(proKey), Bpobject)
                    Else
                        CreatedPropobject = CType(Createdbpparent.CreatePropertyObject(_prop, PD.PropertyType), Bpobject)
                        _childrenByParentKey.Item(pk).Add(proKey, CreatedPropobject)
                        AddNewPropObjectDictOrList(CreatedPropobject, Createdbpparent)

                        SetOtherStuff(Drow, Createdbpparent, bph, CreatedPropobject)

                    End If
                Else
                    'add first one
                    CreatedPropobject = CType(Createdbpparent.CreatePropertyObject(_prop, PD.PropertyType), Bpobject)
                    Dim tdict = GetNewDict()
                    ' The cache gets its own dictionary while tdict becomes the parent's property
                    ' value, so these are two separate collections.
                    _childrenByParentKey.Add(pk, New Dictionary(Of Object, Bpobject))
                    _childrenByParentKey.Item(pk).Add(proKey, CreatedPropobject)

                    SetNewPropertyDictOrList(CreatedPropobject, Createdbpparent, tdict, proKey)

                    SetOtherStuff(Drow, Createdbpparent, bph, CreatedPropobject)

                End If
            Else
                proKey = bph.PrimaryKey.GetPropertyvalue(Drow, Nothing, Nothing)
            End If

            If Drow.Table.Rows(Drow.Table.Rows.Count - 1) Is Drow Then
                Dim dictr = _childrenByParentKey
            End If

            Return CreatedPropobject
        End Function

    End Class
    ''' <summary>
    ''' Helper Class To Track Source Indexes for bp
    ''' </summary>
    Public Class DrIndexObject

        Public Sub New(columnname As String, joinindex As Integer)
            _index = 0
            Me.Columnname = columnname

        End Sub

        ''' <summary>
        ''' _index is the next suffix to hand out for this column name. joinIndex is the join that
        ''' last received one.
        ''' </summary>
        Dim _index As Integer
        Friend joinIndex As Integer
        Public Sub SetJoinindex(joinindex As Integer)
            Me.joinIndex = joinindex
        End Sub
        Public Property Columnname As String
        Public Sub IncCount()
            _index += 1
        End Sub
        Public Overrides Function ToString() As String
            Return Columnname + " index " + CStr(_index) + " Joinindex  " + CStr(joinIndex)
        End Function
        Public ReadOnly Property Index As Integer
            Get
                Return _index
            End Get
        End Property
        ''' <summary>
        ''' Returns the suffix for the column at join CurentjoinIndex. The first caller gets 0, a
        ''' caller from the same join as the previous one reuses that suffix, and a caller from
        ''' another join gets the next one. Trace for column ID: join 0 gets 0 (next is 1), join 0
        ''' again gets 0, and join 1 gets 1, so join 1 reads ID1. Only the previous join is
        ''' remembered, so coming back to join 0 after join 1 gives 2.
        ''' </summary>
        Public Function GetindexIncCount(CurentjoinIndex As Integer) As Integer
            If Me.Index = 0 Then
                GetindexIncCount = Me.Index
                Me.IncCount()
            Else
                If joinIndex <> CurentjoinIndex Then
                    GetindexIncCount = Me.Index
                    Me.IncCount()

                Else
                    GetindexIncCount = Me.Index - 1
                End If
            End If
            joinIndex = CurentjoinIndex
        End Function

    End Class
    ''' <summary>
    ''' Root of a query tree. It holds the mapped holder, the WHERE and ORDER BY terms and the child
    ''' joins, and turns them into one SqlCommand. The same type reads the resulting DataTable back
    ''' into objects.
    ''' </summary>
    Public Class BPQuery
        ''' <summary>
        ''' Enclosing query of a join. It is Nothing at the root.
        ''' </summary>
        Public BPQParent As BPQuery
        Private _wher As Whers

        Friend bph As BPHolder
        Protected _Joins As Joins
        ''' <summary>
        ''' Position in depth-first join order, set by SetJoinIndexes. The alias is Epr followed by
        ''' this number.
        ''' </summary>
        Protected _index As Integer

        ''' <summary>
        ''' Row limit. A value of 0 leaves TOP out.
        ''' </summary>
        Public Property TOP As Int64
        Friend _Lstorders As New List(Of Orderh)
        ''' <summary>
        ''' Calls Getdict and GetaParentObject so that the holder's map and prototype exist before
        ''' any clause looks up properties.
        ''' </summary>
        Protected Sub New(bph As BPHolder)
            Me.bph = bph
            Dim dict = bph.Getdict
            Dim po As Bpobject
            po = bph.GetaParentObject
            _wher = New Whers(Me)
            _Joins = New Joins(Me)

        End Sub
        ''' <summary>
        ''' Used by BPJoin, which sets its own holder.
        ''' </summary>
        Protected Sub New()

            _wher = New Whers(Me)
            _Joins = New Joins(Me)

        End Sub
        Public ReadOnly Property GetMe As BPQuery
            Get
                Return Me
            End Get
        End Property


        ''' <summary>
        ''' These shared factories start queries from a fresh holder of type t, independent of any
        ''' existing object's holder.
        ''' </summary>
        Public Shared Function GetNewUpdatequery(Of t As {Bpobject, New})() As Updatequery
            Dim bpo As t = Activator.CreateInstance(Of t)
            Return New Updatequery(bpo.GetNewBPholder)
        End Function
        Public Shared Function GetNewSelectquery(obj As Bpobject) As SelectQuery
            Return New SelectQuery(obj.GetNewBPholder)
        End Function
        Public Shared Function GetNewSelectquery(Of t As {Bpobject, New})() As SelectQuery
            Dim bpo As t = Activator.CreateInstance(Of t)
            Return New SelectQuery(bpo.GetNewBPholder)
        End Function

        ''' <summary>
        ''' Runs the command. Without con, it opens a connection through srv, disposes it after
        ''' reading, and returns Nothing when the connection fails. With con, the caller keeps
        ''' ownership and the connection stays open.
        ''' </summary>
        Private Function GetdataTable(srv As IBPSQLService, Optional con As SqlConnection = Nothing) As DataTable
            Dim dt As DataTable

            If con Is Nothing Then
                Dim coo = srv.OpenConnection
                If coo.ConnectedOk = True Then


                    Dim cmd = Me.GetComand
                    Debug.Print(CommandExtensions.GetsqlRaw(cmd))
                    con = coo.con
                    cmd.Connection = con
                    Using coo.con
                        dt = srv.GetDataTable(cmd, coo.con)
                    End Using
                End If


            Else

                Dim cmd = Me.GetComand
                cmd.Connection = con

                dt = srv.GetDataTable(cmd, con)
            End If
            Return dt

        End Function
        ''' <summary>
        ''' Each loader returns Nothing when no table came back. Otherwise it returns one object per
        ''' distinct key, with joined children attached.
        ''' </summary>
        Public Function GetSpecDictFrom(Of c, t As {Bpobject, New})(srv As IBPSQLService, Optional con As SqlConnection = Nothing) As Dictionary(Of c, t)

            Dim dt As DataTable = Nothing
            dt = GetdataTable(srv, con)
            If dt IsNot Nothing Then
                Return Me.GetSpecObjectDict(Of c, t)(dt)
            End If
            Return Nothing
        End Function
        Public Function GetDictFrom(Of t As {Bpobject, New})(srv As IBPSQLService, Optional con As SqlConnection = Nothing) As Dictionary(Of Object, t)
            Dim dt As DataTable = Nothing
            dt = GetdataTable(srv, con)
            If dt IsNot Nothing Then
                Return Me.GetObjectDict(Of t)(dt)
            End If
            Return Nothing
        End Function

        Public Function GetListFromQuery(Of t As {Bpobject, New})(srv As IBPSQLService, Optional con As SqlConnection = Nothing) As List(Of t)
            Dim dt As DataTable = Nothing
            dt = GetdataTable(srv, con)
            If dt IsNot Nothing Then
                Return Me.GetObjectList(Of t)(dt)
            End If
            Return Nothing

        End Function
        ''' <summary>
        ''' Creates an empty List(Of T), where T is the runtime type of obj.
        ''' </summary>
        Public Function CreatenewList(obj As Bpobject) As IList
            Dim ltypes As Type
            ltypes = GetType(List(Of )).MakeGenericType(New Type() {obj.GetType})
            Return CType(Activator.CreateInstance(ltypes), IList)

        End Function
        ''' <summary>
        ''' Returns a one-element array holding an empty Dictionary(Of Object, T), where T is the
        ''' runtime type of obj.
        ''' </summary>
        Public Function Createnewdict(obj As Bpobject) As IDictionary()
            Dim ltypes As Type
            ltypes = GetType(Dictionary(Of ,)).MakeGenericType(New Type() {GetType(Object), obj.GetType})
            Dim lst1 As IDictionary = CType(Activator.CreateInstance(ltypes), IDictionary)
            Return New IDictionary() {lst1}

        End Function

        Public Function GetListFromQuery(obj As Bpobject, srv As IBPSQLService, Optional con As SqlConnection = Nothing) As IList
            Dim dt As DataTable = Nothing
            dt = GetdataTable(srv, con)
            If dt IsNot Nothing Then
                Return Me.GetObjectList(obj, dt)
            End If
            Return Nothing

        End Function
        ''' <summary>
        ''' Untyped loader that keeps one object per distinct key value, in row order. Every row,
        ''' repeated or not, is passed to each join, so children from later rows attach to the
        ''' object created first. For rows with keys 1, 1, 2 the list holds two objects.
        ''' </summary>
        Public Function GetObjectList(obj As Bpobject, dt As DataTable) As IList
            Dim bp As Bpobject
            Dim proKey As Object
            Dim dict As New Dictionary(Of Object, Bpobject)


            Dim lstr As IList = Me.CreatenewList(obj)

            For Each Drow In dt.Rows
                bp = Activator.CreateInstance(obj.GetType)
                ' Passing bp rebinds the shared key entry to this row's object before the key
                ' column is read.
                proKey = bph.PrimaryKey.GetPropertyvalue(Drow, Nothing, bp)

                If dict.ContainsKey(proKey) = False Then
                    bp.SetQueryPropHolder(bph)
                    bp.SetDataRow(CType(Drow, DataRow), bph)
                    lstr.Add(bp)
                    dict.Add(proKey, bp)
                    Debug.Print(CStr(proKey) + " created " + obj.GetType.Name)
                Else
                    bp = dict.Item(proKey)
                End If

                For Each pjoin In Me._Joins.lst
                    pjoin.AddObjects(CType(Drow, DataRow), bp)

                Next

            Next
            Return lstr

        End Function
        ''' <summary>
        ''' Finds repeats by searching the list with Bpobject.Equals, which needs the key set on the
        ''' new instance first. The search is linear, so n rows cost up to n squared comparisons.
        ''' </summary>
        Public Function GetObjectList(Of t As {Bpobject, New})(dt As DataTable) As List(Of t)
            Dim bp As t
            Dim proKey As Object
            Dim lst As New List(Of t)
            Dim indx As Integer

            For Each Drow In dt.Rows
                bp = Activator.CreateInstance(Of t)
                proKey = bph.PrimaryKey.GetPropertyvalue(CType(Drow, DataRow), Nothing, bp)

                bp.PrimaryKey = proKey

                indx = lst.IndexOf(bp)

                If indx < 0 Then
                    bp.SetQueryPropHolder(bph)
                    bp.SetDataRow(CType(Drow, DataRow), bph)
                    lst.Add(bp)
                Else
                    bp = lst.Item(indx)
                End If

                For Each pjoin In _Joins.lst
                    pjoin.AddObjects(CType(Drow, DataRow), bp)

                Next

            Next
            Return lst
        End Function
        ''' <summary>
        ''' Builds a Hashtable keyed by key value. The instance kept for each key is the first one
        ''' seen, and its key is set before SetDataRow.
        ''' </summary>
        Public Function GetHashtable(Of t As {Bpobject, New})(dt As DataTable) As Hashtable
            Dim bp As t
            Dim proKey As Object
            Dim hash As New Hashtable

            For Each Drow In dt.Rows
                bp = Activator.CreateInstance(Of t)
                proKey = bph.PrimaryKey.GetPropertyvalue(CType(Drow, DataRow), Nothing, bp)

                If hash.ContainsKey(proKey) = False Then
                    bp.PrimaryKey = proKey
                    bp.SetQueryPropHolder(bph)
                    bp.SetDataRow(CType(Drow, DataRow), bph)
                    hash.Add(proKey, bp)
                Else
                    bp = CType(hash.Item(proKey), t)
                End If

                For Each pjoin In Me._Joins.lst
                    pjoin.AddObjects(CType(Drow, DataRow), bp)

                Next

            Next
            Return hash

        End Function
        ''' <summary>
        ''' Casts each key to c, so the values in the key column must convert to c.
        ''' </summary>
        Public Function GetSpecObjectDict(Of c, t As {Bpobject, New})(dt As DataTable) As Dictionary(Of c, t)

            Dim bp As t
            Dim proKey As c
            Dim lst As New Dictionary(Of c, t)
            For Each Drow In dt.Rows
                bp = Activator.CreateInstance(Of t)
                proKey = CType(bph.PrimaryKey.GetPropertyvalue(CType(Drow, DataRow), Nothing, bp), c)
                If lst.ContainsKey(proKey) = False Then
                    bp.SetQueryPropHolder(bph)
                    bp.SetDataRow(CType(Drow, DataRow), bph)
                    lst.Add(proKey, bp)
                Else
                    bp = lst.Item(proKey)
                End If

                For Each pjoin In Me._Joins.lst
                    pjoin.AddObjects(CType(Drow, DataRow), bp)

                Next

            Next
            Return lst
        End Function

        ''' <summary>
        ''' Builds a c-keyed dictionary in the same way as GetSpecObjectDict.
        ''' </summary>
        Public Function GetDictPk(Of c, t As {Bpobject, New})(dt As DataTable) As Dictionary(Of c, t)

            Dim bp As t
            Dim proKey As c
            Dim lst As New Dictionary(Of c, t)
            For Each Drow In dt.Rows
                bp = Activator.CreateInstance(Of t)
                proKey = CType(bph.PrimaryKey.GetPropertyvalue(CType(Drow, DataRow), Nothing, bp), c)
                If lst.ContainsKey(proKey) = False Then
                    bp.SetQueryPropHolder(bph)
                    bp.SetDataRow(CType(Drow, DataRow), bph)
                    lst.Add(proKey, bp)
                Else
                    bp = lst.Item(proKey)
                End If

                For Each pjoin In Me._Joins.lst
                    pjoin.AddObjects(CType(Drow, DataRow), bp)

                Next

            Next
            Return lst
        End Function
        ''' <summary>
        ''' Object-keyed loader used by GetDictFrom.
        ''' </summary>
        Public Function GetObjectDict(Of t As {Bpobject, New})(dt As DataTable) As Dictionary(Of Object, t)
            Dim bp As t
            Dim proKey As Object
            Dim lst As New Dictionary(Of Object, t)
            For Each Drow In dt.Rows
                bp = Activator.CreateInstance(Of t)
                proKey = bph.PrimaryKey.GetPropertyvalue(CType(Drow, DataRow), Nothing, bp)

                If lst.ContainsKey(proKey) = False Then
                    bp.SetQueryPropHolder(bph)
                    bp.SetDataRow(CType(Drow, DataRow), bph)
                    lst.Add(proKey, bp)
                Else
                    bp = lst.Item(proKey)
                End If

                For Each pjoin In Me._Joins.lst
                    pjoin.AddObjects(CType(Drow, DataRow), bp)

                Next

            Next
            Return lst
        End Function

        ''' <summary>
        ''' Alias for this query's table in the generated SQL. The root is Epr0 after
        ''' SetJoinIndexes, and the n-th join in depth-first order is Epr followed by n.
        ''' </summary>
        Friend ReadOnly Property Alais As String
            Get
                Return "Epr" + _index.ToString
            End Get
        End Property

        ''' <summary>
        ''' Adds an ORDER BY term on this query's table and returns this query for chaining. Index
        ''' fixes the term's position. Terms left at -1 get 1, 2, 3 in the order they were added
        ''' across the tree, so an explicit 0 sorts ahead of them.
        ''' </summary>
        Public Function OrderAscending(prop As BuilderProp, Optional Index As Integer = -1)
            _Lstorders.Add(New Orderh(Index, bph.BpFind(prop.ToString), True, Me))
            Return Me
        End Function
        Public Function OrderDescending(prop As BuilderProp, Optional Index As Integer = -1)
            _Lstorders.Add(New Orderh(Index, bph.BpFind(prop.ToString), False, Me))
            Return Me

        End Function

        ''' <summary>
        ''' Raw condition text, appended as it is and joined with and.
        ''' </summary>
        Public Function Where(wherestr As String, Optional isor As Boolean = False)
            _wher.Add(New Whers.Whereholder(_wher, wherestr, isor))
            Return Me
        End Function
        ''' <summary>
        ''' Looks up the holder's own entry by the passed property's name, so a BuilderProp from
        ''' another holder still resolves against this query's type. A Nothing value becomes is null
        ''' instead of a parameter.
        ''' </summary>
        Public Function Where(bp As BuilderProp, wherobj As Object, Optional isor As Boolean = False)
            _wher.Add(New Whers.Whereholder(_wher, bph.BpFind(bp.ToString), wherobj, isor, Whers.WhereOperator.Equals))
            Return Me
        End Function
        Public Function WhereNotEqual(bp As BuilderProp, wherobj As Object, Optional isor As Boolean = False)
            _wher.Add(New Whers.Whereholder(_wher, bph.BpFind(bp.ToString), wherobj, isor, Whers.WhereOperator.NotEqual))
            Return Me
        End Function
        ''' <summary>
        ''' With a Nothing value, every comparison variant other than Equals writes is not null.
        ''' </summary>
        Public Function WhereGreater(bp As BuilderProp, wherobj As Object, Optional isor As Boolean = False)
            _wher.Add(New Whers.Whereholder(_wher, bph.BpFind(bp.ToString), wherobj, isor, Whers.WhereOperator.GeaterThan))
            Return Me
        End Function
        Public Function WhereLessThan(bp As BuilderProp, wherobj As Object, Optional isor As Boolean = False)
            _wher.Add(New Whers.Whereholder(_wher, bph.BpFind(bp.ToString), wherobj, isor, Whers.WhereOperator.LessThan))
            Return Me
        End Function
        Public Function WhereLessorEqual(bp As BuilderProp, wherobj As Object, Optional isor As Boolean = False)
            _wher.Add(New Whers.Whereholder(_wher, bph.BpFind(bp.ToString), wherobj, isor, Whers.WhereOperator.LessthaorEqualTo))
            Return Me
        End Function
        Public Function WhereGreaterOrEqual(bp As BuilderProp, wherobj As Object, Optional isor As Boolean = False)
            _wher.Add(New Whers.Whereholder(_wher, bph.BpFind(bp.ToString), wherobj, isor, Whers.WhereOperator.GreaterThanOrEqualTo))
            Return Me
        End Function

        ''' <summary>
        ''' The values are written into the SQL as literals rather than as parameters. A Nothing or
        ''' empty list adds no condition at all, so the query is not narrowed. isnotIn gives NOT IN.
        ''' </summary>
        Public Function Wherein(bp As BuilderProp, wherobj As IList, Optional isor As Boolean = False, Optional isnotIn As Boolean = False) As BPQuery
            If wherobj Is Nothing Then Return Me
            If wherobj.Count = 0 Then Return Me
            _wher.Add(New Whers.WhereIn(_wher, bph.BpFind(bp.ToString), wherobj, isor, isnotIn))
            Return Me
        End Function
        ''' <summary>
        ''' ParamArray form. For example, Wherein(Id, 1, 2) on the root adds Epr0.Id in (1,2).
        ''' </summary>
        Public Function Wherein(bp As BuilderProp, ParamArray wherobj() As Object)
            If wherobj.Length = 0 Then Return Me
            _wher.Add(New Whers.WhereIn(_wher, bph.BpFind(bp.ToString), wherobj, False, False))
            Return Me
        End Function

        ''' <summary>
        ''' Adds an INNER JOIN on the holder's own entry for pp and returns the join, so its own
        ''' clauses and nested joins can be added to it.
        ''' </summary>
        Public Function InnerJoin(pp As ParentProp) As BPQuery.BPJoin
            'parent prop could have a different source column than the propertyObject PrimaryKeyName
            Dim bpjoin As New BPQuery.BPJoin(True, bph.BpFind(pp.ToString), Me)
            _Joins.lst.Add(bpjoin)
            Return bpjoin
        End Function
        ''' <summary>
        ''' Works like InnerJoin but emits LEFT OUTER JOIN, so parents without a match still load
        ''' and their related property is left untouched.
        ''' </summary>
        Public Function OuterJoin(pp As ParentProp) As BPQuery.BPJoin
            'parent prop could have a different source column than the propertyObject PrimaryKeyName
            Dim bpjoin As New BPQuery.BPJoin(False, bph.BpFind(pp.ToString), Me)
            _Joins.lst.Add(bpjoin)
            Return bpjoin
        End Function

        ''' <summary>
        ''' Numbers this query and its joins depth-first, starting from index, and leaves index one
        ''' past the last number used. For a root with join A, A's join C, then join B, the aliases
        ''' are Epr0, Epr1, Epr2 and Epr3.
        ''' </summary>
        Friend Sub SetJoinIndexes(ByRef index As Integer)

            _index = index
            index += 1
            For Each bpjoin In _Joins.lst
                bpjoin.SetJoinIndexes(index)
            Next
        End Sub

        ''' <summary>
        ''' Fills the shared column table for this query and then for each join, in the same
        ''' depth-first order the SELECT list uses, so suffixes match column positions in the
        ''' result. The return value is always Nothing; the work is done on dictio.
        ''' </summary>
        Public Function UpdateColumNames(dictio As Dictionary(Of String, DrIndexObject)) As Dictionary(Of String, DrIndexObject)
            If dictio Is Nothing Then dictio = New Dictionary(Of String, DrIndexObject)
            bph.UpdateColumNames(dictio, _index)

            For Each tq In _Joins.lst
                tq.UpdateColumNames(dictio)
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Gathers order terms from this query first and then from each join, depth-first.
        ''' </summary>
        Friend Function AddToOrderList(lst As List(Of Orderh)) As List(Of Orderh)
            If lst Is Nothing Then lst = New List(Of Orderh)
            For Each oh In _Lstorders
                lst.Add(oh)
            Next
            For Each bpjoin In _Joins.lst
                lst = bpjoin.AddToOrderList(lst)
            Next
            Return lst
        End Function

        ''' <summary>
        ''' Sorts the terms by index and writes them comma separated, for example " Order by
        ''' Epr0.Name , Epr1.Created desc ". List.Sort is not stable, so terms with equal indexes
        ''' can come out in either order.
        ''' </summary>
        Protected Sub Addorderstrings(ByRef ordstr As String)
            Dim lst = AddToOrderList(Nothing)
            Dim i As Integer
            If lst IsNot Nothing Then
                If lst.Count <> 0 Then
                    lst.Sort()
                    i = 0
                    For Each oh In lst
                        If i > 0 Then ordstr = ordstr + " , "
                        oh.bp.AddOrderString(ordstr, oh, oh.parent)
                        i += 1
                    Next
                End If
            End If
        End Sub

        ''' <summary>
        ''' The root does nothing itself. Joins link their properties and recurse.
        ''' </summary>
        Protected Overridable Sub UpdateLinkedProps()
            For Each pjoin In _Joins.lst
                pjoin.UpdateLinkedProps()
            Next
        End Sub

        Public Overridable Function GetComand() As SqlCommand
            Dim cmd As New SqlCommand
            Dim index As Integer = 0

            SetJoinIndexes(index)
            ' Each counter restarts at 0, so the first WHERE parameter gets suffix 1.
            index = 0
            UpdateWhereIndexes(index)
            index = 0
            Updateorders(index)

            UpdateColumNames(Nothing)

            UpdateLinkedProps()

            Dim sqlstr = "Select "
            If TOP <> 0 Then
                sqlstr = sqlstr + "TOP " + TOP.ToString + " "
            End If

            AddSelects(sqlstr)

            AddJoinStrings(sqlstr)

            Dim lstr As String = ""

            sqlstr += AddWherestrings(lstr)

            Dim ordstr As String = ""
            Addorderstrings(ordstr)
            sqlstr += ordstr

            cmd.CommandText = sqlstr
            AddWhereParameters(cmd)
            Return cmd
        End Function

        ''' <summary>
        ''' Adds alias.* for this query and then for each join. Only the root, numbered 0, is
        ''' written without a leading comma.
        ''' </summary>
        Public Function AddSelects(ByRef str As String) As String
            If _index = 0 Then
                str = str + Alais + ".*"
            Else
                str = str + "," + Alais + ".*"
            End If
            For Each bpjoin In _Joins.lst
                bpjoin.AddSelects(str)
            Next
            Return str
        End Function

        ''' <summary>
        ''' The root writes FROM with its table and alias. A join writes its join type, its table
        ''' and alias, and the ON clause tying the parent's alias to its own. Nested joins follow in
        ''' order.
        ''' </summary>
        Public Function AddJoinStrings(ByRef str As String) As String
            Dim bpjoin As BPJoin = TryCast(Me, BPJoin)
            If bpjoin Is Nothing Then
                str = str + " From "
                bph.AddNameAlias(str, Me)
            Else
                bpjoin.parentProp.AddJoinType(str, bpjoin)
                bpjoin.parentProp.AddNameAlias(str, bpjoin)
                bpjoin.parentProp.AddJoinToSql(str, bpjoin)
            End If
            For Each bpjoin In _Joins.lst
                bpjoin.AddJoinStrings(str)
            Next
            Return str
        End Function

        ''' <summary>
        ''' Numbers the ORDER terms left at -1 across the whole tree, using one shared counter.
        ''' </summary>
        Protected Sub Updateorders(ByRef index As Integer)
            For Each oh In _Lstorders
                oh.UpdateIndex(index)
            Next
            For Each bpjoin In _Joins.lst
                bpjoin.Updateorders(index)
            Next
        End Sub

        Protected Sub UpdateWhereIndexes(ByRef index As Integer)
            For Each wh In _wher.lst
                wh.UpdateWhereIndex(index)
            Next
            For Each bpjoin In _Joins.lst
                bpjoin.UpdateWhereIndexes(index)
            Next
        End Sub

        ''' <summary>
        ''' Builds the WHERE text in wstr. It starts empty, so the first term writes " Where " and
        ''' later ones write and or or. Terms from joins go after the root's terms, in the same
        ''' string.
        ''' </summary>
        Protected Function AddWherestrings(ByRef wstr As String) As String
            For Each wh In _wher.lst
                wh.AddToWhereString(wstr)
            Next
            For Each bpjoin In _Joins.lst
                bpjoin.AddWherestrings(wstr)
            Next
            Return wstr
        End Function

        ''' <summary>
        ''' Adds a parameter for each property-based term. Raw-text terms have none, and
        ''' AddWhereParameter skips IN terms because their values are inlined.
        ''' </summary>
        Protected Sub AddWhereParameters(cmd As SqlCommand)
            For Each wh In _wher.lst
                If wh.bp IsNot Nothing Then wh.bp.AddWhereParameter(cmd, wh)
            Next
            For Each bpjoin In _Joins.lst
                bpjoin.AddWhereParameters(cmd)
            Next
        End Sub

        ''' <summary>
        ''' One ORDER BY term. Index decides its place among all the terms of the query tree.
        ''' </summary>
        Friend Class Orderh
            Implements IComparable(Of Orderh)
            Friend Index As Integer = -1
            Friend bp As BuilderProp
            Friend Isascending As Boolean
            Friend parent As BPQuery
            Public Sub New(index As Integer, bp As BuilderProp, Isascending As Boolean, parent As BPQuery)
                Me.Index = index
                Me.bp = bp
                Me.Isascending = Isascending
                Me.parent = parent
                ' Binds the property to the query's holder so that its descriptor can resolve from
                ' that type.
                bp.Setbph(parent.bph)
            End Sub
            ''' <summary>
            ''' An explicit index is kept. A value of -1 takes the next counter value.
            ''' </summary>
            Friend Sub UpdateIndex(ByRef index As Integer)
                If Me.Index = -1 Then
                    index += 1
                    Me.Index = index
                End If
            End Sub

            Public Function CompareTo(other As Orderh) As Integer Implements IComparable(Of Orderh).CompareTo
                If Me.Index > other.Index Then Return 1
                If Me.Index = other.Index Then Return 0
                Return -1
            End Function
        End Class
        ''' <summary>
        ''' Child joins of one query, in the order they were added. That order decides the aliases,
        ''' SELECT columns, ON clauses and loading.
        ''' </summary>
        Protected Class Joins
            Protected parent As BPQuery
            Public lst As List(Of BPJoin)
            Sub New(parent As BPQuery)
                Me.parent = parent
                lst = New List(Of BPJoin)
            End Sub
        End Class
        ''' <summary>
        ''' WHERE terms of one query, in the order they were added.
        ''' </summary>
        Friend Class Whers
            Private parentJoin As BPQuery
            Friend lst As List(Of WhereBB)
            Public Sub New(parent As BPQuery)
                parentJoin = parent
                lst = New List(Of Whers.WhereBB)
            End Sub
            Friend Sub Add(wh As WhereBB)
                lst.Add(wh)
            End Sub

            Public Sub AddtoCommand(cmd As SqlCommand)
                Dim str As String = ""
                For Each wh In lst
                    If wh.GetType Is GetType(Whereholder) Then
                        wh.bp.AddWhereParameter(cmd, wh)
                    Else
                        wh.bp.AddWhereInString(CType(wh, WhereIn), parentJoin, str)
                    End If
                Next
                cmd.CommandText += " " + str
            End Sub

            ''' <summary>
            ''' IN or NOT IN term. Its list of values is written into the SQL text.
            ''' </summary>
            Friend Class WhereIn
                Inherits Whers.WhereBB
                Friend isnotIn As Boolean
                Public Sub New(parent As Whers, bp As BuilderProp, wherobj As System.Collections.IList, Optional isor As Boolean = False,
                               Optional isnotIn As Boolean = False)
                    MyBase.New(parent, bp, wherobj, isor)
                    Me.isnotIn = isnotIn

                End Sub
                Friend ReadOnly Property WhereList As IList
                    Get
                        Return CType(Me.wherobj, IList)
                    End Get
                End Property
                Public Overrides Sub AddToWhereString(ByRef str As String)
                    bp.AddWhereInString(Me, parent.parentJoin, str)
                End Sub

            End Class
            ''' <summary>
            ''' Base WHERE term: either raw text, or a property with a value. index is the parameter
            ''' suffix set by UpdateWhereIndex.
            ''' </summary>
            Friend Class WhereBB
                Friend index As Integer
                Friend parent As Whers
                Friend bp As BuilderProp
                Friend wherobj As Object
                Friend isor As Boolean
                Friend WhereStr As String = ""
                Public Sub New(parent As Whers, WhereStr As String, Optional isor As Boolean = False)
                    Me.parent = parent
                    Me.WhereStr = WhereStr
                    Me.isor = isor

                End Sub
                Public Sub New(parent As Whers, bp As BuilderProp, wherobj As Object, Optional isor As Boolean = False)
                    Me.parent = parent
                    Me.bp = bp
                    Me.wherobj = wherobj
                    Me.isor = isor
                    ' Binds the property to the owning query's holder for descriptor lookups.
                    bp.Setbph(parent.parentJoin.bph)
                End Sub
                Friend Sub UpdateWhereIndex(ByRef index As Integer)
                    index += 1
                    Me.index = index
                End Sub
                ''' <summary>
                ''' Raw-text terms always join with and here, because isor is read only for property
                ''' terms.
                ''' </summary>
                Public Overridable Sub AddToWhereString(ByRef str As String)
                    If bp IsNot Nothing Then
                        bp.AddToWhereString(Me, parent.parentJoin, str)


                    Else

                        If str = "" Then str = " Where " Else str += " and "

                    End If
                    If WhereStr <> "" Then
                        str += WhereStr
                    End If
                End Sub

            End Class
            ''' <summary>
            ''' Property comparison term that carries its operator.
            ''' </summary>
            Friend Class Whereholder
                Inherits WhereBB
                Friend wopertor As WhereOperator
                Public Sub New(parent As Whers, bp As BuilderProp, wherobj As Object, Optional isor As Boolean = False, Optional wopertor As WhereOperator = WhereOperator.Equals)
                    MyBase.New(parent, bp, wherobj, isor)
                    Me.wopertor = wopertor
                End Sub
                Public Sub New(parent As Whers, WhereStr As String, Optional isor As Boolean = False)
                    MyBase.New(parent, WhereStr, isor)
                End Sub
            End Class

            Friend Enum WhereOperator
                Equals = 1
                NotEqual = 2
                GeaterThan = 3
                LessThan = 4
                GreaterThanOrEqualTo = 5
                LessthaorEqualTo = 6

            End Enum
        End Class

        ''' <summary>
        ''' A joined table. It is a query node whose holder belongs to the related type, attached
        ''' through a ParentProp, DictProp or ListProp of the parent query's type.
        ''' </summary>
        Public Class BPJoin
            Inherits BPQuery
            Friend IsInner As Boolean = True

            Friend parentProp As ParentProp
            Public Sub New(isInner As Boolean, ParentProp As ParentProp, parent As BPQuery)
                BPQParent = parent
                Me.IsInner = isInner
                Me.parentProp = ParentProp
                ' Binds the property to the parent query's prototype, then takes the holder from
                ' the property's own prototype object, so the join works in terms of the related
                ' type.
                ParentProp.SetparentObject(parent.bph.GetaParentObject)
                bph = ParentProp.PropertyObject.PropHolder
                If bph IsNot Nothing Then
                    bph.Getdict()

                End If
            End Sub
            ''' <summary>
            ''' Lets a collection property find the child's back-reference in the child holder's
            ''' map. A plain ParentProp ignores this.
            ''' </summary>
            Protected Overrides Sub UpdateLinkedProps()
                parentProp.SetLinkedProp(bph.Getdict)
                For Each pjoin In _Joins.lst
                    pjoin.UpdateLinkedProps()
                Next
            End Sub

            ''' <summary>
            ''' Gets or creates the related object for this row under Createdbpparent, then passes
            ''' the row on to nested joins with that object as their parent. A row with no related
            ''' key stops here.
            ''' </summary>
            Friend Overridable Sub AddObjects(Drow As DataRow, Createdbpparent As Bpobject)
                Dim bpchild As Bpobject = parentProp.AddSetObjectfromDataRow(Drow, Createdbpparent, bph)
                If bpchild Is Nothing Then Exit Sub
                For Each pjoin In Me._Joins.lst
                    pjoin.AddObjects(Drow, bpchild)
                Next
            End Sub

        End Class
    End Class
    Public Class SelectQuery
        Inherits BPQuery
        Public Sub New(bph As BPHolder)
            MyBase.New(bph)
        End Sub
    End Class
    Public Class DeleteQuery
        Inherits BPQuery
        Public Sub New(bph As BPHolder)
            MyBase.New(bph)
        End Sub
        ''' <summary>
        ''' DELETE form: Delete TOP n from Epr0, then From Table as Epr0 with the joins and the
        ''' WHERE clause. Orders are numbered but not written.
        ''' </summary>
        Public Overrides Function GetComand() As SqlCommand

            Dim cmd As New SqlCommand
            Dim index As Integer


            SetJoinIndexes(index)
            index = 0
            UpdateWhereIndexes(index)
            index = 0
            Updateorders(index)

            UpdateColumNames(Nothing)

            UpdateLinkedProps()

            Dim sqlstr = "Delete "
            If TOP <> 0 Then

                sqlstr += "TOP " + TOP.ToString + " "
            End If
            sqlstr += " from " + Alais

            AddJoinStrings(sqlstr)

            Dim lstr As String = ""

            sqlstr += AddWherestrings(lstr)

            cmd.CommandText = sqlstr
            AddWhereParameters(cmd)

            Return cmd
        End Function
    End Class
    ''' <summary>
    ''' UPDATE form with a SET list made of raw text or property assignments.
    ''' </summary>
    Public Class Updatequery
        Inherits BPQuery
        Private _updatelst As New List(Of Updateh)
        Public Sub New(bph As BPHolder)
            MyBase.New(bph)
        End Sub
        Public Function Update(Updatestr As String)
            _updatelst.Add(New Updateh(Updatestr))
            Return Me
        End Function
        Public Function Update(bp As BuilderProp, Updateobj As Object)
            _updatelst.Add(New Updateh(bp, Updateobj, bph))
            Return Me
        End Function

        Protected Sub UpdateUpdateIndexes(ByRef index As Integer)

            For Each uph In _updatelst
                index += 1
                uph.Index = index
            Next
        End Sub

        ''' <summary>
        ''' Starts the text anew as Update alias Set, followed by comma-separated assignments. A raw
        ''' string is copied as it is.
        ''' </summary>
        Private Sub AddUpdatestrings(ByRef str As String)
            str = "Update " + Alais + " Set "
            Dim lk As Integer = 0

            For Each uph In _updatelst
                If lk > 0 Then str += ","
                If uph.bp IsNot Nothing Then
                    uph.bp.AddUpdateString(str, uph, lk)
                Else
                    str += uph.Updatestr
                End If
                lk += 1

            Next
        End Sub
        ''' <summary>
        ''' Builds Update Epr0 Set ... From Table as Epr0 ... Where .... SET parameters are added
        ''' before WHERE parameters.
        ''' </summary>
        Public Overrides Function GetComand() As SqlCommand
            Dim cmd As New SqlCommand
            Dim index As Integer


            SetJoinIndexes(index)

            index = 0
            UpdateWhereIndexes(index)
            UpdateUpdateIndexes(index)
            index = 0
            Updateorders(index)

            UpdateColumNames(Nothing)

            Dim sqlstr As String = ""

            AddUpdatestrings(sqlstr)

            AddJoinStrings(sqlstr)

            Dim lstr As String = ""

            sqlstr += AddWherestrings(lstr)


            cmd.CommandText = sqlstr
            AddUpdateParameters(cmd)
            AddWhereParameters(cmd)
            Return cmd
        End Function

        Protected Sub AddUpdateParameters(cmd As SqlCommand)
            For Each uph In _updatelst
                If uph.bp IsNot Nothing Then
                    uph.bp.AddUpdateParameter(cmd, uph)
                End If
            Next
        End Sub
        ''' <summary>
        ''' One SET item: either raw text, or a property with a value whose parameter suffix is
        ''' Index.
        ''' </summary>
        Friend Class Updateh
            Friend Updateobj As Object
            Friend bp As BuilderProp
            Friend Index As Integer
            Friend Updatestr As String
            Public Sub New(bp As BuilderProp, updateobj As Object, bph As BPHolder)
                Me.Updateobj = updateobj
                Me.bp = bp
                bp.Setbph(bph)
            End Sub
            Public Sub New(Updatestr As String)
                Me.Updatestr = Updatestr
            End Sub
        End Class

    End Class


#Region "bprop"
    ''' <summary>
    ''' Maps one property to one column. It holds the property name, resolves the descriptor lazily,
    ''' and writes its pieces of SQL text and parameters. The literal name PrimaryKey stands for the
    ''' parent type's key column.
    ''' </summary>
    Public Class BuilderProp
        Implements GPI.IBuilderProp
        ''' <summary>
        ''' Property name. Unless it is PrimaryKey, it is also the column and parameter name.
        ''' </summary>
        Protected _prop As String = ""
        ''' <summary>
        ''' Suffix for reading this column from a result with repeated column names. A value of 0
        ''' means no suffix.
        ''' </summary>
        Protected _datarowindex As Integer = 0

        Protected _ParentObject As Bpobject
        Protected _Targetdatarowindex As Integer = 0
        Sub New()

        End Sub
        Protected _pd As PropertyDescriptor
        ''' <summary>
        ''' Mapped type, used to resolve the descriptor and to create a parent when none is bound.
        ''' </summary>
        Protected Friend _parentstype As Type
        Dim _bph As BPHolder
        ''' <summary>
        ''' Remembers the holder so that PD can fall back to the holder's type.
        ''' </summary>
        Public Overridable Sub Setbph(bph As BPHolder)
            _bph = bph
            _parentstype = bph.Stype
        End Sub
        Public Sub SetData(prop As String, parentstype As Type)
            _prop = prop
            _parentstype = parentstype
        End Sub
        ''' <summary>
        ''' Forces the holder to build its map. The holder is not kept.
        ''' </summary>
        Sub New(prop As String, bph As BPHolder)
            _prop = prop
            bph.Getdict()
        End Sub
        Sub New(prop As String)
            _prop = prop

        End Sub
        Public Overridable Function AddToValuesstring(ByRef i As Integer, ByRef cmdtext As String) As String
            If i > 0 Then
                cmdtext += ","
            End If
            cmdtext += Me(-1)

            i += 1
            Return cmdtext
        End Function
        ''' <summary>
        ''' Appends the column name, for example ,Age.
        ''' </summary>
        Public Overridable Function AddToInsertstring(ByRef i As Integer, ByRef cmdtext As String) As String
            If i > 0 Then
                cmdtext += ","
            End If
            cmdtext += SourceColname
            i += 1
            Return cmdtext
        End Function

        Public Property pr As String Implements IBuilderProp.pr
            Get
                Return _prop
            End Get
            Set(value As String)
                _prop = value
            End Set
        End Property
        ''' <summary>
        ''' Assigns the row's value when the property type accepts it or is an enum. Any other
        ''' mismatch leaves the property unchanged.
        ''' </summary>
        Friend Overridable Sub SetPropertyvalue(dr As DataRow, bpObject As Bpobject)
            Dim tf = GetPropertyvalue(dr, Nothing, bpObject)
            If tf IsNot Nothing Then
                If PD.PropertyType.IsAssignableFrom(tf.GetType) Then
                    PD.SetValue(bpObject, tf)
                Else
                    If PD.PropertyType.IsEnum Then
                        PD.SetValue(bpObject, tf)
                    Else
                        Dim dstr = PD.Name
                        Dim dstr2 = tf.GetType.Name
                        tf = GetPropertyvalue(dr, Nothing, bpObject)
                    End If
                End If
            End If

        End Sub

        ''' <summary>
        ''' Reads the value at DrColumnName. A missing column or DBNull gives defaultvalue; if that
        ''' is Nothing and bpo is given, bpo's GetDefaultValue for the property type is used. For a
        ''' DateTime column holding NULL with no default, the result is 1900-01-01. Passing bpo also
        ''' rebinds this shared entry to that object.
        ''' </summary>
        Public Overridable Function GetPropertyvalue(dr As DataRow, Optional defaultvalue As Object = Nothing,
                                                     Optional bpo As Bpobject = Nothing) As Object

            Dim tob As Object = Nothing

            If bpo IsNot Nothing Then Me.SetparentObject(bpo)
            If dr.Table.Columns.Contains(DrColumnName) Then
                If dr(DrColumnName) Is DBNull.Value Then
                    tob = defaultvalue
                Else
                    tob = dr(DrColumnName)
                End If
            End If

            If tob Is Nothing Then


                If bpo IsNot Nothing Then
                    tob = bpo.GetDefaultValue(PD.PropertyType)
                End If


            End If
            Return tob
        End Function

        Public Sub SetParentobjType(styp As Type)
            _parentstype = styp

        End Sub
        ''' <summary>
        ''' Reads the property from bpo and converts it to a database value.
        ''' </summary>
        Public Function GetPropertyasDBval(bpo As Bpobject) As Object

            Dim tob As Object = Nothing
            tob = PD.GetValue(bpo)
            Return ConvertObjectDBVal(tob)
        End Function
        ''' <summary>
        ''' Looks up the descriptor in this order: the bound parent's runtime type, then the stored
        ''' type, then the holder's type. The first hit is cached. The result is Nothing if none of
        ''' them has a property with this name.
        ''' </summary>
        Friend ReadOnly Property PD As PropertyDescriptor
            Get

                If _pd Is Nothing Then
                    If _ParentObject IsNot Nothing Then
                        _pd = TypeDescriptor.GetProperties(_ParentObject.GetType)(_prop)
                    Else
                        If _parentstype IsNot Nothing Then
                            _pd = TypeDescriptor.GetProperties(_parentstype)(_prop)
                        End If

                    End If
                    If _pd Is Nothing Then
                        If _bph IsNot Nothing Then
                            _parentstype = _bph.Stype
                            _pd = TypeDescriptor.GetProperties(_parentstype)(_prop)
                        End If
                    End If
                End If

                Return _pd
            End Get


        End Property

        ''' <summary>
        ''' Sets the descriptor directly. GetNewdict uses this to bind the holder's cached
        ''' descriptor.
        ''' </summary>
        Public Overridable Sub SetPd(pd As PropertyDescriptor)
            _pd = pd

        End Sub
        Public Overridable Sub SetparentObject(parent As Bpobject)
            _ParentObject = parent
        End Sub
        ''' <summary>
        ''' When no parent is bound, creates an instance of the stored type, which needs a public
        ''' parameterless constructor.
        ''' </summary>
        Protected ReadOnly Property ParentObject As Bpobject
            Get
                If _ParentObject Is Nothing Then
                    If _parentstype IsNot Nothing Then _ParentObject = Activator.CreateInstance(_parentstype)
                End If
                Return _ParentObject
            End Get
        End Property
        ''' <summary>
        ''' Both setters take the suffix that the shared tracker assigns for this join position.
        ''' </summary>
        Public Overridable Sub SetTargetDataRowindex(dri As DrIndexObject, joinindex As Integer)
            _Targetdatarowindex = dri.GetindexIncCount(joinindex)
        End Sub
        Public Overridable Sub SetSourceDataRowindex(dri As DrIndexObject, joinindex As Integer)
            _datarowindex = dri.GetindexIncCount(joinindex)
        End Sub
        Public Overrides Function ToString() As String
            Return _prop
        End Function
        ''' <summary>
        ''' Column name in the result, with the suffix when one is set. For example, ID with suffix
        ''' 2 reads ID2.
        ''' </summary>
        Public Overridable ReadOnly Property DrColumnName As String
            Get
                If _datarowindex = 0 Then
                    Return SourceColname


                Else
                    Return SourceColname + CStr(_datarowindex)
                End If

            End Get

        End Property
        Public Overridable ReadOnly Property TargetDrColumnName As String
            Get

                Return ""

            End Get

        End Property
        ''' <summary>
        ''' For the key entry, the column is the parent type's key name, so the parent binding
        ''' decides it. Other entries use the property name as the column.
        ''' </summary>
        Public Overridable ReadOnly Property SourceColname As String
            Get

                If _prop = "PrimaryKey" Then
                    Dim po = ParentObject
                    If po IsNot Nothing Then
                        Return po.PrimaryKeyName
                    Else
                        Return ""
                    End If

                End If
                Return _prop

            End Get

        End Property
        ''' <summary>
        ''' Column compared in WHERE and IN clauses. In the base class it follows the same rule as
        ''' SourceColname.
        ''' </summary>
        Public Overridable ReadOnly Property TargetColumnName As String

            Get

                If _prop = "PrimaryKey" Then
                    Dim po = ParentObject

                    If po IsNot Nothing Then
                        Return po.PrimaryKeyName
                    Else
                        Return ""
                    End If
                End If
                Return _prop

            End Get

        End Property
        Public Function GetDBvalue(dr As DataRow) As Object

            If dr.Table.Columns.Contains(DrColumnName) Then
                If dr(DrColumnName) Is DBNull.Value Then Return DBNull.Value
                Return dr(DrColumnName)

            End If
            Return DBNull.Value
        End Function

        ''' <summary>
        ''' Converts a property value to what the database stores. A Bpobject becomes its key and an
        ''' enum its Int16 value; Convert throws OverflowException for enum values outside the Int16
        ''' range. Nothing becomes DBNull.
        ''' </summary>
        Friend Function ConvertObjectDBVal(obj As Object) As Object
            Dim dbvalue As Object = Nothing

            If obj IsNot Nothing Then
                Dim bpo As Bpobject = TryCast(obj, Bpobject)
                If bpo IsNot Nothing Then
                    dbvalue = bpo.PrimaryKey
                Else

                    If obj.GetType.IsEnum Then
                        dbvalue = Convert.ToInt16(obj)
                    Else
                        dbvalue = obj
                    End If

                End If

            End If

            If dbvalue Is Nothing Then dbvalue = DBNull.Value
            Return dbvalue
        End Function
        ''' <summary>
        ''' Writes only when the row has the column. Unknown columns are ignored.
        ''' </summary>
        Public Overridable Sub SetDBValue(dr As DataRow, obj As Object)
            If dr.Table.Columns.Contains(DrColumnName) Then
                dr(DrColumnName) = ConvertObjectDBVal(obj)
            End If
        End Sub

        Default Public Overridable ReadOnly Property ParamName(index As Integer) As String
            Get
                If index = -1 Then
                    If _prop = "PrimaryKey" Then
                        Return "@" + ParentObject.PrimaryKeyName

                    Else
                        Return "@" + _prop
                    End If

                Else
                    If _prop = "PrimaryKey" Then
                        Return "@" + ParentObject.PrimaryKeyName + index.ToString

                    Else
                        Return "@" + _prop + index.ToString
                    End If
                End If

            End Get
        End Property

        Public Sub AddParamater(dr As DataRow, cmd As SqlCommand)
            Dim sqlparamater As New SqlParameter(Me(-1), GetDBvalue(dr))

            cmd.Parameters.Add(sqlparamater)
        End Sub

        ''' <summary>
        ''' True only for the entry named PrimaryKey, not for an entry whose column happens to be
        ''' the key column.
        ''' </summary>
        Public ReadOnly Property IsPkColumn As Boolean
            Get
                If _prop = "PrimaryKey" Then Return True
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Writes one comparison. The first term opens with Where and later ones join with or or
        ''' and, as isor says, without parentheses, so SQL applies AND before OR. With a value it
        ''' writes alias.column, the operator and the indexed parameter name. With Nothing, Equals
        ''' gives is null and every other operator gives is not null.
        ''' </summary>
        Friend Sub AddToWhereString(Whereholder As BPQuery.Whers.Whereholder, parentJoin As BPQuery, ByRef str As String)
            With Whereholder

                If str = "" Then
                    str = " Where "
                Else
                    If Whereholder.isor = True Then str += " or " Else str += " and "
                End If
                If Whereholder.WhereStr <> "" Then str += Whereholder.WhereStr : Return

                str += parentJoin.Alais + "." + Me.TargetColumnName + " "

                If Whereholder.wherobj IsNot Nothing Then


                    Select Case Whereholder.wopertor
                        Case BPQuery.Whers.WhereOperator.Equals
                            str += "="
                        Case BPQuery.Whers.WhereOperator.GeaterThan
                            str += ">"
                        Case BPQuery.Whers.WhereOperator.GreaterThanOrEqualTo
                            str += ">="
                        Case BPQuery.Whers.WhereOperator.LessThan
                            str += "<"
                        Case BPQuery.Whers.WhereOperator.LessthaorEqualTo
                            str += "<="
                        Case BPQuery.Whers.WhereOperator.NotEqual
                            str += "<>"
                        Case Else
                            str += "="
                    End Select

                    str += " " + Me(Whereholder.index)
                Else
                    Select Case Whereholder.wopertor
                        Case BPQuery.Whers.WhereOperator.Equals
                            str += "is null"
                        Case BPQuery.Whers.WhereOperator.GeaterThan
                            str += "is not null"
                        Case BPQuery.Whers.WhereOperator.GreaterThanOrEqualTo
                            str += "is not null"
                        Case BPQuery.Whers.WhereOperator.LessThan
                            str += "is not null"
                        Case BPQuery.Whers.WhereOperator.LessthaorEqualTo
                            str += "is not null"
                        Case BPQuery.Whers.WhereOperator.NotEqual
                            str += "is not null"


                    End Select
                End If

            End With
        End Sub
        ''' <summary>
        ''' Writes alias.column in (...) or not in (...), with each value inlined through
        ''' ToSqlInValue. Wherein does not add empty lists, which would leave nothing after the in.
        ''' </summary>
        Friend Sub AddWhereInString(Whereholder As BPQuery.Whers.WhereIn, parentJoin As BPQuery, ByRef str As String)

            With Whereholder

                If str = "" Then
                    str = " Where "
                Else
                    If Whereholder.isor = True Then str += " or  " Else str += " and "
                End If
                str += parentJoin.Alais + "." + Me.TargetColumnName + " "

                If Whereholder.isnotIn Then
                    str += " not in "
                Else
                    str += " in "
                End If

                If .WhereList Is Nothing Then Exit Sub
                If .WhereList.Count = 0 Then Exit Sub
                Dim cou As Integer = 0

                For Each wh In .WhereList
                    If cou = 0 Then
                        str += "(" + ToSqlInValue(wh)
                    Else
                        str += "," + ToSqlInValue(wh)
                    End If
                    cou += 1
                Next
                str += ")"
            End With
        End Sub
        ''' <summary>
        ''' A Bpobject becomes its key and an enum becomes an Int16. Numbers use the invariant
        ''' culture, so 2.5 is written "2.5" in any locale. Dates use the invariant ISO 8601 form.
        ''' Everything else is quoted as N'...' with quotes doubled, so it's becomes N'it''s'.
        ''' </summary>
        Private Function ToSqlInValue(obj As Object) As String
            Dim dbvalue As Object = Me.ConvertObjectDBVal(obj)
            Select Case Type.GetTypeCode(dbvalue.GetType)
                ' A Nothing or DBNull element is written as NULL. Under SQL comparison rules it
                ' matches no row inside IN, and under NOT IN it makes the whole predicate match no
                ' row.
                Case TypeCode.DBNull
                    Return "NULL"
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                     TypeCode.Int64, TypeCode.UInt64, TypeCode.Decimal, TypeCode.Double, TypeCode.Single
                    Return Convert.ToString(dbvalue, Globalization.CultureInfo.InvariantCulture)
                Case TypeCode.DateTime
                    Return "'" + CDate(dbvalue).ToString("yyyy-MM-dd\THH:mm:ss.fff", Globalization.CultureInfo.InvariantCulture) + "'"
                Case Else
                    Return "N'" + dbvalue.ToString.Replace("'", "''") + "'"
            End Select
        End Function
        ''' <summary>
        ''' IN terms carry their values in the text, so only comparison terms get a parameter. Its
        ''' name uses the term's index, to match the text.
        ''' </summary>
        Friend Sub AddWhereParameter(cmd As SqlCommand, whbb As BPQuery.Whers.WhereBB)
            Dim bpin As BPQuery.Whers.WhereIn = TryCast(whbb, BPQuery.Whers.WhereIn)
            If bpin Is Nothing Then

                Dim sqlparamater As New SqlParameter(Me(whbb.index), Me.ConvertObjectDBVal(whbb.wherobj))
                cmd.Parameters.Add(sqlparamater)
            End If

        End Sub

        Friend Overridable Sub AddUpdateString(ByRef str As String, uph As Updatequery.Updateh, ByRef i As Integer)
            With uph
                If .Updatestr = "" Then
                    str += SourceColname + " = " + Me(uph.Index)
                Else
                    str += " " + .Updatestr + " "
                End If
                i += 1
            End With
        End Sub
        ''' <summary>
        ''' Binds the prototype when no parent is bound, so that the key entry can resolve its
        ''' column. It then writes alias.column and adds desc for descending terms.
        ''' </summary>
        Friend Sub AddOrderString(ByRef oderstr As String, uph As BPQuery.Orderh, parent As BPQuery)
            With uph
                If _ParentObject Is Nothing Then
                    _ParentObject = parent.bph.GetaParentObject
                End If

                If oderstr = "" Then oderstr = " Order by "

                oderstr += parent.Alais + "." + Me.SourceColname
                If uph.Isascending = False Then oderstr += " desc "

            End With
        End Sub
        ''' <summary>
        ''' Two entries are equal when their property names match, whatever their type or holder.
        ''' </summary>
        Public Overrides Function Equals(obj As Object) As Boolean
            Dim bp As BuilderProp = TryCast(obj, BuilderProp)
            If bp Is Nothing Then Return False

            Return pr = bp.pr

        End Function
        ''' <summary>
        ''' Appends this column's assignment to cmdtext and returns it
        ''' </summary>
        Public Overridable Function AddToUpdatestring(ByRef i As Integer, cmdtext As String, bpo As Bpobject) As String
            ' The key is the WHERE target, so it is never a SET column.
            If IsPkColumn Then Return cmdtext
            If i > 0 Then
                cmdtext += ","
            End If
            cmdtext += SourceColname
            cmdtext += " = "
            cmdtext += Me(-1)

            i += 1
            Return cmdtext
        End Function
        Public Overridable Sub AddParamater(dbvalue As Object, cmd As SqlCommand, bp As Bpobject)
            Dim dtype As Type = Nothing


            Dim fpd = PD
            If fpd IsNot Nothing Then
                dtype = fpd.PropertyType


                If dbvalue Is Nothing Then dbvalue = DBNull.Value
            Else
                If dbvalue IsNot Nothing Then
                    dtype = dbvalue.GetType
                Else
                    dbvalue = DBNull.Value
                End If

            End If
            Dim p As SqlParameter

            If dtype IsNot Nothing Then
                If dtype Is GetType(Byte()) Then
                    p = New SqlParameter
                    p.ParameterName = Me(-1)

                    p.Value = dbvalue
                    p.SqlDbType = SqlDbType.Binary
                Else
                    p = New SqlParameter(Me(-1), dbvalue)
                End If
            Else
                p = New SqlParameter(Me(-1), dbvalue)
            End If
            cmd.Parameters.Add(p)
        End Sub
        ''' <summary>
        ''' The value is converted like any other database value and named with the item's Index.
        ''' </summary>
        Friend Overridable Sub AddUpdateParameter(cmd As SqlCommand, uph As Updatequery.Updateh)
            Dim sqlparamater As New SqlParameter(Me(uph.Index), ConvertObjectDBVal(uph.Updateobj))

            cmd.Parameters.Add(sqlparamater)
        End Sub
    End Class
    ''' <summary>
    ''' The colum is the id of the table for the property in PropertyObject 
    ''' and targetcolumn is column in parent table foreign key pointing to column in child table
    ''' For example CFecet - collection of flowsets
    ''' for a cFeatHdr- the cfeatSetsP is parent and sources column is  cFeatHdr.CFeatSetsP_ID and targetcolumns is cFeatSetsP.cFeatSetP_ID
    ''' The reasons it is parent is that is how database is desingend as child tend to see parents but parents dont
    ''' see childs
    ''' For CerRegions it is not as straigthforward. In this case the sourecolname is Cerregions.pk but target column is CerrunsRgns.CerRun_ID
    ''' So cerrunRgns needed to be searched for CerRun_ID == 
    ''' columnname and targetcolumnn are the same except for the case of CerruRgns
    ''' so for the source Prop the sourcecolumnName is the same.. for collection of columns the PK in the pp.propertyobject
    ''' and teh target column names ar e the same except for the case of CerRunRGns
    ''' </summary>
    Public Class ParentProp
        Inherits BuilderProp
        ''' <summary>
        ''' Set once: SetSourceColName ignores later values, so a constructor argument wins over the
        ''' defaults.
        ''' </summary>
        Protected _SourceColName As String = ""
        Protected _targetColumName As String = ""
        ''' <summary>
        ''' Prototype of the related type, created from the property type on first use. It supplies
        ''' the joined table name, the key column and the holder.
        ''' </summary>
        Private _PropertyObject As Bpobject
        ''' <summary>
        ''' Related objects created so far, keyed by their key, across all parents. Two parents
        ''' whose rows carry the same related key share one instance.
        ''' </summary>
        Private _dict As Dictionary(Of Object, Bpobject)
        Sub New()

        End Sub
        Sub New(prop As String, sourcecol As String, targetecol As String)
            MyBase.New(prop)

            _targetColumName = targetecol
            SetSourceColName(sourcecol)
        End Sub

        Sub New(prop As String)
            MyBase.New(prop)
        End Sub
        ''' <summary>
        ''' Skipped when the source column is the parent's own key column, so a reference never adds
        ''' that column to the insert lists. Otherwise the related key is written like a plain
        ''' column.
        ''' </summary>
        Public Overrides Function AddToValuesstring(ByRef i As Integer, ByRef cmdtext As String) As String
            If Me.SourceColname <> Me.ParentObject.PrimaryKeyName Then
                If i > 0 Then
                    cmdtext += ","
                End If
                cmdtext += Me(-1)
                i += 1
            End If
            Return cmdtext
        End Function
        Public Overrides Function AddToInsertstring(ByRef i As Integer, ByRef cmdtext As String) As String
            If Me.SourceColname <> Me.ParentObject.PrimaryKeyName Then
                If i > 0 Then
                    cmdtext += ","
                End If
                cmdtext += SourceColname
                i += 1
            End If
            Return cmdtext
        End Function

        ''' <summary>
        ''' Applies the same skip to updates.
        ''' </summary>
        Public Overrides Function AddToUpdatestring(ByRef i As Integer, cmdtext As String, bpo As Bpobject) As String
            If Me.SourceColname = bpo.PrimaryKeyName Then Return cmdtext

            Return MyBase.AddToUpdatestring(i, cmdtext, bpo)
        End Function
        ''' <summary>
        ''' The parameter is skipped under the same rule, so the command matches its text.
        ''' </summary>
        Public Overrides Sub AddParamater(dbvalue As Object, cmd As SqlCommand, bp As Bpobject)
            If SourceColname <> bp.PrimaryKeyName Then
                MyBase.AddParamater(dbvalue, cmd, bp)
            End If

        End Sub

        ''' <summary>
        ''' Reference properties are not filled from a single column. AddSetObjectfromDataRow builds
        ''' them from the joined columns instead.
        ''' </summary>
        Friend Overrides Sub SetPropertyvalue(dr As DataRow, bpObject As Bpobject)
        End Sub
        Public Overloads Sub SetPropertyvalue(parentobject As Object, propertyObject As Bpobject)

            _ParentObject = CType(parentobject, Bpobject)
            PD.SetValue(parentobject, propertyObject)
        End Sub

        Public Overridable Sub SetLinkedProp(dict As Dictionary(Of String, BuilderProp))

        End Sub
        ''' <summary>
        ''' Reads the related key from the joined holder's key column. A new key creates the related
        ''' object, stores it in the parent, fills it from the row and caches it. A cached key only
        ''' stores the existing object in this parent. Both cases return the object. A Nothing key
        ''' returns Nothing and leaves the parent's property untouched.
        ''' </summary>
        Friend Overridable Function AddSetObjectfromDataRow(Drow As DataRow, bpparent As Bpobject, bph As BPHolder) As Bpobject
            If _dict Is Nothing Then _dict = New Dictionary(Of Object, Bpobject)

            Dim CreatedPropobject As Bpobject = Nothing

            Dim proKey As Object = bph.PrimaryKey.GetPropertyvalue(Drow, Nothing, Nothing)

            If proKey IsNot Nothing Then
                If _dict.ContainsKey(proKey) = False Then
                    CreatedPropobject = CType(GetnewPropertyobject(bpparent), Bpobject)
                    SetPropertyObjectInParent(bpparent, CreatedPropobject)
                    CreatedPropobject.SetDataRow(Drow, bph)

                    CreatedPropobject.SetQueryPropHolder(bph)

                    _dict.Add(proKey, CreatedPropobject)
                    Return CreatedPropobject
                Else
                    CreatedPropobject = _dict.Item(proKey)
                    SetPropertyObjectInParent(bpparent, CreatedPropobject)

                End If

            Else
                proKey = bph.PrimaryKey.GetPropertyvalue(Drow, Nothing, Nothing)
            End If
            Return CreatedPropobject

        End Function


        ''' <summary>
        ''' Writes the related table with the join's alias, for example " Orders as Epr1".
        ''' </summary>
        Public Function AddNameAlias(ByRef str As String, join As BPQuery) As String
            str = str + " " + PropertyObject.GetTableName + " as " + join.Alais
            Return str
        End Function

        Friend Sub AddJoinType(ByRef str As String, join As BPQuery.BPJoin)

            If join.IsInner = True Then
                str = str + vbCrLf + " INNER JOIN "
            Else
                str = str + vbCrLf + " LEFT OUTER JOIN "
            End If
        End Sub
        ''' <summary>
        ''' ON clause comparing the parent alias's source column with this join's target column.
        ''' When both default to the related key, it reads, for example, on Epr0.CustID =
        ''' Epr1.CustID.
        ''' </summary>
        Public Function AddJoinToSql(ByRef str As String, join As BPQuery.BPJoin) As String
            str = str + " on " + join.BPQParent.Alais + "." + SourceColname + " = " + join.Alais + "." + TargetColumnName
            Return str
        End Function

        ''' <summary>
        ''' Delegates to the parent, so a Bpobject subclass can choose what to create.
        ''' </summary>
        Friend Overridable Function GetnewPropertyobject(parentobj As Bpobject) As Object

            Return parentobj.CreatePropertyObject(_prop, PD.PropertyType)
        End Function
        ''' <summary>
        ''' Applies the same element-type rule as Bpobject.CreatePropertyObject, without needing a
        ''' parent.
        ''' </summary>
        Public Shared Function GetnewPropertyobject(Proptype As Type) As Object
            Dim gent = Proptype.GetGenericArguments
            If gent.Count > 0 Then Return Activator.CreateInstance(gent.Last)
            Return Activator.CreateInstance(Proptype)

        End Function


        Friend ReadOnly Property PropertyObject As Bpobject
            Get
                If _PropertyObject Is Nothing Then

                    Dim d = PD

                    If d IsNot Nothing Then
                        _PropertyObject = GetnewPropertyobject(d.PropertyType)

                    Else
                        d = PD
                    End If
                End If
                Return _PropertyObject
            End Get

        End Property
        ''' <summary>
        ''' With no source column given, the parent table is read for a column named like the
        ''' related type's key.
        ''' </summary>
        Public Overrides ReadOnly Property SourceColname As String
            Get

                Dim stemp = _SourceColName
                If stemp = "" Then
                    Dim po As Bpobject = PropertyObject
                    If po IsNot Nothing Then
                        stemp = po.PrimaryKeyName
                        SetSourceColName(stemp)
                    End If

                End If

                Return stemp
            End Get


        End Property
        ''' <summary>
        ''' With no target column given, the related table is matched on its own key.
        ''' </summary>
        Public Overrides ReadOnly Property TargetColumnName As String
            Get
                If _targetColumName Is "" Then
                    Dim po As Bpobject = PropertyObject
                    If po IsNot Nothing Then
                        _targetColumName = po.PrimaryKeyName
                    End If

                End If

                Return _targetColumName
            End Get


        End Property
        ''' <summary>
        ''' Target column name with the suffix when one is set.
        ''' </summary>
        Public Overrides ReadOnly Property TargetDrColumnName As String
            Get
                If _datarowindex = 0 Then
                    Return TargetColumnName


                Else
                    Return TargetColumnName + _datarowindex.ToString
                End If

            End Get

        End Property
        ''' <summary>
        ''' Stores scn only while no source column is set.
        ''' </summary>
        Protected Sub SetSourceColName(scn As String)
            If _SourceColName = "" Then _SourceColName = scn
        End Sub
        ''' <summary>
        ''' Binds the parent and defaults the source column to the related type's key.
        ''' </summary>
        Overrides Sub SetparentObject(parentobject As Bpobject)
            _ParentObject = parentobject
            Dim po As Bpobject = PropertyObject
            If po IsNot Nothing Then
                SetSourceColName(po.PrimaryKeyName)
            Else
                po = PropertyObject
            End If
        End Sub
        Protected Function GetPD(po As Bpobject) As Object

            If _pd Is Nothing Then


                _pd = TypeDescriptor.GetProperties(po.GetType)(_prop)

            End If
            Return _pd
        End Function
        Public Overrides ReadOnly Property DrColumnName As String
            Get

                If _datarowindex = 0 Then
                    Return SourceColname


                Else
                    Return SourceColname + CStr(_datarowindex)
                End If

            End Get

        End Property
        ''' <summary>
        ''' Writes the related object's key, or DBNull when obj is not a Bpobject.
        ''' </summary>
        Public Overrides Sub SetDBValue(dr As DataRow, obj As Object)
            Dim bp As Bpobject = TryCast(obj, Bpobject)
            If dr.Table.Columns.Contains(DrColumnName) Then


                If bp IsNot Nothing Then
                    dr(DrColumnName) = bp.PrimaryKey
                Else
                    dr(DrColumnName) = DBNull.Value
                End If
            End If
        End Sub

        ''' <summary>
        ''' Stores propobject in the parent's property. The return value is Nothing.
        ''' </summary>
        Public Overridable Function SetPropertyObjectInParent(parent As Bpobject, propobject As Object) As Bpobject
            PD.SetValue(parent, propobject)
            Return Nothing
        End Function
        ''' <summary>
        ''' Returns the related object. When the property is empty, it first creates an object of
        ''' the property's exact type and stores it. The result is Nothing when the value is not a
        ''' Bpobject.
        ''' </summary>
        Public Function BuildParentProp(parent As Bpobject) As Bpobject

            Dim tProp As Object = PD.GetValue(parent)

            If tProp Is Nothing Then
                tProp = Activator.CreateInstance(PD.PropertyType)
                PD.SetValue(parent, tProp)
            End If
            Return TryCast(tProp, Bpobject)
        End Function
    End Class

#End Region
    ''' <summary>
    ''' NotSet makes ShouldInsert decide from the key. The other two values come from
    ''' SetShouldInsert.
    ''' </summary>
    Private Enum InsertStat
        NotSet = 0
        ShouldInsert = 1
        DoNotInsert = 2

    End Enum
End Class

End Namespace
