' Builds ApplicationEvent records for user break changes, acknowledgements and other user events,
' and saves each one through ApplicationEvent.DB. A single lazily created instance is reached
' through Inst. Break and non-break events take their device, zone, notify and user-group keys
' from a UserAvailUpdate, which is loaded from the database when it is missing or incomplete.
' Acknowledge events record only the acting user and the sensor or zone key.
Imports NMApp
Imports DAL.OBJ

Public Class AppEventManager
    Private Shared _inst As AppEventManager

    Public Shared ReadOnly Property Inst As AppEventManager
        Get
            If _inst Is Nothing Then
                _inst = New AppEventManager()
            End If
            Return _inst
        End Get
    End Property

    Private Sub New()

    End Sub


    ''' <summary>
    ''' When bmustwait is True the event is always User_Break_End. Otherwise the type depends on
    ''' breakstat. uau must not be Nothing, because its Break_Parent name becomes the event info.
    ''' </summary>
    Public Sub CreatBreakEvent(_nmu As NMUser, uau As UserAvailUpdate, breakstat As BreakStatus, bmustwait As Boolean)
        Dim ae As Reports.AppEvents

        If bmustwait Then
            ae = Reports.AppEvents.User_Break_End
        Else
            If breakstat = BreakStatus.OnBreak Then
                ae = Reports.AppEvents.User_Break_Start
            ElseIf breakstat = BreakStatus.NotReturnedFromBreak Then
                ae = Reports.AppEvents.User_Not_ReturnedFromBreak
            End If
        End If
        CreateEvent(_nmu, ae, uau.Break_Parent.BreakName, uau)

    End Sub
    ''' <summary>
    ''' if after user on break several sensors are acknowledged
    ''' the zones not used are still displayed, but should not appear in eventinfo
    ''' the uau.zone cotanis all zones that were acknowledged
    ''' so we must get update zones from database
    ''' if user is no longer on break, the uau is deleted and the event must be retrieved from nmu
    ''' </summary>
    ''' <param name="ae"></param>
    ''' <param name="uau"></param>
    Private Sub SetZonesNotsUge(ae As ApplicationEvent, nmu As NMUser, uau As UserAvailUpdate)
        If uau Is Nothing Then
            uau = UserAvailUpdate.DB.GetOneByParent(UserAvailUpdate.Prop.NMUser_Parent, nmu)
        Else
            If uau.Zones = "" Or uau.Zones = "" Then
                uau = UserAvailUpdate.DB.GetOneByParent(UserAvailUpdate.Prop.NMUser_Parent, nmu)
            End If
        End If
        If uau IsNot Nothing Then
            ae.Zonespks = uau.Zones
            ae.NotifyPks = uau.NotifyEvents
        End If
        If nmu.UserGroupPKs = "" Then
            Dim ng As NMUser = NMUser.DB.GetNMUserandGroups(nmu)
            ae.UserGroupPks = ng.UserGroupPKs
        Else
            ae.UserGroupPks = nmu.UserGroupPKs
        End If
    End Sub

    ''' <summary>
    ''' The event has no user parent and no date set here. The acting user is the current signed-on
    ''' user, and the sensor's primary key is stored in ServiceDevicePKS.
    ''' </summary>
    Public Sub CreateAckEvent(nmu As NMUser, eventtype As Reports.AppEvents, ans As AnaSensor)
        Dim newevent As New ApplicationEvent()
        newevent.AuthNMUser_Parent = UserStatController.Inst.CurrentUser
        newevent.EventType = eventtype
        newevent.NMUser_Parent = Nothing
        newevent.ServiceDevicePKS = ans.PrimaryKey
        ApplicationEvent.DB.SaveObject(newevent)
    End Sub
    ''' <summary>
    ''' Same as the sensor overload, but stores the zone's key and also records its zone name.
    ''' </summary>
    Public Sub CreateAckEvent(nmu As NMUser, eventtype As Reports.AppEvents, cmezone As CMeZone)
        Dim newevent As New ApplicationEvent()
        newevent.AuthNMUser_Parent = UserStatController.Inst.CurrentUser
        newevent.EventType = eventtype
        newevent.NMUser_Parent = Nothing
        newevent.ServiceDevicePKS = cmezone.PrimaryKey
        newevent.SetZoneName(cmezone.ZoneName)
        ApplicationEvent.DB.SaveObject(newevent)
    End Sub
    ''' <summary>
    ''' A missing uau is loaded from nmu before its Devices are read. The time is stamped with Now,
    ''' and the zone data is then filled by SetZonesNotsUge.
    ''' </summary>
    Public Sub CreateEvent(nmu As NMUser, eventtype As Reports.AppEvents, info As String, uau As UserAvailUpdate)
        If uau Is Nothing Then
            uau = UserAvailUpdate.DB.GetOneFrom(nmu)
        End If

        Dim newevent As New ApplicationEvent()
        newevent.AuthNMUser_Parent = UserStatController.Inst.CurrentUser
        newevent.EventType = eventtype
        newevent.EventInfo = info
        newevent.NMUser_Parent = nmu
        newevent.Date_Time = Now()
        newevent.ServiceDevicePKS = uau.Devices
        SetZonesNotsUge(newevent, nmu, uau)
        ApplicationEvent.DB.SaveObject(newevent)
    End Sub

    ''' <summary>
    ''' Unlike CreateEvent, uau is not loaded when missing, so it must be supplied before Devices is
    ''' read; the info text is left empty.
    ''' </summary>
    Public Sub CreateNonBreakEvent(nmu As NMUser, eventtype As Reports.AppEvents, uau As UserAvailUpdate)
        Dim newevent As New ApplicationEvent()
        newevent.AuthNMUser_Parent = UserStatController.Inst.CurrentUser
        newevent.EventType = eventtype
        newevent.EventInfo = ""
        newevent.ServiceDevicePKS = uau.Devices
        newevent.NMUser_Parent = nmu
        newevent.Date_Time = Now()
        SetZonesNotsUge(newevent, nmu, uau)
        ApplicationEvent.DB.SaveObject(newevent)
    End Sub

End Class
