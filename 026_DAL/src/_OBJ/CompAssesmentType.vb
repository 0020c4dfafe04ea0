' Represents one row of the CompAssesmentTypes table, whose only column besides the key is SName.
' SName also serves as the display name shown through IDisplayFieldObject. DB and Srv both return
' the same shared CompAssesmentTypesSv instance. SaveMe and SaveOneProperty hand this object to
' that instance for writing.
Imports GPI
Imports SQLLib

Namespace OBJ
Public Class CompAssesmentType
    Inherits SqlObject
    Implements IDisplayFieldObject


    Public Shared ReadOnly Property Prop As XProp
        Get
            ' Built on first use, then reused; its SName field is the string "SName", which
            ' DisplayField returns.
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property
    Private Shared _Prop As XProp
    Public Class XProp
        Inherits PropListBase
        Public SName As String = "SName"
    End Class

    Protected _SName As String

    Public Overridable Property DisplayName As String Implements GPI.IDisplayFieldObject.DisplayName
        Get
            Return _SName
        End Get
        Set(value As String)
            _SName = value
        End Set
    End Property
    ''' <summary>Column SName of the table; the same value as DisplayName.</summary>
    Public Property SName As String
        Get
            Return _SName
        End Get
        Set(value As String)
            ' Goes through the overridable DisplayName setter so a subclass override also runs;
            ' the getter reads _SName directly.
            DisplayName = value
        End Set
    End Property
    Public Shared ReadOnly Property DB As DAL.Serv.CompAssesmentTypesSv
        Get
            Return Serv.CompAssesmentTypesSv.Inst
        End Get
    End Property

    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "CompAssesmentTypes"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "CompAssesmentType _ID"
        End Get
    End Property
    Public ReadOnly Property DisplayField As String Implements IDisplayFieldObject.DisplayField
        Get
            Return Prop.SName
        End Get
    End Property
    Public ReadOnly Property Description() As String Implements IDisplayFieldObject.Description
        Get
            Return "Assessment Type"
        End Get
    End Property

    Public Shared ReadOnly Property Srv As DAL.Serv.CompAssesmentTypesSv
        Get
            Return Serv.CompAssesmentTypesSv.Inst
        End Get
    End Property
    Public Sub SaveMe()
        Srv.SaveObject(Me)
    End Sub
    Public Sub SaveOneProperty(ByVal sprop As String)
        ' The property name is passed on unchanged, together with this object, to the service's
        ' SaveObjectOneProperty.
        Srv.SaveObjectOneProperty(Me, sprop)
    End Sub

    Public Sub SetParent(obj As GPI.IPK) Implements GPI.IDisplayFieldObject.SetParent
    End Sub
End Class
End Namespace
