' Maps a row of the NEImages table: an image held as a byte array, its name, and the NotifyEvent
' it belongs to. Prop supplies the column names as strings, and DB returns the table's service
' instance. The properties only store and return values, with no checks and no change notices.
Imports SQLLib
Namespace OBJ
Public Class NEImage
    Inherits SqlObject
#Region "Class Defs"
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property
    Private Shared _Prop As XProp
    Public Class XProp
        Inherits PropListBase
        Public EventImage, ImageName, NotifyEvent_Parent As String
        ''' <summary>
        ''' Each field holds the text of its own name, so code can name a column through Prop
        ''' instead of a string literal.
        ''' </summary>
        Sub New()
            EventImage = "EventImage"
            ImageName = "ImageName"
            NotifyEvent_Parent = "NotifyEvent_Parent"
        End Sub
    End Class
#End Region

#Region "Properties"
    Public Sub New()
        MyBase.New()
    End Sub
    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "NEImages"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "NEImage_ID"
        End Get
    End Property
    ''' <summary>
    ''' The getter returns the stored array itself, so changes a caller makes to the returned bytes
    ''' show up in this object.
    ''' </summary>
    Protected _EventImage() As Byte
    Public Overridable Property EventImage() As Byte()
        Get
            Return _EventImage
        End Get
        Set(ByVal value() As Byte)
            _EventImage = value
        End Set
    End Property
    Protected _ImageName As String
    Public Overridable Property ImageName() As String
        Get
            Return _ImageName
        End Get
        Set(ByVal value As String)
            _ImageName = value
        End Set
    End Property
    ''' <summary>
    ''' Holds the parent object itself rather than its key, and Prop names this property as
    ''' NotifyEvent_Parent.
    ''' </summary>
    Protected _NotifyEvent_Parent As NotifyEvent
    Public Overridable Property NotifyEvent_Parent() As NotifyEvent
        Get
            Return _NotifyEvent_Parent
        End Get
        Set(ByVal value As NotifyEvent)
            _NotifyEvent_Parent = value
        End Set
    End Property

    Public Shared ReadOnly Property DB() As Serv.NEImageSv
        Get
            Return Serv.NEImageSv.Inst
        End Get
    End Property
#End Region
End Class
End Namespace
