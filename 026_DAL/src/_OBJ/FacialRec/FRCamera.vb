Namespace OBJ
''' <summary>
''' A facial-recognition camera (table FRCameras): its identifier in the recognition system, its
''' name and the zone it watches.
''' </summary>
Public Class FRCamera
    Inherits SQLLib.ObjectBased.BPStandardObject
    ''' <summary>
    ''' Both caches are shared by every FRCamera and are built the first time DB or Prop is read.
    ''' </summary>
    Private Shared _dbf As DBF
    Private Shared _Prop As lProp

    Public Property Identifier As String = ""
    Public Property SName As String = ""
    ''' <summary>
    ''' Filled by the outer join in Withzone.
    ''' </summary>
    Public Overridable Property Zone_Parent As BPZone

    Public Shared ReadOnly Property DB As DBF
        Get
            If _dbf Is Nothing Then _dbf = New DBF
            Return _dbf
        End Get
    End Property
    Public Class DBF
        Inherits DAL.Serv.BaseDBFGen(Of FRCamera)
        ''' <summary>
        ''' Every camera, with its zone where it has one.
        ''' </summary>
        Public Function Withzone(Of t As {New, FRCamera})() As Dictionary(Of Object, t)
            Dim sq = GetNewSelectquery()
            ' An outer join keeps cameras that have no zone in the result, where an inner join
            ' would drop them.
            sq.OuterJoin(Prop.Zone_Parent)
            Return GetDictFromQuery(Of t)(sq, Nothing)
        End Function
    End Class

    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "FRCameras"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "FRCamera_ID"
        End Get
    End Property
    ''' <summary>
    ''' Returns a new lProp on each call, apart from the one cached in Prop.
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
        ''' Each BuilderProp carries the same name as the property it stands for.
        ''' </summary>
        Public Identifier As New SQLLib.ObjectBased.Bpobject.BuilderProp("Identifier")
        Public SName As New SQLLib.ObjectBased.Bpobject.BuilderProp("SName")
        ''' <summary>
        ''' The parent link that Withzone joins on, reaching BPZone through the Zone_ID column.
        ''' </summary>
        Public Zone_Parent As New SQLLib.ObjectBased.Bpobject.ParentProp("Zone_Parent", "Zone_ID", "Zone_ID")
        Public Sub New()
            MyBase.New(GetType(FRCamera))
        End Sub
    End Class
End Class
End Namespace
