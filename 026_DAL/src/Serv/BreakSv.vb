' Gives data access to Break records through one shared service instance, which Inst creates on
' first use and reuses afterwards. SampleFunction returns every Break in ascending primary key
' order.
Imports DAL.OBJ
Namespace Serv
Public Class BreakSv
    Inherits NMService(Of Break)
    Private Shared _inst As BreakSv
    Private prop As Break.XProp
    Public Shared ReadOnly Property Inst() As BreakSv
        Get
            If _inst Is Nothing Then _inst = New BreakSv
            Return _inst
        End Get
    End Property
    Private Sub New()
        prop = Break.Prop
    End Sub


    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
    End Sub
    Public Function SampleFunction() As List(Of Break)
        Dim od As New DAL.OBJ.Break
        With od.SqlData
            .OrderAscending(Prop.PrimaryKey)

            Return GetListFromQuery(od.SqlData)

        End With


    End Function
End Class

End Namespace
