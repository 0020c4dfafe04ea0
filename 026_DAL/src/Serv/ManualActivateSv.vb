Namespace Serv
Public Class ManualActivateSv
    Inherits NMService(Of OBJ.ManualActivate)

    Private Shared _inst As ManualActivateSv
    Private prop As OBJ.ManualActivate.XProp = OBJ.ManualActivate.Prop

    Public Shared ReadOnly Property Inst As ManualActivateSv
        Get
            If _inst Is Nothing Then _inst = New ManualActivateSv
            Return _inst
        End Get
    End Property

    Private Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' An inner join to the zone parent, so activations without a matching zone are left out of the
    ''' queries this hook extends.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
        With sqldata
            .InnerJoin(prop.Zone_Parent)
        End With
    End Sub

    ''' <summary>
    ''' Lists every manual activation from a query on a fresh object with no filters.
    ''' </summary>
    Public Function SampleFunction() As List(Of OBJ.ManualActivate)
        Dim obj As New OBJ.ManualActivate
        Dim sqldata As SQLLib.SqlObject.JoinInfo = obj.SqlData()
        Return GetListFromQuery(obj.SqlData())
    End Function

End Class
End Namespace
