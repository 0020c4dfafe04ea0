' Gives access to CMeStay records through one shared service that Inst creates on first use. The
' get-all hook adds no joins or ordering, and SampleFunction returns all rows without a filter.
Imports DAL.OBJ
Namespace Serv
Public Class CMeStaySv
Inherits NMService(Of CMeStay)
    Private Shared _inst As CMeStaySv
    Private prop As CMeStay.XProp
    Public Shared ReadOnly Property Inst() As CMeStaySv
        Get
            If _inst Is Nothing Then _inst = New CMeStaySv
            Return _inst
        End Get
    End Property
    Private Sub New()
        prop = CMeStay.Prop
    End Sub


    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
    End Sub
    Public Function SampleFunction() As List(Of CMeStay)
        Dim od As New DAL.OBJ.CMeStay
        With od.SqlData

            Return GetListFromQuery(od.SqlData)

        End With


    End Function
End Class

End Namespace
