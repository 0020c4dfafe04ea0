' Maps one row of the TierCalls table, keyed by TierCall_ID, holding a member id, a parent member
' group, a completion flag and a visit time. Prop supplies the property names as strings, and DB
' returns the shared TierCallSv service.
Imports SQLLib
Namespace OBJ
Public Class TierCall
    Inherits SqlObject

    Public Class XProp
        Inherits SQLLib.PropListBase
        Public MemberGroup_Parent As String = "MemberGroup_Parent"
        Public Memberid As String = "Memberid"
        Public IsComplete As String = "IsComplete"
        Public VisitTime As String = "VisitTime"
    End Class

    ''' <summary>
    ''' Prop is created on its first read and the same instance is reused after that.
    ''' </summary>
    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop As XProp
        Get
            If _Prop Is Nothing Then
                _Prop = New XProp
            End If
            Return _Prop
        End Get
    End Property
    Public Sub New()
        ' A new call starts with this fixed literal date instead of DateTime's default value.
        VisitTime = #01/01/1900#
    End Sub

    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "TierCalls"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "TierCall_ID"
        End Get
    End Property

    ''' <summary>
    ''' Protected backing fields let subclasses that override MemberGroup_Parent or Memberid work
    ''' with the stored values directly.
    ''' </summary>
    Protected _MemberGroup_Parent As MemberGroup
    Protected _Memberid As Integer
    Public Overridable Property VisitTime As DateTime
    Public Overridable Property MemberGroup_Parent As MemberGroup
        Get
            Return _MemberGroup_Parent
        End Get
        Set(value As MemberGroup)
            _MemberGroup_Parent = value
        End Set
    End Property
    Public Overridable Property Memberid As Integer
        Get
            Return _Memberid
        End Get
        Set(value As Integer)
            _Memberid = value
        End Set
    End Property
    Public Property IsComplete As Boolean
    ''' <summary>
    ''' Shadows replaces the base DB for this type with the TierCallSv Inst instance.
    ''' </summary>
    Public Shared Shadows ReadOnly Property DB() As DAL.Serv.TierCallSv
        Get
            Return DAL.Serv.TierCallSv.Inst
        End Get
    End Property
End Class
End Namespace
