' Maps one row of the EventInfos table: an event type stored as a Short, an event name and the
' incoming message text. Each is a plain get/set property over a protected field, with no checks
' or conversions. Prop supplies the matching column names.
Namespace OBJ
Public Class EventInfo
    Inherits SQLLib.SqlObject

#Region "Class Properties"
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property

    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "EventInfos"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "EventInfo_ID"
        End Get
    End Property

    Public Overridable Property EventType() As Short
        Get
            Return _EventType
        End Get
        Set(ByVal Value As Short)
            _EventType = Value
        End Set
    End Property

    Public Overridable Property MessageInText() As String
        Get
            Return _MessageInText
        End Get
        Set(ByVal Value As String)
            _MessageInText = Value
        End Set
    End Property

    Public Overridable Property EventName() As String
        Get
            Return _EventName
        End Get
        Set(ByVal Value As String)
            _EventName = Value
        End Set
    End Property
#End Region


#Region "Class Serializable Properties"

    ''' <summary>
    ''' Each string equals the name of the property it stands for. Prop creates one shared instance
    ''' the first time it is read.
    ''' </summary>
    Public Class XProp
        Inherits SQLLib.PropListBase
        Public EventType As String = "EventType"
            Public MessageInText As String = "MessageInText"
            Public EventName As String = "EventName"

    End Class

    Private Shared _Prop As XProp
    Protected _EventType As Short
    Protected _MessageInText As String
    Protected _EventName As String
#End Region
End Class

End Namespace
