' Lazily created single service for custom mappings. Both the get-all hook and GetFromColumn
' inner-join the column-name parent, so mappings without a matching column are left out.
Imports DAL.OBJ
Imports GPI
Namespace Serv
''' <summary>
''' Singleton class to access data for the CustomMapping class (OBJ.CustomMapping)
''' </summary>
Public Class CustomMappingServices
    Inherits NMService(Of OBJ.CustomMapping)

    Private Shared _inst As CustomMappingServices
    Private prop As OBJ.CustomMapping.lProp

    Public Shared ReadOnly Property Inst As CustomMappingServices
        Get
            If _inst Is Nothing Then _inst = New CustomMappingServices
            Return _inst
        End Get
    End Property

    Private Sub New()
        prop = OBJ.CustomMapping.Prop
    End Sub

    Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo)
        With sqldata
            .InnerJoin(prop.CustomColName_Parent)
        End With
    End Sub

    ''' <summary>
    ''' Filters on the parent column and joins it, so the returned mappings carry that column's
    ''' fields.
    ''' </summary>
    Public Function GetFromColumn(ByVal col As OBJ.CustomColName) As List(Of OBJ.CustomMapping)
        Dim CustomMapping As New OBJ.CustomMapping
        Dim qu As SQLLib.SqlObject.JoinInfo = CustomMapping.SqlData
        qu.Where(prop.CustomColName_Parent, col)
        qu.InnerJoin(prop.CustomColName_Parent)

        Return GetListFromQuery(CustomMapping.SqlData)


    End Function
End Class
End Namespace
