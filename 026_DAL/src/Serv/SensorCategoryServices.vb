' Serves SensorCategory rows through NMService, reached through the Inst singleton that is created
' on first use.
Imports SQLLib.SqlObject

Namespace Serv
Public Class SensorCategoryServices
    Inherits NMService(Of OBJ.SensorCategory)
    Private Shared _inst As SensorCategoryServices

    Public Shared ReadOnly Property Inst() As SensorCategoryServices
        Get
            If _inst Is Nothing Then
                _inst = New SensorCategoryServices
            End If
            Return _inst
        End Get
    End Property
    Private prop As OBJ.SensorCategory.lProp
    Private Sub New()
        prop = OBJ.SensorCategory.Prop
    End Sub

    Function SampleFunction() As List(Of OBJ.SensorCategory)
        Dim dataobj As OBJ.SensorCategory = New OBJ.SensorCategory()
        Dim sqldata As SQLLib.SqlObject.JoinInfo = dataobj.SqlData
        Return GetListFromQuery(dataobj.SqlData)
    End Function

    ''' <summary>
    ''' The outer join keeps categories that have no ZoneSequence parent and still loads that parent
    ''' when one exists.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As JoinInfo)
        sqldata.OuterJoin(prop.ZoneSequence_Parent)
    End Sub

    ''' <summary>
    ''' Public wrapper that returns the base GetAllByName result unchanged.
    ''' </summary>
    Public Function GetallByName() As List(Of OBJ.SensorCategory)
        Return MyBase.GetAllByName
    End Function

End Class
End Namespace
