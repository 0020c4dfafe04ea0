' Represents one row of the CompBehaviourTypes table, a behaviour category whose TypeName column
' is also its display name. CompBehaviour objects point to it as their parent and show its
' DisplayName in their own text. DB and Srv return the same shared CompBehaviourTypesSv instance.
' SaveMe and SaveOneProperty write this object through that instance.
Imports GPI
Imports SQLLib

Namespace OBJ
Public Class CompBehaviourType
    Inherits SqlObject
    Implements IDisplayFieldObject

    Public Shared ReadOnly Property Prop As XProp
        Get
            ' Built once on first access; its TypeName field is the string "TypeName", which
            ' DisplayField returns as the display column.
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property
    Private Shared _Prop As XProp
    Public Class XProp
        Inherits PropListBase
        Public TypeName As String = "TypeName"

    End Class

    Protected _TypeName As String

    Public Overridable Property DisplayName As String Implements GPI.IDisplayFieldObject.DisplayName
        Get
            Return _TypeName
        End Get
        Set(value As String)
            _TypeName = value
        End Set
    End Property
    ''' <summary>Column TypeName of the table; the same value as DisplayName.</summary>
    Public Property TypeName As String
        Get
            Return _TypeName
        End Get
        Set(value As String)
            ' Assigns through the overridable DisplayName so a subclass override also applies; the
            ' getter reads _TypeName directly.
            DisplayName = value
        End Set
    End Property

    Public Shared ReadOnly Property DB As DAL.Serv.CompBehaviourTypesSv
        Get
            Return Serv.CompBehaviourTypesSv.Inst
        End Get
    End Property

    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "CompBehaviourTypes"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "CompBehaviourType_ID"
        End Get
    End Property

    Public Shared ReadOnly Property Srv As DAL.Serv.CompBehaviourTypesSv
        Get
            Return Serv.CompBehaviourTypesSv.Inst
        End Get
    End Property
    Public ReadOnly Property DisplayField As String Implements IDisplayFieldObject.DisplayField
        Get
            Return Prop.TypeName
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements IDisplayFieldObject.Description
        Get
            Return "Behaviour Type"
        End Get
    End Property

    Public Sub SaveMe()
        Srv.SaveObject(Me)
    End Sub
    Public Sub SaveOneProperty(ByVal sprop As String)
        ' sprop goes to the service unchanged along with this object.
        Srv.SaveObjectOneProperty(Me, sprop)
    End Sub
    Public Sub SetParent(obj As GPI.IPK) Implements GPI.IDisplayFieldObject.SetParent
    End Sub
End Class
End Namespace
