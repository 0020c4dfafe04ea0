' Provides a base for database-backed objects and reflection helpers that map a type's properties
' to column names. Each property of a SQlDirectObject reads and writes either an attached DataRow
' or, before a row is attached, an in-memory dictionary. GetPropertyValue and SetValue take the
' calling property's name from CallerMemberName and choose the storage by whether DR is set.
' SetData attaches the row and the column map that those calls then depend on. TypewithMembers
' pairs each field of a class's nested members type with the class property of the same name,
' wrapped in PDWrap. It then uses that dictionary to compare or copy values between two objects,
' with Ptypes letting comparison skip object and list properties.
Imports SQLLib.Common
''' <summary>
''' Subclass properties call GetValue and SetValue with no name argument so the compiler supplies
''' the property's own name; once a row is attached, that name must be a LocalList key.
''' </summary>
Public MustInherit Class SQlDirectObject
    Inherits SqlObject
    Implements IDataRowObject
    ''' <summary>
    ''' Lists the column names of the attached row's table, or an empty list when no row is
    ''' attached; the row's own values play no part.
    ''' </summary>
    Public Overridable ReadOnly Property ColumnNames As IEnumerable(Of String)
        Get
            Dim lstret As New List(Of String)
            If DR IsNot Nothing Then
                For Each dc As DataColumn In DR.Table.Columns
                    lstret.Add(dc.ColumnName)
                Next
            End If
            Return lstret
        End Get
    End Property

    ''' <summary>
    ''' Maps a property name to the column info used to read and write that property in DR; set by
    ''' SetData.
    ''' </summary>
    Public Property LocalList As Dictionary(Of String, SqlObject.JoinInfo.ColInfo)
    Public Property DR As DataRow Implements IDataRowObject.DR
    ''' <summary>
    ''' Holds property values while DR is Nothing; created on first use by setdictionary.
    ''' </summary>
    Protected _dictobj As Dictionary(Of String, Object)
    ''' <summary>
    ''' Column info for the primary key, used only when PrimaryKey is read with a row attached.
    ''' </summary>
    Protected pki As JoinInfo.ColInfo

    ''' <summary>
    ''' Attaching a row switches all later reads and writes from _dictobj to the row; values already
    ''' held in _dictobj are not copied into the row and are not read while DR is set.
    ''' </summary>
    Friend Sub SetData(localList As Dictionary(Of String, SqlObject.JoinInfo.ColInfo), dr As DataRow, ByVal pki As JoinInfo.ColInfo)
        Me.LocalList = localList
        Me.pki = pki
        Me.DR = dr
    End Sub

    ''' <summary>
    ''' Chooses a fallback from the property's declared type. A String property returns defaultval
    ''' when it is not Nothing, and otherwise falls through to Nothing. A Date returns defaultval or
    ''' EMPTYDATE, and a Byte() returns defaultval as given. Any other type returns defaultval only
    ''' if IsNumeric accepts it, else 0; for example, an Integer property with "12" returns "12" and
    ''' with "abc" returns 0. An unknown property name or any exception also gives 0.
    ''' </summary>
    Protected Function GetDefaultvalue(sprop As String, defaultval As Object) As Object
        Try
            ' GetType yields the runtime type, so properties declared on the subclass are found;
            ' Find with True matches the name case-insensitively.
            Dim props As ComponentModel.PropertyDescriptorCollection = System.ComponentModel.TypeDescriptor.GetProperties(MyBase.GetType)
            Dim pd As System.ComponentModel.PropertyDescriptor = props.Find(sprop, True)
            If pd IsNot Nothing Then
                If pd.PropertyType Is GetType(String) Then
                    If defaultval IsNot Nothing Then Return defaultval
                Else
                    If pd.PropertyType Is GetType(Date) Then

                        If defaultval IsNot Nothing Then Return defaultval
                        Return GPI.Dates.Standard.EMPTYDATE
                    Else
                        If pd.PropertyType Is GetType(Byte()) Then Return defaultval
                        If IsNumeric(defaultval) Then
                            Return defaultval
                        End If
                        Return 0
                    End If
                End If
            Else
                Return 0

            End If

        Catch ex As Exception
            Return 0
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' With no row, a stored non-Nothing value is returned as it was stored, while a missing key or
    ''' a stored Nothing both fall back to GetDefaultvalue. With a row, the column info produces the
    ''' value, and a name absent from LocalList raises KeyNotFoundException from the dictionary
    ''' indexer.
    ''' </summary>
    Protected Overridable Function GetPropertyValue(Optional defaultval As Object = Nothing, <System.Runtime.CompilerServices.CallerMemberName> Optional sprop As String = Nothing) As Object
        If DR Is Nothing Then
            setdictionary()
            If _dictobj.ContainsKey(sprop) Then
                If _dictobj(sprop) Is Nothing Then
                    Return GetDefaultvalue(sprop, defaultval)
                Else
                    Return _dictobj(sprop)
                End If
            Else
                Return GetDefaultvalue(sprop, defaultval)
            End If
        Else
            ' PrimaryKey is matched case-insensitively and read through pki instead of LocalList,
            ' so reads need no primary key entry in LocalList.
            If sprop.ToUpper = "PrimaryKey".ToUpper Then
                Return pki.GetActualColVal(DR, defaultval)
            End If
            Return LocalList(sprop).GetActualColVal(DR, defaultval)
        End If
    End Function

    ''' <summary>
    ''' The read that pairs with SetValue; the same as GetPropertyValue.
    ''' </summary>
    Protected Function GetValue(Optional defaultval As Object = Nothing, <System.Runtime.CompilerServices.CallerMemberName> Optional sprop As String = Nothing) As Object
        Return GetPropertyValue(defaultval, sprop)
    End Function

    ''' <summary>
    ''' Writes follow the same split as reads. Unlike reads, PrimaryKey gets no special case here,
    ''' so with a row attached it must be a LocalList key.
    ''' </summary>
    Public Sub SetValue(value As Object, <System.Runtime.CompilerServices.CallerMemberName> Optional sprop As String = Nothing)
        If DR Is Nothing Then
            setdictionary()
            If _dictobj.ContainsKey(sprop) Then
                _dictobj(sprop) = value
            Else
                _dictobj.Add(sprop, value)
            End If
        Else
            LocalList(sprop).SetRowValue(DR, value)
        End If
    End Sub

    Protected Sub setdictionary()
        ' Created lazily, so an object that only ever uses a row never allocates the dictionary.
        If _dictobj Is Nothing Then _dictobj = New Dictionary(Of String, Object)
    End Sub

    Public Overrides Property PrimaryKey() As Object
        Get
            Return GetPropertyValue(, "PrimaryKey")
        End Get
        Set(ByVal Value As Object)
            SetValue(Value, "PrimaryKey")
        End Set
    End Property

    Public ReadOnly Property Datatable As DataTable
        Get
            If DR IsNot Nothing Then
                Return DR.Table
            End If
            Return Nothing
        End Get
    End Property

End Class

''' <summary>
''' Wraps one property descriptor with its kind and, for object and list properties, its JoinColumn
''' attribute.
''' </summary>
Public Class PDWrap
    Public PD As System.ComponentModel.PropertyDescriptor
    Public ptyp As Ptypes = Ptypes.plain
    Public JC As JoinColumn
    ''' <summary>
    ''' The XProp field's value: the column name, and the name callers pass for this property.
    ''' </summary>
    Public ColName As String

    Public ReadOnly Property PDName As String
        Get
            If PD Is Nothing Then Return ""
            Return PD.Name
        End Get
    End Property

    ''' <summary>
    ''' Classifies by property type. A type assignable to SqlObject is SQLOBJ, an IList with generic
    ''' arguments such as List(Of T) is list, and anything else is plain. Byte() implements IList
    ''' but has no generic arguments, so it is plain, which is why plain comparison must handle
    ''' arrays. pd must not be Nothing.
    ''' </summary>
    Public Sub New(pd As System.ComponentModel.PropertyDescriptor)
        Me.PD = pd

        If GetType(SQLLib.SqlObject).IsAssignableFrom(pd.PropertyType) Then
            ptyp = Ptypes.SQLOBJ
            setJoin(pd)
        Else
            If GetType(System.Collections.IList).IsAssignableFrom(pd.PropertyType) Then
                If pd.PropertyType.GetGenericArguments.Count > 0 Then
                    ptyp = Ptypes.list
                    setJoin(pd)
                Else
                    ptyp = Ptypes.plain

                End If
            Else
                ptyp = Ptypes.plain

            End If
        End If
    End Sub

    ''' <summary>
    ''' Each pass overwrites JC, so it ends as the first JoinColumn among the attributes, or Nothing
    ''' when none is present.
    ''' </summary>
    Private Sub setJoin(ByVal pd As System.ComponentModel.PropertyDescriptor)
        If pd.Attributes IsNot Nothing Then
            For Each x As System.Attribute In pd.Attributes
                JC = TryCast(x, JoinColumn)
                If JC IsNot Nothing Then
                    Exit For
                End If
            Next
        End If
    End Sub

    Public Overrides Function ToString() As String
        Return PD.Name
    End Function
End Class
''' <summary>
''' Maps the fields of a nested type of stype to stype's properties of the same name, keyed
''' by each field's value.
''' </summary>
Public Class TypewithMembers
    ''' <summary>
    ''' Keyed by column name, either the field's string value or the field name, so of two fields
    ''' with the same key only the first is kept.
    ''' </summary>
    Friend Dict As New Dictionary(Of String, PDWrap)
    Protected _stype As Type

    ''' <summary>
    ''' Finds the nested type by the runtime nested-type name stype.FullName + "+" + membertypeName;
    ''' if it is absent, miarr stays Nothing and Dict stays empty. An instance is created only when
    ''' a parameterless constructor exists, so instance field values can be read. With BuildProps
    ''' False the caller must call BuildAllProps itself.
    ''' </summary>
    Public Sub New(stype As Type, membertypeName As String, Optional BuildProps As Boolean = True)
        _stype = stype
        Dim ass As Reflection.Assembly = Reflection.Assembly.GetAssembly(stype)
        Dim tp As Type = If(ass Is Nothing, Nothing, ass.GetType(stype.FullName & "+" & membertypeName))
        If tp IsNot Nothing Then
            miarr = tp.GetMembers
            If tp.GetConstructor(Type.EmptyTypes) IsNot Nothing Then xprop = Activator.CreateInstance(tp)
            If Not BuildProps Then Return
            BuildAllProps(stype)
        End If
    End Sub

    ''' <summary>
    ''' Builds one entry per field of the members type, keyed by the field's string value if it has
    ''' one, else by the field name, and wrapping the stype property named like the field. For
    ''' example, a field Name holding "CUST_NAME" gives key CUST_NAME for property Name. A field
    ''' Code with no string value gives key Code. A missing property throws, or with Buildstring
    ''' adds a line to the returned text, which is empty when every property was found.
    ''' </summary>
    Public Function BuildAllProps(stype As Type, Optional Buildstring As Boolean = False) As String
        Dim pdw As PDWrap, pd As System.ComponentModel.PropertyDescriptor
        Dim props As ComponentModel.PropertyDescriptorCollection = System.ComponentModel.TypeDescriptor.GetProperties(stype)
        Dim serr As String = ""
        If miarr Is Nothing Then Return ""
        For Each mi As Reflection.MemberInfo In miarr
            If mi.MemberType = Reflection.MemberTypes.Field Then
                Dim fi As Reflection.FieldInfo = mi
                Dim scol As String = If(fi.IsStatic OrElse xprop IsNot Nothing, TryCast(fi.GetValue(xprop), String), Nothing)
                If String.IsNullOrEmpty(scol) Then scol = mi.Name
                If Not Dict.ContainsKey(scol) Then
                    pd = props(mi.Name)
                    If pd IsNot Nothing Then
                        pdw = New PDWrap(pd) With {.ColName = scol}
                    Else
                        If Buildstring Then
                            serr &= stype.Name & " property Not found " & mi.Name & vbCrLf
                        Else
                            Throw New Exception(stype.Name & " property Not found " & mi.Name)
                        End If
                    End If
                    Dict.Add(scol, pdw)
                End If
            End If
        Next
        Return serr
    End Function
    ''' <summary>
    ''' Compares only plain properties and stops at the first difference, putting its name and both
    ''' values in serror. An empty Dict counts as a failure, and object and list properties are
    ''' never compared.
    ''' </summary>
    Public Function CompareDBPlainProperties(objSource As SqlObject, objtarget As SqlObject, ByRef serror As String) As Boolean
        Dim sval As Object, sval2 As Object
        If Dict.Count = 0 Then
            serror = "cannot find class datbase property members"
            Return False
        End If
        For Each pdw As PDWrap In Dict.Values
            If pdw.ptyp = Ptypes.plain Then
                sval = pdw.PD.GetValue(objSource)
                sval2 = pdw.PD.GetValue(objtarget)
                ' An array such as Byte() has no <> operator, so arrays are compared element by element.
                If If(TypeOf sval Is Array OrElse TypeOf sval2 Is Array, Not StructuralComparisons.StructuralEqualityComparer.Equals(sval, sval2), sval <> sval2) Then
                    serror = pdw.PD.Name & " source " & If(sval Is Nothing, "", sval.ToString) & " target " & If(sval2 Is Nothing, "", sval2.ToString)
                    Return False
                End If
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Sets every mapped property, of any Ptypes kind, on the target from the source's value
    ''' through its descriptor, and returns the target.
    ''' </summary>
    Public Function DBCopyToTarget(objsource As SqlObject, cloneobj As SqlObject) As SqlObject

        For Each pdw As PDWrap In Dict.Values
            Dim obj1 As Object = pdw.PD.GetValue(objsource)
            pdw.PD.SetValue(cloneobj, obj1)
        Next
        Return cloneobj
    End Function

    Private miarr() As System.Reflection.MemberInfo
    Private xprop As Object
End Class


''' <summary>
''' Pairs a table name with the name of its primary key column.
''' </summary>
Public Class TablePK
    Inherits NTOBJect
    Public TableName As String

    Public Primarykeyname As String


    Public Sub New(tableName As String, primarykeyname As String)
        Me.TableName = tableName
        Me.Primarykeyname = primarykeyname

    End Sub

End Class
Public Class PropListBase
    ''' <summary>
    ''' Holds the same name that GetPropertyValue matches case-insensitively to read the primary key
    ''' through its own column info.
    ''' </summary>
    Public PrimaryKey As String = "PrimaryKey"
End Class


''' <summary>
''' Numbering starts at 1, so a zero value is none of these kinds; PDWrap starts each property as
''' plain.
''' </summary>
Public Enum Ptypes
    list = 1
    plain
    SQLOBJ
End Enum
