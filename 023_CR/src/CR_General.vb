' Lists the file names in one directory and turns enum values into key/display pairs. FileUtility
' can filter the names by extension. KV holds the pair types: KeyValueStrings for plain strings,
' and KeyValueEnum(Of t) for enum values, whose display text is the value's name with underscores
' turned into spaces. KeyValueEnum(Of t) can also be read without knowing t, through IKeyvalue.
' The shared builders wrap enum values as such items, and GetaEnumListofKVPFromType reaches the
' generic builders through reflection when the enum type is known only at run time.
Imports GPI
Imports System.Reflection
Imports System.Web
Imports DORMERIX
Imports System.IO

Public Class FileUtility
    ''' <summary>
    ''' Only files directly inside the directory are read, in the order GetFiles returns them. The
    ''' extension test is an exact, case-sensitive comparison, and FileInfo.Extension includes the
    ''' dot, so pass ".csv", not "csv". With bremove set, "report.csv" becomes "report".
    ''' </summary>
    Public Shared Function GetallShortFileNames(ByVal sourceDirName As String, Optional extention As String = "", Optional bremove As Boolean = False) As List(Of String)
        Dim dir As New DirectoryInfo(sourceDirName)

        If dir.Exists = False Then Return New List(Of String) ''return empty list

        ' Get the files in the specified directory.
        Dim files() As FileInfo = dir.GetFiles()
        Dim lst As New List(Of String)
        Dim s As String

        For Each f As FileInfo In files
            s = f.Name
            If extention <> "" Then
                If f.Extension = extention Then
                    If bremove Then
                        s = s.Remove(s.Length - extention.Length)
                    End If
                    lst.Add(s)
                End If
            Else ' add all if extention was empty
                lst.Add(s)
            End If
        Next
        Return lst
    End Function
End Class
Public Class KV
    Public Const Key As String = "Key"
    Public Const DisplayValue As String = "Value"
    Public Class KeyValueStrings
        Dim _kvp As KeyValuePair(Of String, String)
        ''' <summary>
        ''' The one-argument form uses the same text as both key and value.
        ''' </summary>
        Public Sub New(ByVal keyandValue As String)
            _kvp = New KeyValuePair(Of String, String)(keyandValue, keyandValue)
        End Sub
        Public Sub New(ByVal key As String, value As String)
            _kvp = New KeyValuePair(Of String, String)(key, value)
        End Sub
        ReadOnly Property Key As String
            Get
                Return _kvp.Key
            End Get
        End Property


        ReadOnly Property Value As String
            Get
                Return _kvp.Value
            End Get
        End Property
        ''' <summary>
        ''' prop creates one gprop on first read and then hands that same instance to every caller;
        ''' each gprop field holds either the Key or the DisplayValue constant.
        ''' </summary>
        Private Shared _sprop As gprop
        Public Shared ReadOnly Property prop As gprop
            Get
                If _sprop Is Nothing Then _sprop = New gprop
                Return _sprop
            End Get
        End Property
        Public Class gprop
            Public Name As String = DisplayValue
            Public IntValue As String = KV.Key
            Public StrValue As String = KV.Key
            Public Value As String = KV.Key
            Public Int16Value As String = KV.Key
            Public TostrValue As String = DisplayValue
            Public EnumString As String = DisplayValue
            Public ValueString As String = DisplayValue
        End Class
    End Class
    ''' <summary>
    ''' The display text is the value's ToString with underscores replaced by spaces, so a member
    ''' named Not_Started shows as "Not Started". The parameterless constructor leaves the pair
    ''' empty until SetKV is called, which lets GetEnumListofKVPTC build subclasses with New.
    ''' </summary>
    Public Class KeyValueEnum(Of t)
        Implements IKeyvalue
        Dim _kvp As KeyValuePair(Of t, String)
        Public Sub New()

        End Sub
        Public Sub New(ByVal keyandValue As t)
            _kvp = New KeyValuePair(Of t, String)(keyandValue, keyandValue.ToString.Replace("_", " "))
        End Sub
        Public ReadOnly Property Key As t
            Get
                Return _kvp.Key
            End Get
        End Property


        ReadOnly Property Value As String Implements IKeyvalue.Value
            Get
                Return _kvp.Value
            End Get
        End Property
        ''' <summary>
        ''' KeyObj and Value let code that cannot name t read the boxed enum value and its text
        ''' through IKeyvalue.
        ''' </summary>
        ReadOnly Property KeyObj As Object Implements IKeyvalue.KeyObj
            Get
                Return _kvp.Key
            End Get
        End Property
        Sub SetKV(ByVal keyandValue As t)
            _kvp = New KeyValuePair(Of t, String)(keyandValue, keyandValue.ToString.Replace("_", " "))
        End Sub
    End Class
    Public Interface IKeyvalue
        ReadOnly Property Value As String
        ReadOnly Property KeyObj As Object

    End Interface
    ''' <summary>
    ''' c is built with New and then filled by SetKV, so subclasses need a parameterless
    ''' constructor. Items follow the order Enum.GetValues returns; a second name for the same
    ''' value gets no item of its own.
    ''' </summary>
    Public Shared Function GetEnumListofKVPTC(Of t, c As {New, KeyValueEnum(Of t)})() As List(Of c)
        Dim lst As New List(Of c)
        Dim obj As c
        For Each e As Object In System.Enum.GetValues(GetType(t)).Cast(Of Object).Distinct()
            obj = New c
            obj.SetKV(CType(e, t))
            lst.Add(obj)
        Next
        Return lst
    End Function
    ''' <summary>
    ''' Walks the same distinct enum values as GetEnumListofKVPTC, but builds plain KeyValueEnum
    ''' items through the value constructor.
    ''' </summary>
    Public Shared Function GetEnumListofKVP(Of t)() As List(Of KeyValueEnum(Of t))
        Dim lst As New List(Of KeyValueEnum(Of t))
        Dim obj As KeyValueEnum(Of t)
        For Each e As Object In System.Enum.GetValues(GetType(t)).Cast(Of Object).Distinct()
            obj = New KeyValueEnum(Of t)(CType(e, t))
            lst.Add(obj)
        Next
        Return lst
    End Function
    Public Shared Function GetEnumListofKVPFromList(Of t)(lst As IList) As IList
        Dim nlst As New List(Of KeyValueEnum(Of t))
        Dim obj As KeyValueEnum(Of t)
        ' Each element is converted to t as it is read, so an element of another type throws
        ' InvalidCastException. Input order and duplicates are kept.
        For Each e As t In lst
            obj = New KeyValueEnum(Of t)(e)
            nlst.Add(obj)
        Next
        Return nlst
    End Function
    ''' <summary>
    ''' Finds the generic builder by name and closes it over stype; Invoke gets Nothing as its
    ''' target because both builders are Shared. Without lst, every distinct value of the enum is
    ''' listed; with lst, only its elements are wrapped. Either way the result is a List(Of
    ''' KeyValueEnum(Of stype)), returned as IList.
    ''' </summary>
    Public Shared Function GetaEnumListofKVPFromType(stype As Type, Optional lst As IList = Nothing) As IList
        If lst Is Nothing Then
            Dim kvType = GetType(KV)
            Dim minfo As MethodInfo = kvType.GetMethod("GetEnumListofKVP")
            Dim tr As MethodInfo = minfo.MakeGenericMethod(stype)
            Return tr.Invoke(Nothing, Nothing) 'new list
        Else
            Dim kvType = GetType(KV)
            Dim minfo As MethodInfo = kvType.GetMethod("GetEnumListofKVPFromList")
            Dim tr As MethodInfo = minfo.MakeGenericMethod(stype)
            Return tr.Invoke(Nothing, New Object() {lst}) 'new list
        End If
    End Function
End Class
