' Loads behaviour and behaviour-type rows into objects that expose an integer ID and a name
' through IBehaviour and IBehaviourType. Each loader points IDCol, Namecol and Tablename at its
' own table, and SetObjectVals reads the columns named by those overrides. EmptyBehavior satisfies
' IBehaviour with a zero ID and an empty name and needs no database.
Imports CompAPI.Database.LogicObjects
Namespace Database.LogicObjects
    Public Class BehaviourL
        Inherits SelectLogicObjectWithName
        Implements IBehaviour

        Public Property SName As String Implements IBehaviour.SName

        Public Property ID As Integer Implements IBehaviour.ID

        Protected Overrides ReadOnly Property IDCol As String
            Get
                Return "CompBehaviour_ID"
            End Get
        End Property

        Protected Overrides ReadOnly Property Namecol As String
            Get
                Return "SName"
            End Get
        End Property

        Friend Overrides ReadOnly Property Tablename As String
            Get
                Return "CompBehaviours"
            End Get
        End Property

        ''' <summary>
        ''' Reads the columns named by IDCol and Namecol, so renaming either override changes which
        ''' reader columns are looked up.
        ''' </summary>
        Friend Overrides Sub SetObjectVals(reader As SqlClient.SqlDataReader)
            ID = GetDbvalue(reader, IDCol, LogicObject.objType.dbnumeric)
            SName = GetDbvalue(reader, Namecol, LogicObject.objType.dbString)
        End Sub
    End Class
    ''' <summary>
    ''' Stands in for IBehaviour where no row applies, giving ID 0 and SName "".
    ''' </summary>
    Public Class EmptyBehavior
        Implements IBehaviour
        Public Property SName As String = "" Implements IBehaviour.SName

        Public Property ID As Integer = 0 Implements IBehaviour.ID
    End Class

    Public Class BehaviourTypeL
        Inherits SelectLogicObjectWithName
        Implements IBehaviourType

        ''' <summary>
        ''' Backing field for SName; the column it is loaded from is TypeName, not SName.
        ''' </summary>
        Private _TypeName As String

        Public Property SName As String Implements IBehaviourType.SName
            Get
                Return _TypeName
            End Get
            Set(value As String)
                _TypeName = value
            End Set
        End Property

        Public Property ID As Integer Implements IBehaviourType.ID

        Protected Overrides ReadOnly Property IDCol As String
            Get
                Return "CompBehaviourType_ID"
            End Get
        End Property

        Protected Overrides ReadOnly Property Namecol As String
            Get
                Return "TypeName"
            End Get
        End Property

        Friend Overrides ReadOnly Property Tablename As String
            Get
                Return "CompBehaviourTypes"
            End Get
        End Property

        ''' <summary>
        ''' Same reading pattern as BehaviourL, but against CompBehaviourType_ID and TypeName.
        ''' </summary>
        Friend Overrides Sub SetObjectVals(reader As SqlClient.SqlDataReader)
            ID = GetDbvalue(reader, IDCol, LogicObject.objType.dbnumeric)

            SName = GetDbvalue(reader, Namecol, LogicObject.objType.dbString)

        End Sub
    End Class

End Namespace
