Namespace OBJ
''' <summary>
''' A recognition event waiting to become a call (table FRNotifications). The service reads and
''' deletes these rows.
''' </summary>
Public Class FRNotification
    Inherits SQLLib.ObjectBased.BPStandardObject
    ''' <summary>
    ''' Built the first time DB or Prop is read, then shared by every FRNotification.
    ''' </summary>
    Private Shared _dbf As DBF
    Private Shared _Prop As lProp

    ''' <summary>
    ''' The zone, camera and event are kept as plain ids rather than parent objects, so reading a
    ''' row needs no join.
    ''' </summary>
    Public Property Zone_ID As Integer
    Public Property Camera_ID As Integer
    Public Property Categories As String = ""
    Public Property PersonName As String = ""
    ''' <summary>
    ''' This id is a Long, unlike the Integer ids above.
    ''' </summary>
    Public Property FREvent_ID As Long

    Public Shared ReadOnly Property DB As DBF
        Get
            If _dbf Is Nothing Then _dbf = New DBF
            Return _dbf
        End Get
    End Property
    Public Class DBF
        Inherits DAL.Serv.BaseDBFGen(Of FRNotification)
        ''' <summary>
        ''' Every waiting notification, oldest first.
        ''' </summary>
        Public Function GetpkOrder(Of t As {New, FRNotification})() As Dictionary(Of Object, t)
            Dim sq = GetNewSelectquery()
            ' PrimaryKey is inherited from BPHolder. In ascending order, keys 9, 2 and 5 are read
            ' as 2, 5, 9.
            sq.OrderAscending(Prop.PrimaryKey)
            Return GetDictFromQuery(Of t)(sq, Nothing)
        End Function
    End Class

    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "FRNotifications"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "FRNotification_ID"
        End Get
    End Property
    ''' <summary>
    ''' Hands back a new lProp each time, not the shared one in Prop.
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
        ''' Each column name is the same text as its property, so Prop.Zone_ID names the Zone_ID
        ''' column.
        ''' </summary>
        Public Zone_ID As New SQLLib.ObjectBased.Bpobject.BuilderProp("Zone_ID")
        Public Camera_ID As New SQLLib.ObjectBased.Bpobject.BuilderProp("Camera_ID")
        Public Categories As New SQLLib.ObjectBased.Bpobject.BuilderProp("Categories")
        Public PersonName As New SQLLib.ObjectBased.Bpobject.BuilderProp("PersonName")
        Public FREvent_ID As New SQLLib.ObjectBased.Bpobject.BuilderProp("FREvent_ID")
        Public Sub New()
            ' Ties the holder to the FRNotification type.
            MyBase.New(GetType(FRNotification))
        End Sub
    End Class
End Class
End Namespace
