' Wraps an NMConTraxSettings record around an NMConnection. The settings constructor copies the
' connection fields from the settings' parent connection into the inherited properties. The
' jackpot notify-event and custom-part properties read and write straight through to the held
' settings object. SaveMe then persists the two objects one after the other.
Imports SQLLib
Imports CodeEx
Imports DAL.OBJ
Imports DORMERIX

Namespace Connections
Public Class Traxconnection
    Inherits NMConnection

    ''' <summary>
    ''' Backing settings shared by every forwarding property below; values set through them reach
    ''' the database only when SaveMe runs.
    ''' </summary>
    Private _ncs As NMConTraxSettings

    Public Property ControllerJackpotNotifyEvent_Parent As NotifyEvent
        Set(value As NotifyEvent)
            _ncs.ControllerJackpotNotifyEvent_Parent = value
        End Set
        Get
            Return _ncs.ControllerJackpotNotifyEvent_Parent
        End Get
    End Property

    Public Property MTGMJackpotNotifyEvent_Parent As NotifyEvent
        Set(value As NotifyEvent)
            _ncs.MTGMJackpotNotifyEvent_Parent = value
        End Set
        Get
            Return _ncs.MTGMJackpotNotifyEvent_Parent
        End Get
    End Property

    Public Property EGMJackpotNotifyEvent_Parent As NotifyEvent
        Set(value As NotifyEvent)
            _ncs.EGMJackpotNotifyEvent_Parent = value
        End Set
        Get
            Return _ncs.EGMJackpotNotifyEvent_Parent
        End Get
    End Property

    ''' <summary>
    ''' Leaves _ncs unset, so the forwarding properties and SaveMe need an instance built with the
    ''' settings overload.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(ncs As NMConTraxSettings)
        _ncs = ncs
        ' When the settings carry no parent connection, the inherited connection fields keep their
        ' defaults and only _ncs is taken.
        Dim _cp = ncs.NMConnection_Parent
        If _cp IsNot Nothing Then
            Me.IPAddress = _cp.IPAddress
            Me.ListeningPort = _cp.ListeningPort
            Me.RegularConnectSeconds = _cp.RegularConnectSeconds
            Me.ReceiveBuffLen = _cp.ReceiveBuffLen
            Me.ReConnectSeconds = _cp.ReConnectSeconds
            Me.TimeOutMS = _cp.TimeOutMS
            Me.DeviceName = _cp.DeviceName
            Me.PrimaryKey = _cp.PrimaryKey
            Me.ConnectionType = _cp.ConnectionType
            Me.Target = _cp.Target
            Me.ConnectionType = _cp.ConnectionType
        End If

    End Sub

    Public Overridable Property LevelGameNameCustomPart As NMConTraxSettings.CustomPartNumber
        Set(value As NMConTraxSettings.CustomPartNumber)
            _ncs.LevelGameNameCustomPart = value
        End Set
        Get
            Return _ncs.LevelGameNameCustomPart
        End Get
    End Property


    Public Overridable Property JackpotCustomPart As NMConTraxSettings.CustomPartNumber
        Set(value As NMConTraxSettings.CustomPartNumber)
            _ncs.JackpotCustomPart = value
        End Set
        Get
            Return _ncs.JackpotCustomPart
        End Get
    End Property

    ''' <summary>
    ''' Returns the base NMConnection type rather than Traxconnection, so anything keyed on this
    ''' value sees the object as a plain connection.
    ''' </summary>
    Public Overrides ReadOnly Property GetTypeLookup As Type
        Get
            Return GetType(NMConnection)
        End Get
    End Property


    ''' <summary>
    ''' Two separate saves, the connection row through NMConnection.DB first and then the held
    ''' settings through NMConTraxSettings.DB; if the second call fails, the first has already been
    ''' written.
    ''' </summary>
    Public Sub SaveMe()
        NMConnection.DB.SaveObject(Me)
        NMConTraxSettings.DB.SaveObject(_ncs)
    End Sub

End Class
End Namespace
