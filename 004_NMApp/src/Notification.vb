''' <summary>
''' Device contracts: a holder that builds a device name string and gives a device key for each
''' DeviceTypes value, device data with an address and a name, and application kinds.
''' </summary>
Public Interface IDeviceHolder
    Sub ClearNames()
    Sub AppendToName(ByVal str As String)
    Property Devices() As String
    Sub AddOtherDatatoDeviceNames()
    Sub SetDevicestring(str As String)
    Function GetDevicepk(devtype As DeviceTypes) As Integer

End Interface

''' <summary>
''' Adds a NotificationTarget, whose numbers differ from DeviceTypes: Dect is 8 there but 3 in
''' DeviceTypes.
''' </summary>
Public Interface IDeviceDatawithType
    Inherits IDeviceData
    Property TargetType As NotificationTarget
End Interface


Public Interface IDeviceData
    Property DeviceAddress() As String
    Property Name() As String
End Interface

Namespace Notifications

    ''' <summary>
    ''' NotSet, 0, is the default; value 3 has no name.
    ''' </summary>
    Public Enum ApplicationTypes
        NotSet = 0
        Other = 1
        CashTrax = 2
        NA = NotSet
        None = NotSet
        NETDPlayerApp = Other
        CashTraxWeb = CashTrax
        ClientApp = Other
        NotificationMobile = 4
    End Enum

End Namespace
