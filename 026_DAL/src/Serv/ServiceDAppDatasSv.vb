' Reads ServiceDAppData rows through one shared service instance, either unfiltered or restricted
' by a list of keys.
Namespace Serv
Public Class ServiceDAppDatasSv
    Inherits NMService(Of OBJ.ServiceDAppData)
    Private Shared _inst As ServiceDAppDatasSv
    Public Shared ReadOnly Property Inst() As ServiceDAppDatasSv
        Get
            If _inst Is Nothing Then _inst = New ServiceDAppDatasSv
            Return _inst
        End Get
    End Property
    Dim prop As OBJ.ServiceDAppData.XProp = OBJ.ServiceDAppData.Prop
    Private Sub New()
    End Sub
    Public Function SampleFunction() As List(Of OBJ.ServiceDAppData)
        Dim sqlj = GetNewJoin()
        With sqlj
            Return GetListFromQuery(.GetMe)
        End With
    End Function

    Public Function ZGetfromlst(lst As List(Of Integer)) As List(Of OBJ.ServiceDAppData)
        Dim sqlj = GetNewJoin()
        ' The inner join leaves out rows with no service device parent, and the key filter is
        ' added inside that join's scope.
        With sqlj.InnerJoin(prop.ServiceDevice_Parent)
            .WhereIn(prop.PrimaryKey, lst)
        End With
        Return GetListFromQuery(sqlj.GetMe)
    End Function
End Class
End Namespace
