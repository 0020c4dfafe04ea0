' Represents a CustomMessages row holding a message's text, completion flag and location, linked
' to a user and a connection. It implements IDeviceData so device code can read the device address
' and name from the row. Name and DeviceName share one backing field, and UserName is taken from
' the linked user.
Imports System
Imports SQLLib


Namespace OBJ

Public Class CustomMessage
    Inherits SqlObject
    Implements NMApp.IDeviceData

#Region "new DB stuff"

    Private Shared _Prop As XProp
    Public Class XProp
        Inherits PropListBase
        Public MessageInfo, NMUser_Parent, _
                MessageCompleted, LocationName, NMConnection_Parent, _
                DeviceAddress, DeviceName As String
        Public Sub New()
            MyBase.New()
            MessageInfo = "MessageInfo"
            NMUser_Parent = "NMUser_Parent"
            MessageCompleted = "MessageCompleted"
            LocationName = "LocationName"
            NMConnection_Parent = "NMConnection_Parent"
            DeviceAddress = "DeviceAddress"
            DeviceName = "DeviceName"

        End Sub
    End Class
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp()
            Return _Prop
        End Get
    End Property
    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "CustomMessages"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "CustomMessage_ID"
        End Get
    End Property


#End Region

#Region "CONSTRUCTORS"

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Properties"
    Protected _DeviceAddress As String
    ''' <summary>
    ''' Declared Shadows, so it hides any DeviceAddress inherited from SqlObject by name; a call
    ''' made through a SqlObject reference does not reach this property.
    ''' </summary>
    Public Shadows Property DeviceAddress() As String Implements NMApp.IDeviceData.DeviceAddress
        Get
            Return _DeviceAddress
        End Get
        Set(ByVal Value As String)
            _DeviceAddress = Value
        End Set
    End Property

    Protected _DeviceName As String
    ''' <summary>
    ''' Interface name for the device, backed by _DeviceName, the same field DeviceName uses, so the
    ''' interface view and the column view stay in step.
    ''' </summary>
    Public Property Name As String Implements NMApp.IDeviceData.Name
        Get
            Return _DeviceName
        End Get
        Set(ByVal Value As String)
            _DeviceName = Value
        End Set
    End Property
    ''' <summary>Column DeviceName of the table; the same value as Name.</summary>
    Public Property DeviceName As String
        Get
            Return _DeviceName
        End Get
        Set(value As String)
            ' Writes go through Name, so both properties keep working on one backing field.
            Name = value
        End Set
    End Property


    Protected _MessageInfo As String
    Public Overridable Property MessageInfo() As String
        Get
            Return _MessageInfo
        End Get
        Set(ByVal Value As String)
            _MessageInfo = Value
        End Set
    End Property

    Protected _NMUser_Parent As NMUser
    Public Overridable Property NMUser_Parent() As NMUser
        Get
            Return _NMUser_Parent
        End Get
        Set(ByVal Value As NMUser)
            _NMUser_Parent = Value
        End Set
    End Property

    Protected _MessageCompleted As Boolean
    Public Overridable Property MessageCompleted() As Boolean
        Get
            Return _MessageCompleted
        End Get
        Set(ByVal Value As Boolean)
            _MessageCompleted = Value
        End Set
    End Property


    Protected _LocationName As String
    Public Overridable Property LocationName() As String
        Get
            Return _LocationName
        End Get
        Set(ByVal Value As String)
            _LocationName = Value
        End Set
    End Property


    ''' <summary>
    ''' Unlike the other backing fields this one is Private, so derived classes reach the connection
    ''' only through the property.
    ''' </summary>
    Private _NMConnection_Parent As NMConnection

    Public Property NMConnection_Parent() As NMConnection
        Get
            Return _NMConnection_Parent
        End Get
        Set(ByVal value As NMConnection)
            _NMConnection_Parent = value
        End Set
    End Property

#End Region

    Public Shared ReadOnly Property DB() As DAL.Serv.CustomMessageSv
        Get
            Return DAL.Serv.CustomMessageSv.Inst
        End Get
    End Property

    Public ReadOnly Property UserName As String
        Get
            ' Gives an empty string when no user is linked, so callers need no null check before
            ' showing the name.
            If _NMUser_Parent IsNot Nothing Then
                Return _NMUser_Parent.Name
            End If
            Return ""
        End Get
    End Property


End Class
End Namespace
