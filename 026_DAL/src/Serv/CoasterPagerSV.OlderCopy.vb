' Lazily created single service for CoasterPager records. The get-all hook inner-joins the
' connection and zone parents, so pagers missing either one drop out of full listings.
Namespace Serv
''' <summary>
''' Singleton class to access data for the CoasterPager (OBJ.CoasterPager)
''' </summary>
Public Class CoasterPagerSV
    Inherits NMService(Of OBJ.CoasterPager)

    Private Shared _inst As CoasterPagerSV
    Private prop As OBJ.CoasterPager.lProp

    Public Shared ReadOnly Property Inst As CoasterPagerSV
        Get
            If _inst Is Nothing Then _inst = New CoasterPagerSV
            Return _inst
        End Get
    End Property

    Private Sub New()
        prop = OBJ.CoasterPager.Prop
    End Sub

    Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo)
        With sqldata
            .InnerJoin(prop.NMConnection_Parent)
            .InnerJoin(prop.Zone_Parent)
        End With
    End Sub

    ''' <summary>
    ''' This query has no joins or filters, so it returns every pager without parent data.
    ''' </summary>
    Public Function SampleFunction() As List(Of OBJ.CoasterPager)
        Dim ug As New OBJ.CoasterPager
        ug.SqlData()
        Return GetListFromQuery(ug.SqlData)

    End Function

End Class
End Namespace
