' Reads CoasterPager records through one shared service that Inst creates on first use. Its
' get-all hook attaches each pager's connection and zone.
Imports DAL.OBJ
Namespace Serv
Public Class CoasterPagerSv
    Inherits NMService(Of CoasterPager)
    Private Shared _inst As CoasterPagerSv
    Private prop As CoasterPager.XProp
    Public Shared ReadOnly Property Inst() As CoasterPagerSv
        Get
            If _inst Is Nothing Then _inst = New CoasterPagerSv
            Return _inst
        End Get
    End Property
    Private Sub New()
        prop = CoasterPager.Prop
    End Sub


    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
        With sqldata
            ' Both joins are inner joins, so get-all leaves out any pager that is missing either
            ' its NMConnection or its Zone.
            .InnerJoin(prop.NMConnection_Parent)
            .InnerJoin(prop.Zone_Parent)
        End With
    End Sub
    Public Function SampleFunction() As List(Of CoasterPager)
        Dim od As New DAL.OBJ.CoasterPager
        With od.SqlData

            Return GetListFromQuery(od.SqlData)

        End With


    End Function
End Class

End Namespace
