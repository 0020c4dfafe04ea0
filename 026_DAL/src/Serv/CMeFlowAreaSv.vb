' Reads CMeFlowArea records per device through one shared service that Inst creates on first use.
' Its get-all hook joins each area to its device. GetfromDevice takes a device object and feeds
' the device service's delete check. GetfromDevicewithZone takes a device key and also loads that
' device's zone.
Imports DAL.OBJ
Imports DORMERIX.Utilities

Namespace Serv
Public Class CMeFlowAreaSv
    Inherits NMService(Of CMeFlowArea)
    Private Shared _inst As CMeFlowAreaSv
    Private prop As CMeFlowArea.XProp
    Public Shared ReadOnly Property Inst() As CMeFlowAreaSv
        Get
            If _inst Is Nothing Then _inst = New CMeFlowAreaSv
            Return _inst
        End Get
    End Property
    Private Sub New()
        prop = CMeFlowArea.Prop
    End Sub
    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
        ' The inner join drops flow areas whose device row is missing.
        sqldata.InnerJoin(prop.CMeDevice_Parent)
    End Sub
    Public Function SampleFunction() As List(Of CMeFlowArea)
        Dim od As New DAL.OBJ.CMeFlowArea
        With od.SqlData

            Return GetListFromQuery(od.SqlData)

        End With


    End Function

    Public Function GetfromDevice(dev As CMeDevice) As List(Of CMeFlowArea)
        Dim fa As New CMeFlowArea
        Dim lst As List(Of CMeFlowArea)
        With fa.SqlData
            With .InnerJoin(prop.CMeDevice_Parent)
                ' The key filter sits on the device join and is compared with the given device's
                ' primary key.
                .Where(prop.PrimaryKey, dev.PrimaryKey)
            End With
            lst = GetListFromQuery(fa.SqlData)

        End With
        Return lst

    End Function

    Public Function GetfromDevicewithZone(devpk As Integer) As List(Of CMeFlowArea)
        Dim fa As New CMeFlowArea
        Dim lst As List(Of CMeFlowArea)
        With fa.SqlData
            With .InnerJoin(prop.CMeDevice_Parent)
                .Where(prop.PrimaryKey, devpk)
                ' The zone join is nested under the device join, so an area whose device has no
                ' zone is left out.
                .InnerJoin(CMeDevice.Prop.Zone_Parent)

            End With
            lst = GetListFromQuery(fa.SqlData)

        End With
        Return lst

    End Function


End Class

End Namespace
