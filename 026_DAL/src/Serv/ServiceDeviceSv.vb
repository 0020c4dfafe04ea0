' Reads, assigns and detaches service devices of several device types through one shared service
' instance. Most queries start from the SqlData of a fresh ServiceDevice or from GetNewJoin, then
' add a device type, user or connection filter plus joins before reading with GetListFromQuery.
' Outer joins keep devices that have no user or connection, and inner joins drop them. A device
' counts as assigned while its NMUser_Parent is set. The class also serves as the UserAvailable
' device finder.
Namespace Serv
Public Class ServiceDeviceSv
    Inherits NMService(Of OBJ.ServiceDevice)
    Implements OBJ.UserAvailable.IServiceDeviceFinder
    Private Shared _inst As ServiceDeviceSv
    Public Shared ReadOnly Property Inst() As ServiceDeviceSv
        Get
            If _inst Is Nothing Then _inst = New ServiceDeviceSv
            Return _inst
        End Get
    End Property
    Dim prop As OBJ.ServiceDevice.XProp = OBJ.ServiceDevice.Prop
    Private Sub New()
    End Sub
    ''' <summary>
    ''' Gives rows with a NULL IgnoreOnlineStatus an explicit False, so the IgnoreOnlineStatus =
    ''' False filter in GetDevices matches them; a NULL would never equal False in SQL.
    ''' </summary>
    Public Sub ZInitIgnoreOnlineStatus()
        Dim sqlj = GetNewJoin()
        With sqlj
            .AddUpdate(prop.IgnoreOnlineStatus, False)
            .Where(" IgnoreOnlineStatus is null ")
            performactionquery(.GetMe, SQLLib.SqlObject.JoinInfo.queryTypes.Update)
        End With
    End Sub
    Public Function GetDevices(lspk As List(Of Integer), Optional bonlyOnlineChcheckingDevices As Boolean = True) As List(Of OBJ.ServiceDevice)
        Dim sqlj As SQLLib.SqlObject.JoinInfo = GetNewJoin()
        With sqlj
            .WhereIn(prop.PrimaryKey, lspk)
            ' With the default True, devices marked to ignore online status are left out of the
            ' result.
            If bonlyOnlineChcheckingDevices Then .Where(prop.IgnoreOnlineStatus, False)
        End With
        Return GetListFromQuery(sqlj.GetMe)
    End Function

    Public Function GetNmUser(sdpk As Integer) As OBJ.NMUser

        With GetNewJoin
            .Where(prop.PrimaryKey, sdpk)
            .InnerJoin(prop.NMUser_Parent)

            Dim lst = GetListFromQuery(.GetMe)
            ' When no device has that key, execution falls off the end and the function returns
            ' Nothing.
            If lst.Count > 0 Then Return lst(0).NMUser_Parent
        End With

    End Function
    Public Function GetMobilAppServiceDevices() As List(Of OBJ.ServiceDevice)
        Dim obj As New OBJ.ServiceDevice
        Dim lst As IList
        With obj.SqlData

            .Where(prop.DeviceType, NMApp.DeviceTypes.MobileApp)
            .OrderAscending(prop.DeviceName)
            ' The outer join loads each mobile app device's user where one exists and keeps
            ' unassigned devices in the list.
            With .OuterJoin(prop.NMUser_Parent)
            End With
            lst = GetListFromQuery(.GetMe)
            Return lst
        End With

    End Function
    Public Sub UpdateandFixOtherdevices(ipaddress As String, sd As OBJ.ServiceDevice)
        sd.IPAddress = ipaddress
        ' The device number is set to the device's own key, so the device must already have one;
        ' IPAddress and DeviceAddress both get the same address, and only these three columns are
        ' saved.
        sd.DeviceNumber = sd.PrimaryKey
        sd.DeviceAddress = ipaddress
        Me.SaveObjectThreeProperties(sd, prop.IPAddress, prop.DeviceNumber, prop.DeviceAddress)
    End Sub
    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)

    End Sub
    Public Function GetAllandParent() As List(Of OBJ.ServiceDevice)
        Dim obj As New OBJ.ServiceDevice
        With obj.SqlData()
            With .OuterJoin(prop.NMUser_Parent)
            End With
            Return GetListFromQuery(obj.SqlData)
        End With

    End Function

    Public Function GetAllDectDevices() As List(Of OBJ.ServiceDevice)
        Dim obj As New OBJ.ServiceDevice
        With obj.SqlData()
            .Where(prop.DeviceType, NMApp.DeviceTypes.Dect)
            .OuterJoin(prop.NMConnection_Parent)
            .OuterJoin(prop.NMUser_Parent)
            Return GetListFromQuery(obj.SqlData)
        End With

    End Function

    ''' <summary>
    ''' Returns every pager, assigned or not; GetPagersAvailableNew is the one that keeps only
    ''' unassigned pagers.
    ''' </summary>
    Public Function GetPagersAvailable() As List(Of OBJ.ServiceDevice)
        Dim optx As New List(Of Integer)
        optx.Add(NMApp.DeviceTypes.Pager)
        Dim obj As New OBJ.ServiceDevice
        Dim lst As IList
        With obj.SqlData()
            .WhereIn(prop.DeviceType, optx)
            With .OuterJoin(prop.NMUser_Parent)
            End With
            lst = GetListFromQuery(obj.SqlData)

            Return lst
        End With

    End Function
    Public Function AreDevicesAvailable() As Boolean

        Dim obj As New OBJ.ServiceDevice
        With obj.SqlData()
            .OuterJoin(prop.NMUser_Parent)
            ' Every device is loaded with its user, and the loop returns True at the first one
            ' that has none; an empty table gives False.
            For Each sd As OBJ.ServiceDevice In GetListFromQuery(obj.SqlData)
                If sd.NMUser_Parent Is Nothing Then Return True
            Next

        End With
        Return False
    End Function

    ''' <summary>
    ''' No return type is declared, so callers receive an Object that holds a List(Of
    ''' ServiceDevice).
    ''' </summary>
    Public Function GetPagersAvailableNew()
        Dim optx As New List(Of Integer)
        optx.Add(NMApp.DeviceTypes.Pager)
        Dim obj As New OBJ.ServiceDevice

        With obj.SqlData()
            .WhereIn(prop.DeviceType, optx)
            With .OuterJoin(prop.NMUser_Parent)
            End With
            Dim lst1 As New List(Of OBJ.ServiceDevice)

            For Each sd As OBJ.ServiceDevice In GetListFromQuery(obj.SqlData)
                ' The unassigned filter runs in memory after all pagers are loaded, not in SQL.
                If sd.NMUser_Parent Is Nothing Then lst1.Add(sd)
            Next
            Return lst1
        End With

    End Function

    Public Function GetServiceDevice(pk As Integer) As OBJ.ServiceDevice
        Dim obj As New OBJ.ServiceDevice
        With obj.SqlData()
            With .OuterJoin(prop.NMUser_Parent)
            End With
            .Where(prop.PrimaryKey, pk)
            Dim lst = GetListFromQuery(obj.SqlData)
            ' The user join is loaded with the device; an unknown key gives Nothing.
            If lst.Count > 0 Then Return lst(0) Else Return Nothing

        End With

    End Function
    Public Function GetDevicewithNMUParent(devtype As NMApp.DeviceTypes, nmu As OBJ.NMUser) As OBJ.ServiceDevice
        Dim obj As New OBJ.ServiceDevice
        With obj.SqlData
            .Where(prop.DeviceType, devtype)

            With .InnerJoin(prop.NMUser_Parent)
                ' This filter sits in the user join's scope and is compared with nmu's key, so
                ' only the device assigned to that user matches; if there are several, the first
                ' is returned.
                .Where(prop.PrimaryKey, nmu.PrimaryKey)

            End With
        End With
        Dim lst = GetListFromQuery(obj.SqlData)
        If lst.Count > 0 Then Return lst(0) Else Return Nothing
    End Function


    Public Function GetPagerServiceDevice(nmu As OBJ.NMUser) As OBJ.ServiceDevice
        Dim obj As New OBJ.ServiceDevice
        With obj.SqlData
            .Where(prop.DeviceType, NMApp.DeviceTypes.Pager)

            With .InnerJoin(prop.NMUser_Parent)
                .Where(prop.PrimaryKey, nmu.PrimaryKey)

            End With
        End With
        Dim lst = GetListFromQuery(obj.SqlData)
        If lst.Count > 0 Then Return lst(0) Else Return Nothing
    End Function

    ''' <summary>
    ''' Returns only DECT devices of that connection, with no parent objects joined.
    ''' </summary>
    Public Function getallFromconnection(nmcon As OBJ.NMConnection) As List(Of OBJ.ServiceDevice)
        Dim obj As New OBJ.ServiceDevice
        With obj.SqlData
            .Where(prop.DeviceType, NMApp.DeviceTypes.Dect)
            .Where(prop.NMConnection_Parent, nmcon)

            Return GetListFromQuery(obj.SqlData)
        End With
    End Function

    Public Function GetDectServiceDevice(nmu As OBJ.NMUser) As OBJ.ServiceDevice
        Dim obj As New OBJ.ServiceDevice
        With obj.SqlData
            .Where(prop.DeviceType, NMApp.DeviceTypes.Dect)

            With .InnerJoin(prop.NMUser_Parent)
                .Where(prop.PrimaryKey, nmu.PrimaryKey)

            End With
        End With
        Dim lst = GetListFromQuery(obj.SqlData)
        If lst.Count > 0 Then Return lst(0) Else Return Nothing
    End Function

    Public Function GetDeviceListWithNoParent() As List(Of OBJ.ServiceDevice)
        Dim sd As New OBJ.ServiceDevice
        With sd.SqlData

            ' No filter or join is added, so this returns every device without its parents loaded.
            Return GetListFromQuery(sd.SqlData)
        End With
    End Function
    Public Function GetDevice2ListWithConParent() As List(Of OBJ.ServiceDevice)
        Dim sd As New OBJ.ServiceDevice
        With sd.SqlData
            ' The inner join drops DECT devices that have no connection parent.
            .InnerJoin(prop.NMConnection_Parent)
            .Where(prop.DeviceType, NMApp.DeviceTypes.Dect)
            Return GetListFromQuery(sd.SqlData)
        End With
    End Function
    Public Function GetDevice2List() As List(Of OBJ.ServiceDevice)
        Dim sd As New OBJ.ServiceDevice
        With sd.SqlData
            .Where(prop.DeviceType, NMApp.DeviceTypes.Dect)
            Return GetListFromQuery(sd.SqlData)
        End With
    End Function
    Public Function GetAvailableDectDevices() As List(Of OBJ.ServiceDevice)
        Dim sd As New OBJ.ServiceDevice
        With sd.SqlData
            .InnerJoin(prop.NMConnection_Parent)
            .Where(prop.DeviceType, NMApp.DeviceTypes.Dect)
            ' Only DECT devices that have a connection and no assigned user are returned.
            .Where(prop.NMUser_Parent, Nothing)
            Return GetListFromQuery(sd.SqlData)
        End With
    End Function
    Public Function GetDevicesByTypeConparent(dt As NMApp.DeviceTypes) As List(Of OBJ.ServiceDevice)
        Dim dev As New OBJ.ServiceDevice
        With dev.SqlData
            .Where(prop.DeviceType, dt)
            .OrderAscending(prop.DeviceName)
            ' The inner join drops devices with no connection, whereas
            ' GetServiceDevicesByTypewithConParent outer-joins and keeps them.
            .InnerJoin(prop.NMConnection_Parent)
            Return GetListFromQuery(dev.SqlData)
        End With
    End Function
    Public Function GetServiceDevicesByTypewithConParent(dt As NMApp.DeviceTypes) As List(Of OBJ.ServiceDevice)
        Dim dev As New OBJ.ServiceDevice
        With dev.SqlData
            .Where(prop.DeviceType, dt)
            .OrderAscending(prop.DeviceName)
            With .OuterJoin(prop.NMUser_Parent)
            End With
            With .OuterJoin(prop.NMConnection_Parent)
            End With
            Return GetListFromQuery(dev.SqlData)
        End With
    End Function
    Public Function GetServiceDevicesByType(dt As NMApp.DeviceTypes) As List(Of OBJ.ServiceDevice)
        Dim dev As New OBJ.ServiceDevice
        With dev.SqlData
            .Where(prop.DeviceType, dt)
            .OrderAscending(prop.DeviceName)
            With .OuterJoin(prop.NMUser_Parent)
            End With
            Return GetListFromQuery(dev.SqlData)
        End With
    End Function

    Public Overrides Function AllowDelete(obj As OBJ.ServiceDevice) As DORMERIX.Utilities.AllowDBDelete
        ' Deletion is refused while any user availability update refers to the device or while a
        ' user is assigned to it; otherwise the base class decides.
        Dim lst = DAL.OBJ.UserAvailUpdate.DB.GetUserAvailableUpdates(obj)
        If lst.Count > 0 Then Return New DORMERIX.Utilities.AllowDBDelete("Cannot delete Device as it is currently in use")
        If obj.NMUser_Parent IsNot Nothing Then Return New DORMERIX.Utilities.AllowDBDelete("Cannot delete Device as it is currently in use")
        Return MyBase.AllowDelete(obj)
    End Function
    Public Sub ClearAllDeviceUsers()
        Dim obj = New OBJ.ServiceDevice
        With obj.SqlData
            ' No Where is added, so every device is detached from its user.
            .AddUpdate(prop.NMUser_Parent, Nothing)
        End With
        performactionquery(obj.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.Update)
    End Sub
    Public Sub ClearAllDeviceUsers(nmu As OBJ.NMUser)
        Dim obj = New OBJ.ServiceDevice
        With obj.SqlData

            ' Only that user's devices are detached; the overload below also limits the update to
            ' one device type.
            .AddUpdate(prop.NMUser_Parent, Nothing)
            .Where(prop.NMUser_Parent, nmu)
        End With
        performactionquery(obj.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.Update)
    End Sub
    Public Sub ClearDeviceUser(nmu As OBJ.NMUser, dtype As NMApp.DeviceTypes)
        Dim obj = New OBJ.ServiceDevice
        With obj.SqlData

            .AddUpdate(prop.NMUser_Parent, Nothing)
            .Where(prop.NMUser_Parent, nmu)
            .Where(prop.DeviceType, dtype)
        End With
        performactionquery(obj.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.Update)
    End Sub

    Public Function GetAvailableDevices() As List(Of OBJ.ServiceDevice)
        Dim sd As New OBJ.ServiceDevice
        With sd.SqlData
            With .OuterJoin(prop.NMConnection_Parent)
            End With
            ' Both a zero and a NULL NMUser_ID count as unassigned, and devices of any type are
            ' returned.
            .Where("NMUser_ID = 0 or NMUser_ID IS NULL")
            Return GetListFromQuery(sd.SqlData)
        End With
    End Function

    Public Function GetAllDevicesandConParent() As List(Of OBJ.ServiceDevice)
        Dim sd As New OBJ.ServiceDevice
        With sd.SqlData
            With .OuterJoin(prop.NMConnection_Parent)
            End With
            Return GetListFromQuery(sd.SqlData)
        End With
    End Function


    ''' <summary>
    ''' The device is found by its key; the position in the user's device string is not needed.
    ''' </summary>
    Public Function GetServiceDevice(devicestringpos As Integer, pk As Integer) As OBJ.ServiceDevice Implements OBJ.UserAvailable.IServiceDeviceFinder.GetServiceDevice
        ' Unlike the one-argument GetServiceDevice, this goes through GetOneByPk, and no user join
        ' is added here.
        Return GetOneByPk(pk)
    End Function

    Public Overrides Function SaveObjectWithPropertyList(obj As OBJ.ServiceDevice, lstprop As IEnumerable(Of String)) As Boolean
        ' The property list is passed on to SaveObjectprops instead of to the base implementation.
        Return SaveObjectprops(obj, lstprop, "")
    End Function

    Public Overrides Function SaveObjectwithProps(obj As OBJ.ServiceDevice, ParamArray props() As String) As Boolean
        Return MyBase.SaveObjectwithProps(obj, props)
    End Function

End Class
End Namespace
