Namespace OBJ
''' <summary>
''' One recognition event (table FREvents). The event's image is stored as
''' &lt;FacialRecImagePath&gt;\&lt;FREvent_ID&gt;.&lt;extension&gt;.
''' </summary>
Public Class FREvent
    Inherits SQLLib.ObjectBased.BPStandardObject
    Private Shared _dbf As DBF
    Private Shared _Prop As lProp

    Public Property VisitTime As Date
    Public Property Groups As String = ""
    Public Property ImageExtension As String = ""

    ''' <summary>
    ''' The path the image of this event was written to under the given folder.
    ''' </summary>
    Public Function ImageWindowspath(imagefolder As String) As String
        Return imagefolder & "\" & PrimaryKey & "." & LCase(ImageExtension)
    End Function

    Public Shared ReadOnly Property DB As DBF
        Get
            If _dbf Is Nothing Then _dbf = New DBF
            Return _dbf
        End Get
    End Property
    Public Class DBF
        Inherits DAL.Serv.BaseDBFGen(Of FREvent)
        ''' <summary>
        ''' The events of the group that are more than two days older than dtnow.
        ''' </summary>
        Public Function GetAftertwodays(Of t As {New, FREvent})(dtnow As Date, group As String) As Dictionary(Of Object, t)
            Dim sq = GetNewSelectquery()
            sq.Where(Prop.Groups, group)
            sq.WhereLessThan(Prop.VisitTime, dtnow.AddDays(-2))
            Return GetDictFromQuery(Of t)(sq, Nothing)
        End Function
    End Class

    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "FREvents"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "FREvent_ID"
        End Get
    End Property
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
        Public VisitTime As New SQLLib.ObjectBased.Bpobject.BuilderProp("VisitTime")
        Public Groups As New SQLLib.ObjectBased.Bpobject.BuilderProp("Groups")
        Public ImageExtension As New SQLLib.ObjectBased.Bpobject.BuilderProp("ImageExtension")
        Public Sub New()
            MyBase.New(GetType(FREvent))
        End Sub
    End Class
End Class
End Namespace
