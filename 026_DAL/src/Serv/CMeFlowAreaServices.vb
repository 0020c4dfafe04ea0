' Single shared service for CMeFlowArea records, loaded together with their owning device and,
' when asked, that device's zone.
Imports DAL.OBJ
Imports DORMERIX.Utilities
Imports SQLLib
Namespace Serv
Public Class CMeFlowAreaServices
    Inherits NMService(Of CMeFlowArea)
    Private Shared _inst As CMeFlowAreaServices
    Dim prop As CMeFlowArea.lProp
    Public Shared ReadOnly Property Inst() As CMeFlowAreaServices
        Get
            If _inst Is Nothing Then
                _inst = New CMeFlowAreaServices
            End If
            Return _inst
        End Get
    End Property

    Private Sub New()
        prop = CMeFlowArea.Prop
    End Sub

    Protected Overrides Sub AddToGetAll(ByVal sqldata As SqlObject.JoinInfo)
        ' The inner join drops flow areas that have no device.
        sqldata.InnerJoin(prop.CMeDevice_Parent)
    End Sub
    Public Function SampleFunction() As List(Of CMeFlowArea)
        Dim obj As New CMeFlowArea
        obj.SqlData()
        Return GetListFromQuery(obj.SqlData)
    End Function
    Public Function GetfromDevice(dev As CMeDevice) As List(Of CMeFlowArea)
        Dim obj As New CMeFlowArea
        ' Where is applied to the device join returned by InnerJoin, comparing prop.PrimaryKey
        ' with the device's key; CMeDeviceServices.AllowDelete uses this list.
        obj.SqlData.InnerJoin(prop.CMeDevice_Parent).Where(prop.PrimaryKey, dev.PrimaryKey)
        Return GetListFromQuery(obj.SqlData)
    End Function
    Public Function GetfromDevicewithZone(devpk As Integer) As List(Of CMeFlowArea)
        Dim obj As New CMeFlowArea
        ' The key filter and the zone join both hang off the device join, so areas come back with
        ' device and zone, and only when both exist.
        Dim jinfo As SqlObject.JoinInfo = obj.SqlData.InnerJoin(prop.CMeDevice_Parent)
        jinfo.Where(prop.PrimaryKey, devpk)
        jinfo.InnerJoin(CMeDevice.Prop.Zone_Parent)

        Return GetListFromQuery(obj.SqlData)
    End Function

End Class

End Namespace
