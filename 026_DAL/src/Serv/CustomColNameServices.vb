' Lazily created single service for custom column names, which can be read alone or with their
' mapping children.
Namespace Serv
''' <summary>
''' Singleton class to access data for the CustomColName class (OBJ.CustomColName)
''' </summary>
Public Class CustomColNameServices
    Inherits NMService(Of OBJ.CustomColName)

    Private Shared _inst As CustomColNameServices
    Private prop As OBJ.CustomColName.lProp

    Public Shared ReadOnly Property Inst As CustomColNameServices
        Get
            If _inst Is Nothing Then _inst = New CustomColNameServices
            Return _inst
        End Get
    End Property

    Private Sub New()
        prop = OBJ.CustomColName.Prop
    End Sub

    Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo)
    End Sub

    ''' <summary>
    ''' Only defers to the base, so the get-all hook above adds no joins.
    ''' </summary>
    Public Overrides Function Getall() As List(Of OBJ.CustomColName)
        Return MyBase.Getall()
    End Function

    ''' <summary>
    ''' The outer join keeps column names that have no mappings.
    ''' </summary>
    Public Function GetChildren() As List(Of OBJ.CustomColName)
        Dim qu = GetNewJoin()
        qu.OuterJoin(prop.CustomMapping_List)
        Return GetListFromQuery(qu.GetMe)
    End Function
End Class
End Namespace
