' Stores one membership link in the NMUserUGroups table, joining a single NMUser to a single
' UserGroup. NMUser reads the group's display name and key through this link to build its group
' strings and its lookup dictionary. Saves and deletes go through the shared NMUserUGroupSv
' instance.
Namespace OBJ
Public Class NMUserUGroup
    Inherits SQLLib.SqlObject
    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property
    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "NMUserUGroups"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "NMUserUGroup_ID"
        End Get
    End Property

    Protected _UserGroup_Parent As UserGroup
    Public Overridable Property UserGroup_Parent() As UserGroup
        Get
            Return _UserGroup_Parent
        End Get
        Set(ByVal value As UserGroup)
            _UserGroup_Parent = value
        End Set
    End Property

    Protected _NMUser_Parent As NMUser
    Public Overridable Property NMUser_Parent() As NMUser
        Get
            Return _NMUser_Parent
        End Get
        Set(ByVal value As NMUser)
            _NMUser_Parent = value
        End Set
    End Property
    Public Class XProp
        Inherits SQLLib.PropListBase
        Public UserGroup_Parent As String = "UserGroup_Parent"
        Public NMUser_Parent As String = "NMUser_Parent"


    End Class
    Public Shared ReadOnly Property DB As DAL.Serv.NMUserUGroupSv
        Get
            Return DAL.Serv.NMUserUGroupSv.Inst
        End Get
    End Property

    ''' <summary>
    ''' Falls back to "" when the group is not loaded, so joined name lists still build, with an
    ''' empty slot for that link.
    ''' </summary>
    Public ReadOnly Property GroupName As String
        Get
            If _UserGroup_Parent IsNot Nothing Then
                Return _UserGroup_Parent.DisplayName
            Else
                Return ""
            End If
        End Get

    End Property
    ''' <summary>
    ''' Converts the group's primary key to text for NMUser's comma-joined key string.
    ''' </summary>
    Public ReadOnly Property GroupPrimaryKey As String
        Get
            If UserGroup_Parent IsNot Nothing Then
                Return UserGroup_Parent.PrimaryKey
            Else

            End If
        End Get

    End Property
    Public Sub delete()
        DB.Delete(Me)
    End Sub
    Public Sub SaveObject()
        DB.SaveObject(Me)
    End Sub
End Class
End Namespace
