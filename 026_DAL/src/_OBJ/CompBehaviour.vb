' Represents one row of the CompBehaviours table: a named behaviour, held in SName and used as its
' display name. A behaviour may belong to a CompBehaviourType through CompBehaviourType_Parent.
' ToString and BehaviourType read the parent's display name and treat a missing parent as empty
' text. Persistence goes through the shared CompBehavioursSv instance returned by both DB and Srv,
' via SaveMe and SaveOneProperty.
Imports GPI
Imports SQLLib

Namespace OBJ
Public Class CompBehaviour
    Inherits SqlObject
    Implements IDisplayFieldObject

    Public Shared ReadOnly Property Prop As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property
    Private Shared _Prop As XProp
    Public Class XProp
        Inherits PropListBase
        Public SName As String = "SName"
        Public CompBehaviourType_Parent As String = "CompBehaviourType_Parent"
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
            ' Uses the overridable DisplayName setter, so a subclass override also runs when SName
            ' is set.
            DisplayName = value
        End Set
    End Property
    ''' <summary>
    ''' May be Nothing; ToString and BehaviourType both check for that before reading it.
    ''' </summary>
    Public Overridable Property CompBehaviourType_Parent As CompBehaviourType

    Public Shared ReadOnly Property DB As DAL.Serv.CompBehavioursSv
        Get
            Return Serv.CompBehavioursSv.Inst
        End Get
    End Property

    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "CompBehaviours"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "CompBehaviour_ID"
        End Get
    End Property


    Public Shared ReadOnly Property Srv As DAL.Serv.CompBehavioursSv
        Get
            Return Serv.CompBehavioursSv.Inst
        End Get
    End Property

    Public ReadOnly Property DisplayField As String Implements IDisplayFieldObject.DisplayField
        Get
            Return Prop.SName
        End Get
    End Property
    Public ReadOnly Property Description() As String Implements IDisplayFieldObject.Description
        Get
            Return "Behaviour"
        End Get
    End Property

    Public Sub SaveMe()
        Srv.SaveObject(Me)
    End Sub
    Public Sub SaveOneProperty(ByVal sprop As String)
        Srv.SaveObjectOneProperty(Me, sprop)
    End Sub

    Public Overrides Function ToString() As String
        ' Example: parent type "Verbal" and name "Shouting" give "Verbal Shouting"; with no parent
        ' the result is " Shouting", keeping the leading space.
        Dim sName As String = ""
        If CompBehaviourType_Parent IsNot Nothing Then
            sName = CompBehaviourType_Parent.DisplayName
        End If
        sName = sName + " " + Me.DisplayName()
        Return sName
    End Function

    Public ReadOnly Property BehaviourType() As String
        Get
            If CompBehaviourType_Parent IsNot Nothing Then
                ' Same parent lookup as ToString, but returns the type name alone, or an empty
                ' string when no parent is set.
                Return CompBehaviourType_Parent.DisplayName()
            Else
                Return ""
            End If
        End Get
    End Property
    Public Sub SetParent(obj As GPI.IPK) Implements GPI.IDisplayFieldObject.SetParent
    End Sub
End Class
End Namespace
