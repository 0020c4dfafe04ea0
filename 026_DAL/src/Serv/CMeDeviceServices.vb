' Single shared service for CMeDevice records. It loads devices with their zone and with their
' flow and stay areas, and it blocks deletion of devices that still own areas.
Imports DAL.OBJ
Imports DORMERIX.Utilities
Imports SQLLib
Namespace Serv
Public Class CMeDeviceServices
    Inherits NMService(Of CMeDevice)
    Private Shared _inst As CMeDeviceServices
    Dim prop As CMeDevice.lProp
    Public Shared ReadOnly Property Inst() As CMeDeviceServices
        Get
            If _inst Is Nothing Then
                _inst = New CMeDeviceServices
            End If
            Return _inst
        End Get
    End Property

    Private Sub New()
        prop = CMeDevice.Prop
    End Sub
    Public Function GetByName() As List(Of CMeDevice)
        Dim obj As New CMeDevice
        obj.SqlData.OrderAscending(prop.DeviceName)
        Return GetListFromQuery(obj.SqlData)
    End Function
    ''' <summary>
    ''' The inner join on the zone means a device without one is not found. Returns the first match,
    ''' or Nothing when the list is empty, because the function then ends without a Return.
    ''' </summary>
    Public Function GetOneandZone(pk As Integer) As CMeDevice
        Dim obj As New CMeDevice
        Dim join As SqlObject.JoinInfo = obj.SqlData()
        join.InnerJoin(prop.Zone_Parent)
        join.Where(prop.PrimaryKey, pk)
        Dim lst As List(Of CMeDevice) = GetListFromQuery(obj.SqlData)
        If lst.Count > 0 Then
            Return lst(0)
        End If

    End Function

    Protected Overrides Sub AddToGetAll(ByVal sqldata As SqlObject.JoinInfo)
        ' Outer join, so devices without a zone are kept.
        sqldata.OuterJoin(prop.Zone_Parent)
    End Sub
    Public Function SampleFunction() As List(Of CMeDevice)
        Dim obj As New CMeDevice
        obj.SqlData()
        Return GetListFromQuery(obj.SqlData)
    End Function
    Public Function GetChildren() As List(Of CMeDevice)
        Dim obj As New CMeDevice
        Dim join As SqlObject.JoinInfo = obj.SqlData()
        ' Outer joins keep devices that have no flow or stay areas.
        join.OuterJoin(prop.CMeFlowArea_List)
        join.OuterJoin(prop.CMeStayArea_List)
        Return GetListFromQuery(obj.SqlData)
    End Function

    ''' <summary>
    ''' Checks stay areas before flow areas, so a device with both gets the stay-area message. Only
    ''' when neither exists does the base class decide.
    ''' </summary>
    Public Overrides Function AllowDelete(obj As CMeDevice) As AllowDBDelete
        Dim st As List(Of CMeStayArea) = CMeStayAreaServices.Inst.GetfromDevice(obj)
        If st.Count > 0 Then
            Return New AllowDBDelete("This device has stay areas you should delete them first")
        End If
        Dim fa As List(Of CMeFlowArea) = CMeFlowAreaServices.Inst.GetfromDevice(obj)
        If fa.Count > 0 Then
            Return New AllowDBDelete("This device has flow areas you should delete them first")
        End If
        Return MyBase.AllowDelete(obj)
    End Function
End Class

End Namespace
