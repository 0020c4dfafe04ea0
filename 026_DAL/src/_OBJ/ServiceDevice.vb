Imports SQLLib
Namespace OBJ
''' <summary>
''' A device that reaches a user (pager, DECT handset, phone, e-mail, mobile app, IP or web output),
''' with its optional assigned user and optional connection. Table ServiceDevices.
''' </summary>
Public Class ServiceDevice
    Inherits SqlObject
    Implements GPI.IDisplayFieldObject

    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp()
            Return _Prop
        End Get
    End Property
    Public Class XProp : Inherits PropListBase
        Public IPAddress As String = "IPAddress"
        Public RemotePort As String = "RemotePort"
        Public LocalPort As String = "LocalPort"
        Public CommPort As String = "CommPort"
        Public DeviceType As String = "DeviceType"
        Public ProtocolType As String = "ProtocolType"
        Public TimeOutMS As String = "TimeOutMS"
        Public DeviceName As String = "DeviceName"
        Public DeviceAddress As String = "DeviceAddress"
        Public DeviceNumber As String = "DeviceNumber"
        Public NMUser_Parent As String = "NMUser_Parent"
        Public NMConnection_Parent As String = "NMConnection_Parent"
        Public AppDeviceToken As String = "AppDeviceToken"
        Public AppDeviceType As String = "AppDeviceType"
        Public IgnoreOnlineStatus As String = "IgnoreOnlineStatus"
        Public AppUserId As String = "AppUserId"
        Public TAGID As String = "TAGID"
    End Class

    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "ServiceDevices"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "ServiceDevice_ID"
        End Get
    End Property
    Public Shared ReadOnly Property DB As Serv.ServiceDeviceSv
        Get
            Return Serv.ServiceDeviceSv.Inst
        End Get
    End Property

    Public Property IPAddress As String = ""
    Public Property RemotePort As Integer
    Public Property LocalPort As Integer
    Public Property CommPort As String = ""
    Public Property DeviceType As NMApp.DeviceTypes
    Public Property ProtocolType As Short
    Public Property TimeOutMS As Integer
    Public Property DeviceName As String = ""
    Public Property DeviceAddress As String = ""
    Public Property DeviceNumber As Integer
    Public Property NMUser_Parent As NMUser
    Public Property NMConnection_Parent As NMConnection
    Public Property AppDeviceToken As String = ""
    Public Property AppDeviceType As Short
    Public Property IgnoreOnlineStatus As Boolean
    Public Property AppUserId As String = ""
    Public Property TAGID As String = ""

    ''' <summary>
    ''' The assigned user's name, or "" when the device is free.
    ''' </summary>
    Public ReadOnly Property Username As String
        Get
            If NMUser_Parent Is Nothing Then Return ""
            Return NMUser_Parent.Name
        End Get
    End Property
    ''' <summary>
    ''' The device's app data row (sound file), attached by the mobile connection's roster.
    ''' </summary>
    Public Property ServiceDAppData_Child As ServiceDAppData

    ''' <summary>
    ''' The position of the device's type in a user's device string.
    ''' </summary>
    Public Function GetDeviceStringPos() As Integer
        Return NMApp.DeviceHelper.GetStringPos(DeviceType)
    End Function

    Public ReadOnly Property IsAllocated As Boolean
        Get
            Return NMUser_Parent IsNot Nothing
        End Get
    End Property
    ''' <summary>
    ''' 0 means the device has no connection parent.
    ''' </summary>
    Public ReadOnly Property NMConnectionPk As Integer
        Get
            If NMConnection_Parent Is Nothing Then Return 0
            Return NMConnection_Parent.PrimaryKey
        End Get
    End Property
    ''' <summary>
    ''' Assigns the device to the user and saves only that column.
    ''' </summary>
    Public Sub SetUserandSave(nmu As NMUser)
        NMUser_Parent = nmu
        DB.SaveObjectOneProperty(Me, Prop.NMUser_Parent)
    End Sub

    Public Property DisplayName As String Implements GPI.IDisplayFieldObject.DisplayName
        Get
            Return DeviceName
        End Get
        Set(value As String)
            DeviceName = value
        End Set
    End Property
    Public ReadOnly Property DisplayField As String Implements GPI.IDisplayFieldObject.DisplayField
        Get
            Return Prop.DeviceName
        End Get
    End Property
    Public ReadOnly Property Description As String Implements GPI.IDisplayFieldObject.Description
        Get
            Return NMApp.ObjectNames.GetName(Me.GetType)
        End Get
    End Property
    Public Sub SetParent(obj As GPI.IPK) Implements GPI.IDisplayFieldObject.SetParent
    End Sub
End Class
End Namespace
