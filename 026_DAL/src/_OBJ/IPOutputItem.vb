' Represents one row of the IPOutputItems table: a MessagePart value with an integer NIndex, tied
' to an NMConnection. Unlike the display objects beside it, it does not implement
' IDisplayFieldObject, so it offers no display name. Its XProp names the three stored properties.
' Saving goes through the shared IPOutputItemSv instance returned by both DB and Srv.
Imports SQLLib


Namespace OBJ
Public Class IPOutputItem
    Inherits SqlObject


    Public Shared ReadOnly Property Prop As XProp
        Get
            ' Created on first access and then shared by every caller.
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property
    Private Shared _Prop As XProp
    Public Class XProp
        Inherits PropListBase
        Public NIndex As String = "NIndex"
        Public NMConnection_Parent As String = "NMConnection_Parent"
        Public MessagePart As String = "MessagePart"
    End Class
    Protected _NIndex As Integer
    Protected _NMConnection_Parent As NMConnection
    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "IPOutputItems"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "IPOutputItem_ID"
        End Get
    End Property
    ''' <summary>
    ''' An auto-property with no protected field, unlike NIndex and NMConnection_Parent, so
    ''' subclasses cannot override it.
    ''' </summary>
    Public Property MessagePart As NMApp.MessageParts.ExMessageItemParts
    Public Overridable Property NIndex As Integer
        Get
            Return _NIndex
        End Get
        Set(value As Integer)
            _NIndex = value
        End Set
    End Property
    Public Overridable Property NMConnection_Parent As NMConnection
        Get
            Return _NMConnection_Parent
        End Get
        Set(value As NMConnection)
            _NMConnection_Parent = value
        End Set
    End Property
    Public Shared ReadOnly Property DB As DAL.Serv.IPOutputItemSv
        Get
            Return Serv.IPOutputItemSv.Inst
        End Get
    End Property
    Public Shared ReadOnly Property Srv As DAL.Serv.IPOutputItemSv
        Get
            Return Serv.IPOutputItemSv.Inst
        End Get
    End Property
    Public Sub SaveMe()
        Srv.SaveObject(Me)
    End Sub
    Public Sub SaveOneProperty(ByVal sprop As String)
        Srv.SaveObjectOneProperty(Me, sprop)
    End Sub
End Class
End Namespace
