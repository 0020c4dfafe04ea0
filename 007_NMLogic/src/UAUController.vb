' Singleton that applies user availability changes to each user's UserAvailUpdate record: pending
' login, device assignment, break start and cancel, and logout markers. Most methods look the
' record up by user and, when it is missing, put a message in a ByRef error string instead of
' throwing. Otherwise they leave that string untouched. CheckServicedevices reconciles
' ServiceDevice owners against all UserAvailUpdate records in one pass.
Imports DAL.OBJ
Imports NMLogic.TimerManagment
Imports NMApp
Imports NMApp.Users
Imports NMApp.BreakStatus

Public Class UAUController
    Private Shared _inst As UAUController
    Public Shared ReadOnly Property Inst() As UAUController
        Get
            If _inst Is Nothing Then _inst = New UAUController
            Return _inst
        End Get
    End Property

    Private Sub New()

    End Sub


    Public Interface IUserAvailAddRemover
        Function RemoveUA(ByVal usau As UserAvailUpdate) As UserAvailable
        Function AddUAToList(ByVal usa As UserAvailable) As Boolean
    End Interface

    ''' <summary>
    ''' Joins zone primary keys with commas. Keys 3, 7 and 9 give "3,7,9", and an empty list gives
    ''' "".
    ''' </summary>
    Private Function BuildZones(ByVal _Zone_List As List(Of Zone)) As String
        Dim str As String = ""
        For Each u As Zone In _Zone_List
            If str.Length = 0 Then
                str &= u.PrimaryKey
            Else
                str &= "," & u.PrimaryKey
            End If
        Next
        Return str
    End Function
    ''' <summary>
    ''' Same comma joining for notify-event primary keys.
    ''' </summary>
    Private Function BuidNots(ByVal NotifyEvent_List As List(Of NotifyEvent)) As String
        Dim str As String = ""
        For Each n As NotifyEvent In NotifyEvent_List
            If str.Length = 0 Then
                str &= n.PrimaryKey
            Else
                str &= "," & n.PrimaryKey
            End If
        Next
        Return str
    End Function

    ''' <summary>
    ''' Saves the supplied devices against the user, then rereads the user's pager and DECT devices
    ''' from the database. Those reread devices are what the record stores.
    ''' </summary>
    Public Sub UpdateServiceDevices(ByVal nmu As NMUser, ByVal sd As ServiceDevice, ByVal sd2 As ServiceDevice, ByRef serr As String)
        Dim uau As UserAvailUpdate = UserAvailUpdate.DB.GetUserAvailUpdateSimple(nmu)
        If uau IsNot Nothing Then
            If sd IsNot Nothing Then sd.SetUserandSave(nmu)
            If sd2 IsNot Nothing Then sd2.SetUserandSave(nmu)
            Dim sdS As ServiceDevice = ServiceDevice.DB.GetPagerServiceDevice(nmu)
            Dim sds2 As ServiceDevice = ServiceDevice.DB.GetDectServiceDevice(nmu)
            uau.ServiceDevice_Parent = sdS
            uau.ServiceDevice2_Parent = sds2
            If uau IsNot Nothing Then
                UserAvailUpdate.DB.SaveObjectThreeProperties(uau, UserAvailUpdate.Prop.ServiceDevice_Parent, UserAvailUpdate.Prop.ServiceDevice2_ID, _
                                                             UserAvailUpdate.Prop.Devices)
            End If
        Else
            serr = "Cannot find User in UserAvailUpdate Table"
        End If

    End Sub
    ''' <summary>
    ''' Creates a new record when the user has none. serror is always cleared, since no failure path
    ''' is reported.
    ''' </summary>
    Public Sub SaveAsLoginPending(ByVal nmu As NMUser, ByVal Zone_List As List(Of Zone), ByVal NotifyEvent_List As List(Of NotifyEvent), _
                               ByVal sd As ServiceDevice, ByVal sd2 As ServiceDevice, ByRef serror As String)
        Dim uau As UserAvailUpdate = UserAvailUpdate.DB.GetUserAvailUpdateSimple(nmu)
        If uau Is Nothing Then uau = New UserAvailUpdate
        If sd IsNot Nothing Then sd.SetUserandSave(nmu)
        If sd2 IsNot Nothing Then sd2.SetUserandSave(nmu)
        Dim sdS As ServiceDevice = ServiceDevice.DB.GetPagerServiceDevice(nmu)
        Dim sds2 As ServiceDevice = ServiceDevice.DB.GetDectServiceDevice(nmu)

        With uau
            .LoginStatus = LoginStatus.LoginPending
            .NMUser_Parent = nmu
            ' The device from the argument is kept only if the database lookup after saving finds
            ' a pager device for the user; otherwise the link is cleared. The DECT branch below
            ' works the same way.
            If sdS IsNot Nothing Then
                .ServiceDevice_Parent = sd
            Else
                .ServiceDevice_Parent = Nothing
            End If
            If sds2 IsNot Nothing Then
                .ServiceDevice2_Parent = sd2
            Else
                .ServiceDevice2_Parent = Nothing
            End If
            ' Stamps the request time, and the zones and events are stored as comma lists.
            .DateTimeAdded = Now
            .Zones = BuildZones(Zone_List)
            .NotifyEvents = BuidNots(NotifyEvent_List)
            .BreakStatus = BreakStatus.NoBreak

        End With
        UserAvailUpdate.DB.SaveObjectSimple(uau)

        serror = ""
    End Sub


    Public Sub CancelBreak(ByVal nmu As NMUser, ByRef serror As String)

        Dim uau As UserAvailUpdate = UserAvailUpdate.DB.GetUserAvailUpdateSimple(nmu)
        If uau IsNot Nothing Then

            uau.NMUser_Parent = nmu
            ' The user link is set on the record before the cancelled break status is saved.
            uau.SetBreakStatusSave(BreakCancelled)
        Else
            serror = "Cannot find user update status"
        End If
    End Sub

    ''' <summary>
    ''' Returns the result of saving the break. It returns False with serror set when the user has
    ''' no record.
    ''' </summary>
    Public Function SendtoBreak(ByVal nmu As NMUser, ByVal break As Break, ByRef serror As String, ByVal breakStat As BreakStatus) As Boolean

        Dim uau As UserAvailUpdate = UserAvailUpdate.DB.GetUserAvailUpdateSimple(nmu)
        If uau IsNot Nothing Then
            Return uau.SaveBreakStatusandBreak(break, breakStat)
        Else
            serror = "Cannot find user status"
        End If
        Return False
    End Function

    ''' <summary>
    ''' IndexOf relies on ServiceDevice equality and returns the list's own instance that matches
    ''' the record's device, or Nothing when there is no match.
    ''' </summary>
    Private Function Findsd(ByVal uau As UserAvailUpdate, ByVal lstserv As List(Of ServiceDevice)) As ServiceDevice
        Dim ind As Integer = lstserv.IndexOf(uau.ServiceDevice_Parent)
        If ind > -1 Then
            Return lstserv(ind)
        Else
            Return Nothing
        End If

    End Function
    ''' <summary>
    ''' Builds a map from device primary key to the record that claims it. A record can claim its
    ''' main device, its second device ID and its DECT device, and the first record to claim a key
    ''' wins. Each device's owner is then reconciled with the map, and only values that change are
    ''' saved.
    ''' </summary>
    Public Sub CheckServicedevices()
        Dim lstserv As List(Of ServiceDevice) = ServiceDevice.DB.GetAllandParent()
        Dim listuau As List(Of UserAvailUpdate) = UserAvailUpdate.DB.GetAllandParents

        Dim dictsd As New Dictionary(Of Integer, UserAvailUpdate)
        For Each uau As UserAvailUpdate In listuau
            If uau.ServiceDevice_Parent IsNot Nothing AndAlso Not dictsd.ContainsKey(uau.ServiceDevice_Parent.PrimaryKey) Then
                dictsd.Add(uau.ServiceDevice_Parent.PrimaryKey, uau)
            End If
            ' A ServiceDevice2_ID of 0 means no second device.
            If uau.ServiceDevice2_ID <> 0 AndAlso Not dictsd.ContainsKey(uau.ServiceDevice2_ID) Then
                dictsd.Add(uau.ServiceDevice2_ID, uau)
            End If
            Dim dectpk As Integer = uau.GetDevicepk(DeviceTypes.Dect)
            If dectpk <> 0 AndAlso Not dictsd.ContainsKey(dectpk) Then
                dictsd.Add(dectpk, uau)
            End If
        Next
        For Each sd As ServiceDevice In lstserv
            ' For example, device 12 claimed by user 5's record but owned by user 8 is reassigned
            ' to user 5 and saved.
            If dictsd.ContainsKey(sd.PrimaryKey) Then
                Dim nmu As NMUser = dictsd(sd.PrimaryKey).NMUser_Parent
                If nmu IsNot Nothing Then
                    If sd.NMUser_Parent Is Nothing Then
                        sd.NMUser_Parent = nmu
                        ServiceDevice.DB.SaveObjectOneProperty(sd, ServiceDevice.Prop.NMUser_Parent)
                    ElseIf sd.NMUser_Parent.PrimaryKey <> nmu.PrimaryKey Then
                        sd.NMUser_Parent = nmu
                        ServiceDevice.DB.SaveObjectOneProperty(sd, ServiceDevice.Prop.NMUser_Parent)
                    End If
                Else
                    ' When the claiming record has no user, it takes the device's user instead.
                    If sd.NMUser_Parent IsNot Nothing Then
                        Dim usau As UserAvailUpdate = dictsd(sd.PrimaryKey)
                        usau.NMUser_Parent = sd.NMUser_Parent
                        UserAvailUpdate.DB.SaveObjectOneProperty(usau, UserAvailUpdate.Prop.NMUser_Parent)
                    End If
                End If
            Else
                ' A device that no record claims loses its user.
                If sd.NMUser_Parent IsNot Nothing Then
                    sd.NMUser_Parent = Nothing
                    ServiceDevice.DB.SaveObjectOneProperty(sd, ServiceDevice.Prop.NMUser_Parent)
                End If
            End If
        Next


    End Sub

    ''' <summary>
    ''' Only a LoggedIn user is changed. A device change leads to LoginDevicesChangePending, and any
    ''' other change to LogoutPending. Users in other states are left as they are with no error.
    ''' </summary>
    Public Sub MarkasUserUserUgroupChangepending(ByVal nmu As NMUser, ByRef serror As String)
        Dim uau As UserAvailUpdate = UserAvailUpdate.DB.GetUserAvailUpdateSimple(nmu)
        If uau IsNot Nothing Then
            If uau.LoginStatus = LoginStatus.LoggedIn Then
                If nmu.DevicesChanged Then
                    uau.SetLoginStatusSave(LoginStatus.LoginDevicesChangePending)
                Else
                    uau.SetLoginStatusSave(LoginStatus.LogoutPending)
                End If
            End If
        Else
            serror = "Cannot find user update status"
        End If
    End Sub

    ''' <summary>
    ''' Only a LoggedIn user moves to LogoutAfterCall, and other states are left unchanged.
    ''' </summary>
    Public Sub MarkUserasLogOutAfterCall(ByVal nmu As NMUser, ByRef serror As String)
        Dim uau As UserAvailUpdate = UserAvailUpdate.DB.GetUserAvailUpdateSimple(nmu)
        If uau IsNot Nothing Then
            If uau.LoginStatus = LoginStatus.LoggedIn Then
                uau.SetLoginStatusSave(LoginStatus.LogoutAfterCall)
            End If
        Else
            serror = "Cannot find user update status"
        End If
    End Sub

    ''' <summary>
    ''' For each record with an acknowledged break, the break start is reset to the current time on
    ''' the matching UserAvailable. Matching uses the user's primary key, and users missing from
    ''' dict are skipped.
    ''' </summary>
    Public Sub InitialiseBreaks(ByVal dict As Dictionary(Of Integer, UserAvailable))
        Dim lstuauu As List(Of UserAvailUpdate) = UserAvailUpdate.DB.GetBreakAcknowledged()
        For Each uauu As UserAvailUpdate In lstuauu
            Dim pk As Integer = uauu.NMUser_Parent.PrimaryKey
            If dict.ContainsKey(pk) Then dict(pk).SetBreakStartSave(uauu.Break_Parent, Now)
        Next

    End Sub
    Public Sub UpdateBreakTimesOver(ByVal ua As UserAvailable)
        UserAvailUpdate.DB.SaveBreakFinished(ua.NMUser_Parent)
    End Sub


    Public Sub FixLoginstatusatStartup()
        UserAvailUpdate.DB.FixLoginstatusatStartup()
    End Sub


End Class
