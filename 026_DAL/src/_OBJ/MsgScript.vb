Imports SQLLib
Namespace OBJ
''' <summary>
''' One line of message script text, held in CodeLine.
''' </summary>
Public Class MsgScript
    Inherits SqlObject
#Region "Class Defs"
    ''' <summary>
    ''' Prop is built on first read and the same XProp is returned after that. Its fields hold
    ''' property names as strings, so callers can name the CodeLine column through Prop.CodeLine
    ''' rather than a literal.
    ''' </summary>
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property
    Private Shared _Prop As XProp
    Public Class XProp
        Inherits PropListBase
        Public CodeLine As String
        Sub New()
            CodeLine = "CodeLine"
        End Sub
    End Class
#End Region
    ''' <summary>
    ''' WasSaved and Index are plain fields with no entry in Prop, unlike CodeLine.
    ''' </summary>
    Public WasSaved As Boolean
    Public Index As Integer
#Region "Properties"
    Public Sub New()
        MyBase.new()
    End Sub
    ''' <summary>
    ''' The table name and primary key name below are overrides of SqlObject members. They fix which
    ''' table and key column this type maps to.
    ''' </summary>
    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "MsgScripts"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "MsgScript_ID"
        End Get
    End Property
    Protected _CodeLine As String
    Public Overridable Property CodeLine() As String
        Get
            Return _CodeLine
        End Get
        Set(ByVal value As String)
            _CodeLine = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the service's shared Inst instead of creating a service, so every MsgScript uses the
    ''' same service object.
    ''' </summary>
    Public Shared ReadOnly Property DB() As Serv.MsgScriptSv
        Get
            Return Serv.MsgScriptSv.Inst
        End Get
    End Property
#End Region

End Class
End Namespace
