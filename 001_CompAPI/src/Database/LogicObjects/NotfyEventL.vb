' Loads a notify-event row with its ID, its name from the NotName column and an optional player
' alert type. PlayerAlertType is exposed as a PlayerAlertTypes value cast from a stored Short. The
' Short stays 0 when the column is null.
Imports CompAPI.Database.LogicObjects
Namespace Database.LogicObjects
    Public Class NotfyEventL
        Inherits SelectLogicObjectWithName
        Implements INameId
        Public Property ID As Integer Implements INameId.ID

        Private _NotName As String

        Public Property SName As String Implements INameId.SName
            Get
                Return _NotName
            End Get
            Set(value As String)
                _NotName = value
            End Set
        End Property

        Protected Overrides ReadOnly Property Namecol As String
            Get
                Return "NotName"
            End Get
        End Property

        Protected Overrides ReadOnly Property IDCol As String
            Get
                Return "NotifyEvent_ID"
            End Get
        End Property

        Friend Overrides ReadOnly Property Tablename As String
            Get
                Return "NotifyEvents"
            End Get
        End Property

        ''' <summary>
        ''' Default 0; it is kept when the row's PlayerAlertType is null, so PlayerAlertType is then
        ''' whatever 0 maps to.
        ''' </summary>
        Private _PlayerAlertTypeInt As Short = 0

        Friend ReadOnly Property PlayerAlertType() As PlayerAlertTypes
            Get
                Return CType(_PlayerAlertTypeInt, PlayerAlertTypes)
            End Get

        End Property
        Friend Overrides Sub SetObjectVals(reader As SqlClient.SqlDataReader)
            ID = GetDbvalue(reader, IDCol, LogicObject.objType.dbnumeric)
            SName = GetDbvalue(reader, Namecol, LogicObject.objType.dbString)
            ' Held as a separate object so DBNull can be checked before the value is converted to
            ' Short.
            Dim o = GetDbvalue(reader, "PlayerAlertType", LogicObject.objType.dbnumeric)
            If Not (o Is DBNull.Value) Then _PlayerAlertTypeInt = o

        End Sub

        ''' <summary>
        ''' Builds "NotifyEvent_ID,PlayerAlertType,NotName" from the overrides, so it matches the
        ''' columns SetObjectVals reads.
        ''' </summary>
        Friend Overrides Function GetFields() As String
            Return IDCol & ",PlayerAlertType," & Namecol
        End Function
    End Class
End Namespace
