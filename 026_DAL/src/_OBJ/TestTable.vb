' Defines TestTable, a BPStandardObject for the TestTable table whose rows can point through
' TestParent_Parent to a parent row of the same type. The nested lProp holds the builder and
' parent properties, and one shared copy of it is reached through Prop. The nested DBF is the
' BaseDBFGen service reached through the shared DB property, and the save methods pass the object
' to it. Its select sample shows how the parent link is joined into a query.
Namespace OBJ
Public Class TestTable
    Inherits SQLLib.ObjectBased.BPStandardObject
    Private Shared _dbf As DBF
    Private Shared _Prop As lProp
    Public Sub New()
        ' Starts Reverseidentifier as "" so that a new object never holds Nothing there before it
        ' is set.
        Reverseidentifier = ""
    End Sub
    Public Class DBF
        Inherits DAL.Serv.BaseDBFGen(Of TestTable)
        Public Sub New()
        End Sub
        Public Function SampleSelecttDictionary(Of t As {New, TestTable})() As Dictionary(Of Object, t)
            Dim sq = GetNewSelectquery()
            With sq
                ' Adds the TestParent_Parent link to the query through OuterJoin, using the shared
                ' Prop entry.
                .OuterJoin(Prop.TestParent_Parent)
            End With
            ' Unlike the BPZone sample, the query is passed on as sq.GetMe.
            Return GetDictFromQuery(Of t)(sq.GetMe, Nothing)
        End Function
        Public Sub SampleDelete()
            Dim sq = GetNewDeletequery()
            With sq
            End With
            srv.ExecuteCommand(sq.GetComand)
        End Sub
        Public Sub SampleUpdate()
            Dim sq = GetNewUpdatequery()
            With sq
            End With
            srv.ExecuteCommand(sq.GetComand)
        End Sub
    End Class
    ''' <summary>
    ''' These are the same save routes as on BPZone: a chosen set of BuilderProps, one property, or
    ''' the whole object through SaveMe.
    ''' </summary>
    Public Overloads Sub SaveParamProps(ParamArray sprops() As SQLLib.ObjectBased.Bpobject.BuilderProp)
        DB.SaveObject(Me, sprops, Nothing)
    End Sub
    Public Overloads Sub SaveProps(ByVal sprops As IEnumerable(Of SQLLib.ObjectBased.Bpobject.BuilderProp))
        DB.SaveObject(Me, sprops, Nothing)
    End Sub
    Public Overloads Sub SaveoneProperty(ByVal sprop As SQLLib.ObjectBased.Bpobject.BuilderProp)
        DB.SaveOneproperty(Me, sprop)
    End Sub
    Public Sub SaveMe() 'Can use any of the 3
        DB.SaveObject(Me)
    End Sub
    Public Shared ReadOnly Property DB As DBF
        Get
            If _dbf Is Nothing Then _dbf = New DBF
            Return _dbf
        End Get
    End Property

    Public Property Reverseidentifier As String
    ''' <summary>
    ''' The property is typed as TestTable itself, so a row's parent is another TestTable row.
    ''' </summary>
    Public Overridable Property TestParent_Parent As TestTable

#Region "Overrides for default props"
    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "TestTable"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "TestTable_ID"
        End Get
    End Property
    ''' <summary>
    ''' Returns a new lProp on each call and leaves the shared Prop untouched.
    ''' </summary>
    Public Overrides Function GetNewBPholder() As SQLLib.ObjectBased.Bpobject.BPHolder
        Return New lProp
    End Function
    Public Shared ReadOnly Property Prop As lProp
        Get
            If _Prop Is Nothing Then _Prop = New lProp
            Return _Prop
        End Get
    End Property
    Public Class lProp
        Inherits SQLLib.ObjectBased.Bpobject.BPHolder
        ''' <summary>
        ''' Takes the property name and then the two column names for the parent link, TestParent_ID
        ''' and TestTable_ID; these must match the table's columns.
        ''' </summary>
        Public TestParent_Parent As New SQLLib.ObjectBased.Bpobject.ParentProp("TestParent_Parent", "TestParent_ID", "TestTable_ID")
        Public Reverseidentifier As New SQLLib.ObjectBased.Bpobject.BuilderProp("Reverseidentifier")
        Public Sub New()
            MyBase.New(GetType(TestTable))
        End Sub
    End Class
#End Region
End Class
End Namespace
