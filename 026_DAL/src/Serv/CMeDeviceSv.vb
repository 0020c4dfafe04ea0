' Reads CMeDevice records with their zone and their flow or stay areas, and refuses deletion of a
' device that still has areas. Inst creates the single service instance on first access.
' AllowDelete asks the stay-area and flow-area services for the device's children before it falls
' back to the base rule.
Imports DAL.OBJ
Imports DORMERIX.Utilities

Namespace Serv
Public Class CMeDeviceSv
    Inherits NMService(Of CMeDevice)
    Private Shared _inst As CMeDeviceSv
    Private prop As CMeDevice.XProp
    Public Shared ReadOnly Property Inst() As CMeDeviceSv
        Get
            If _inst Is Nothing Then _inst = New CMeDeviceSv
            Return _inst
        End Get
    End Property
    Private Sub New()
        prop = CMeDevice.Prop
    End Sub
    Public Function GetByName() As List(Of CMeDevice)
        Dim dev As New CMeDevice
        With dev.SqlData
            .OrderAscending(prop.DeviceName)
            Return GetListFromQuery(dev.SqlData)
        End With

    End Function

    ''' <summary>
    ''' Because of the inner join, a device without a zone gives Nothing, just as an unknown key
    ''' does. If several rows come back, only the first is returned.
    ''' </summary>
    Public Function GetOneandZone(pk As Integer) As CMeDevice
        Dim dev As New CMeDevice
        Dim lstdevs As List(Of CMeDevice)
        With dev.SqlData
            With .InnerJoin(prop.Zone_Parent)
            End With
            .Where(prop.PrimaryKey, pk)

            lstdevs = GetListFromQuery(dev.SqlData)

        End With
        If lstdevs.Count > 0 Then
            Return lstdevs(0)
        Else
            Return Nothing
        End If


    End Function

    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
        With sqldata
            ' The outer join keeps devices that have no zone in the get-all result.
            .OuterJoin(prop.Zone_Parent)
        End With
    End Sub
    Public Function SampleFunction() As List(Of CMeDevice)
        Dim dev As New CMeDevice
        With dev.SqlData

            Return GetListFromQuery(dev.SqlData)

        End With


    End Function
    ''' <summary>
    ''' get all flow and/or stay areas for this device
    ''' </summary>
    ''' <returns></returns>
    Public Function GetChildren() As List(Of CMeDevice)
        Dim dev As New CMeDevice
        With dev.SqlData
            ' Both area lists are outer joined, so devices without any area are kept.
            .OuterJoin(prop.CMeFlowArea_List)
            .OuterJoin(prop.CMeStayArea_List)

            Return GetListFromQuery(dev.SqlData)

        End With
    End Function

    Public Overrides Function AllowDelete(obj As CMeDevice) As AllowDBDelete
        ' Stay areas are checked before flow areas, so a device with both gets only the stay-area
        ' message. The base rule runs only when both lists are empty.
        Dim stayareas = CMeStayArea.DB.GetfromDevice(obj)
        If stayareas.Count > 0 Then
            Return New AllowDBDelete("This device has stay areas you should delete them first")
        End If
        Dim flowareas = CMeFlowArea.DB.GetfromDevice(obj)
        If flowareas.Count > 0 Then
            Return New AllowDBDelete("This device has flow areas you should delete them first")
        End If
        Return MyBase.AllowDelete(obj)

    End Function
End Class

End Namespace
