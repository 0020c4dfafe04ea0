' Writes domain objects for a user and message service through each type's DB accessor, using two
' nested classes that each expose one shared instance via Inst. ClientSaver prepares login-request
' records and device assignments for a user and records message removals. ServiceSaver implements
' IUserSaver, IMessageSaver and IScheduledEventSaver, saving users available, current messages,
' their user links, breaks and schedule objects. Many writes touch only named columns, chosen
' through the shared property descriptors declared at the top, so in-memory values outside those
' columns are not stored. Some methods swallow or log exceptions instead of passing them on.
Imports DAL
Imports DAL.OBJ
Imports NMApp
Imports NMApp.Misc
Imports NMApp.Users

Public Class DataBaseSaver
    ''' <summary>
    ''' Property descriptors shared by both nested classes; they name the columns passed to the
    ''' partial SaveObject...Properties calls.
    ''' </summary>
    Private Shared cmprop As CurrentMessage.XProp = CurrentMessage.Prop
    Private Shared uauprop As UserAvailUpdate.XProp = UserAvailUpdate.Prop
    Private Shared uaprop As UserAvailable.XProp = UserAvailable.Prop

    Public Class ClientSaver
        Private Shared _inst As ClientSaver
        ''' <summary>
        ''' Rereads, for each device type in dictfound, the device now parented to nmu, keeping the
        ''' first per type and omitting types with no match. It only finds anything after the
        ''' devices have been assigned with SetUserandSave.
        ''' </summary>
        Private Function GetSErviceDevicesupdatedUser(nmu As NMUser, dictfound As Dictionary(Of DeviceTypes, ServiceDevice)) As Dictionary(Of DeviceTypes, ServiceDevice)
            Dim dictupdated As New Dictionary(Of DeviceTypes, ServiceDevice)
            Dim sdnew As ServiceDevice
            For Each sd As ServiceDevice In dictfound.Values
                sdnew = ServiceDevice.DB.GetDevicewithNMUParent(sd.DeviceType, nmu)
                If sdnew IsNot Nothing Then
                    If Not dictupdated.ContainsKey(sd.DeviceType) Then dictupdated.Add(sd.DeviceType, sdnew)
                End If
            Next

            Return dictupdated
        End Function
        ''' <summary>
        ''' Loads the user's update record or starts a new one, assigns every device referenced by
        ''' uaufrom to nmu, and stores the record as LoginRequested with no break. serror is always
        ''' set to "" once the save returns.
        ''' </summary>
        Public Sub SaveAsLoginPending(nmu As NMUser, uaufrom As UserAvailUpdate, ByRef serror As String)
            Dim uau = UserAvailUpdate.DB.GetUserAvailUpdateSimple(nmu)
            If uau Is Nothing Then uau = New UserAvailUpdate
            ' All devices keyed by primary key; uaufrom.GetAlldevices picks from this dictionary
            ' the ones it references.
            Dim devs = ServiceDevice.DB.GetAllDictPK(Of Integer)("", "")
            Dim devsfound = uaufrom.GetAlldevices(devs)
            For Each sd In devsfound.Values
                ' Assignment must come before the reread on the next line, otherwise the reread
                ' finds no device parented to nmu.
                sd.SetUserandSave(nmu)
            Next
            Dim dictupdated = GetSErviceDevicesupdatedUser(nmu, devsfound)

            With uau
                .Devices = uaufrom.Devices
                .LoginStatus = LoginStatus.LoginRequested
                .NMUser_Parent = nmu
                ' Pager goes to the first device slot and DECT phone to the second; a missing type
                ' clears its slot. Example: only a DectPhone found gives slot one Nothing and slot
                ' two that phone.
                If dictupdated.ContainsKey(DeviceTypes.PagerRadio) Then
                    .ServiceDevice_Parent = dictupdated(DeviceTypes.PagerRadio)
                Else
                    .ServiceDevice_Parent = Nothing
                End If
                If dictupdated.ContainsKey(DeviceTypes.DectPhone) Then
                    .ServiceDevice2_Parent = dictupdated(DeviceTypes.DectPhone)
                Else
                    .ServiceDevice2_Parent = Nothing
                End If
                .DateTimeAdded = Now
                ' Zones are stored as a string of primary keys built from uaufrom's zone list.
                .Zones = CR.PropertyConverter.GetPkStringFromList(uaufrom.Zone_List)
                .NotifyEvents = uaufrom.NotifyEvents
                .NotifyGroups = uaufrom.NotifyGroups
                .BreakStatus = BreakStatus.no_Break
            End With
            UserAvailUpdate.DB.SaveObjectSimple(uau)
            serror = ""
        End Sub
        ''' <summary>
        ''' Clears the device references on the update record first, then removes nmu as user from
        ''' every service device.
        ''' </summary>
        Public Sub ClearUserDevices(nmu As NMUser)
            UserAvailUpdate.DB.ClearDevices(nmu)
            ServiceDevice.DB.ClearAllDeviceUsers(nmu)
        End Sub
        Public Shared ReadOnly Property Inst() As ClientSaver
            Get
                If _inst Is Nothing Then _inst = New ClientSaver
                Return _inst
            End Get
        End Property
        ''' <summary>
        ''' Two separate saves; if the second fails the first stays written.
        ''' </summary>
        Public Sub SaveCMRandCFC(cmr As CMRemove, cfc As CustomerFirstCard)
            CMRemove.DB.SaveObject(cmr)
            CustomerFirstCard.DB.SaveObject(cfc)
        End Sub
        ''' <summary>
        ''' saves the current message defintiion to the member file and current 
        ''' message removed a cmr, and optionally a canceling user and cancel event
        ''' </summary>
        ''' <param name="cm"></param>
        ''' <param name="def"></param>
        ''' <param name="cmc"></param>
        ''' <param name="cancellingUser"></param>
        Public Sub SaveMemberDefinitionandCMR(cm As CurrentMessage, md As MemberDefinition,
                                              def As Definition,
                                              Optional cmc As CMCancel = Nothing,
                                              Optional cancellingUser As NMUser = Nothing)
            ' The member record is only touched when the message carries a member id and the
            ' definition is flagged to save to members; an existing record is updated, otherwise a
            ' new one is created.
            If cm.Memberid <> "" AndAlso def.SavetoMember Then
                If md IsNot Nothing Then
                    md.LastDefinition = def.DefName
                    ' A Nothing name compares equal to "" in VB, so a missing name is stored as an
                    ' empty string.
                    If cm.MemberName <> "" Then
                        md.MemberName = cm.MemberName
                    Else
                        md.MemberName = ""
                    End If
                Else
                    md = New MemberDefinition
                    md.MemberId = cm.Memberid
                    md.MemberName = cm.MemberName
                    md.LastDefinition = def.DefName
                End If
                MemberDefinition.DB.SaveObject(md)
            End If
            ' The removal record is written in every case, whether or not the member branch ran.
            Dim cmr As New CMRemove
            cmr.CurrentMessage_Parent = cm
            cmr.Definition = def.DefName
            ' Cancel details are set only when a cancel event is given; the cancelling user id is
            ' added only if that user is also given.
            If cmc IsNot Nothing Then
                cmr.CMCancel_Parent = cmc
                cmr.CancelSource = CancelSources.User
                If cancellingUser IsNot Nothing Then cmr.CancellingUser_ID = CInt(cancellingUser.PrimaryKey)
            End If
            CMRemove.DB.SaveObject(cmr)
        End Sub
        ''' <summary>
        ''' Requires an existing update record for nmu; otherwise only serr is set and nothing is
        ''' written. serr is left untouched on success, so callers must initialise it.
        ''' </summary>
        Public Sub UpdateServiceDevices(nmu As NMUser, sd As ServiceDevice, sd2 As ServiceDevice, ByRef serr As String)
            Dim uau = UserAvailUpdate.DB.GetUserAvailUpdateSimple(nmu)
            If uau IsNot Nothing Then
                ' A given device is assigned to nmu and then reread through the pager lookup;
                ' Nothing removes nmu from any pager and empties the slot.
                If sd IsNot Nothing Then
                    sd.SetUserandSave(nmu)
                    uau.ServiceDevice_Parent = ServiceDevice.DB.GetPagerServiceDevice(nmu)

                Else
                    ServiceDevice.DB.ClearDeviceUser(nmu, DeviceTypes.PagerRadio)
                    uau.ServiceDevice_Parent = Nothing
                End If

                ' Same rule for the second slot using the DECT phone lookup.
                If sd2 IsNot Nothing Then
                    sd2.SetUserandSave(nmu)
                    uau.ServiceDevice2_Parent = ServiceDevice.DB.GetDectServiceDevice(nmu)
                Else
                    ServiceDevice.DB.ClearDeviceUser(nmu, DeviceTypes.DectPhone)
                    uau.ServiceDevice2_Parent = Nothing
                End If
                If uau IsNot Nothing Then
                    ' Writes only the two device columns of the update record.
                    UserAvailUpdate.DB.SaveObjectTwoProperties(uau,
                                                               uauprop.ServiceDevice_Parent, uauprop.ServiceDevice2_ID)
                End If
            Else
                serr = "Cannot find User in UserAvailUpdate Table"
            End If
        End Sub
        ''' <summary>
        ''' Sets the status in memory, then writes it together with the notify events and groups,
        ''' which the caller must already have set on usa.
        ''' </summary>
        Public Sub SaveUaNotificationChange(usa As UserAvailUpdate, status As LoginStatus)
            usa.LoginStatus = status
            UserAvailUpdate.DB.SaveObjectThreeProperties(usa, uauprop.LoginStatus, uauprop.NotifyEvents, uauprop.NotifyGroups)
        End Sub
        ''' <summary>
        ''' Marks the record ZoneChanged and writes that status together with the zones already set
        ''' on usa.
        ''' </summary>
        Public Sub SaveUaZoneChange(usa As UserAvailUpdate)
            usa.LoginStatus = LoginStatus.ZoneChanged
            UserAvailUpdate.DB.SaveObjectTwoProperties(usa, uauprop.LoginStatus, uauprop.Zones)
        End Sub

    End Class
    ''' <summary>
    ''' Saves users ..singleton .. important that all changes to list is performed with this object 
    ''' preventline newer stale copies of the object comungs intro play 
    ''' </summary>
    Public Class ServiceSaver
        Implements IUserSaver, Interfaces.IMessageSaver, Interfaces.IScheduledEventSaver
        ''' <summary>
        ''' Any exception from the save is swallowed, so the caller gets no sign that the status was
        ''' not stored.
        ''' </summary>
        Public Sub SaveConnectionStatus(nmcon As NMConnection, stat As Devices.ActionResult) Implements IUserSaver.SaveConnectionStatus
            Try
                nmcon.ConnectionStatus = stat
                NMConnection.DB.SaveObjectOneProperty(nmcon, NMConnection.Prop.ConnectionStatus)
            Catch ex As Exception

            End Try

        End Sub
        ''' <summary>
        ''' Nothing is written when the message fails IsOkForSaving. Otherwise the message is saved
        ''' first, then each user link, then its message data; missing data is logged, not treated
        ''' as an error.
        ''' </summary>
        Public Sub SaveMessage(cm As CurrentMessage, lstUacm As List(Of UserAvailCM)) Implements Interfaces.IMessageSaver.SaveMessage
            If cm.IsOkForSaving Then
                CurrentMessage.DB.SaveObject(cm)
                For Each uacm In lstUacm
                    UserAvailCM.DB.SaveObject(uacm)
                Next
                If cm.MessageData_Parent Is Nothing Then
                    ADebug.DebugBase.Current?.DebugWrite("no message data on save" + cm.DebugName)
                Else
                    MessageData.DB.SaveObject(cm.MessageData_Parent)
                End If
            Else
                ADebug.DebugBase.Current?.DebugWrite("invalid message " + cm.DebugName)
            End If

        End Sub
        ''' <summary>
        ''' Writes only the two device columns of the user available; exceptions are swallowed.
        ''' </summary>
        Public Sub SaveUaDevices(ua As UserAvailable) Implements IUserSaver.SaveUaDevices
            Try
                UserAvailable.DB.SaveObjectTwoProperties(ua, uaprop.ServiceDevice_Parent, uaprop.ServiceDevice2_ID)
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Created on first access to Inst and then reused.
        ''' </summary>
        Private Shared _inst As ServiceSaver
        Public Shared ReadOnly Property Inst() As ServiceSaver
            Get
                If _inst Is Nothing Then _inst = New ServiceSaver
                Return _inst
            End Get
        End Property
        ''' <summary>
        ''' Three passes: break fields of each update record, then break fields of each user
        ''' available followed by deletion of all its message links, then the escalation and user
        ''' columns of each linked message. An exception stops the remaining writes and is logged;
        ''' earlier writes stay.
        ''' </summary>
        Public Sub SaveBreakSPendingandRealloc(UAUlst As List(Of UserAvailUpdate), lstUa As List(Of UserAvailable), UacmList As List(Of UserAvailCM)) Implements IUserSaver.SaveBreakSPendingandRealloc
            Try
                For Each uau In UAUlst

                    UserAvailUpdate.DB.SaveObjectTwoProperties(uau, uauprop.BreakStatus, uauprop.Break_Parent)
                Next
                For Each ua In lstUa
                    UserAvailable.DB.SaveObjectThreeProperties(ua, uaprop.Break_Parent, uaprop.BreakStartTime, uaprop.BreakIsPending)
                    UserAvailCM.DB.DeletAllFromUA(ua)

                Next
                For Each uacm In UacmList
                    CurrentMessage.DB.SaveObjectTwoProperties(uacm.CurrentMessage_Parent, cmprop.Escalation_Parent, cmprop.UserAvailable_Parent)

                Next
            Catch ex As Exception
                ADebug.DebugBase.Current?.WriteEX("", ex)
            End Try
        End Sub
        Public Sub LoggoutUserNoUserParent(uau As UserAvailUpdate) Implements IUserSaver.LoggoutUserNoUserParent
            UserAvailUpdate.DB.SaveUserLoggedout(uau)

        End Sub
        ''' <summary>
        ''' Marks the update record logged out or pending with the given status, then removes nmu as
        ''' user from all service devices.
        ''' </summary>
        Public Sub LogoutUAUorPending(nmu As NMUser, status As LoginStatus) Implements IUserSaver.LogoutUAUorPending
            UserAvailUpdate.DB.SaveUserLoggedoutPending(nmu, status)
            ServiceDevice.DB.ClearAllDeviceUsers(nmu)
        End Sub
        ''' <summary>
        ''' Deletes this one removal record; the overload below deletes all removal records of a
        ''' message.
        ''' </summary>
        Public Sub DeleteCMR(cmr As CMRemove) Implements Interfaces.IMessageSaver.DeleteCMR
            CMRemove.DB.Delete(cmr)
        End Sub
        Public Sub DeleteCMR(deletecm As CurrentMessage) Implements Interfaces.IMessageSaver.DeleteCMR
            CMRemove.DB.DeleteFromCurrentMessage(deletecm)
        End Sub
        ''' <summary>
        ''' Writes three message columns and saves the message data without checking it for Nothing;
        ''' lst may be Nothing, in which case no links are saved.
        ''' </summary>
        Public Sub SaveCMonGetUserEscalate(cm As CurrentMessage, lst As List(Of UserAvailCM)) Implements IUserSaver.SaveCMonGetUserEscalate
            CurrentMessage.DB.SaveObjectThreeProperties(cm, cmprop.Escalation_Parent, cmprop.Time_Notified1, cmprop.UserAvailable_Parent)
            MessageData.DB.SaveObject(cm.MessageData_Parent)
            If lst IsNot Nothing Then
                For Each uacm In lst
                    UserAvailCM.DB.SaveObject(uacm)
                Next
            End If


        End Sub
        ''' <summary>
        ''' Empties the current message and message link tables.
        ''' </summary>
        Public Sub DeletAllMessagesonStartup() Implements IUserSaver.DeletAllMessagesonStartup
            CurrentMessage.DB.DeleteAll()
            UserAvailCM.DB.DeleteAll()
        End Sub
        Public Sub DeletAllusersStartup() Implements IUserSaver.DeletAllusersStartup
            UserAvailable.DB.DeleteAll()

        End Sub
        ''' <summary>
        ''' saves the user using data from the user available update to the userAvailable, and login or other status
        ''' </summary>
        ''' <param name="ua"></param>
        ''' <param name="uau"></param>

        Public Sub SaveUserLoggedin(ua As UserAvailable, uau As UserAvailUpdate) Implements IUserSaver.SaveUserLoggedin
            ' Saves the whole user available but only the login status of the update record.
            UserAvailable.DB.SaveObject(ua)
            UserAvailUpdate.DB.SaveObjectOneProperty(uau, UserAvailUpdate.Prop.LoginStatus)
        End Sub
        ''' <summary>
        ''' Message data is taken before the delete so it can still be saved afterwards. Message and
        ''' links are deleted, app messages are marked Expired with serr set by that call, and the
        ''' removal records go last. serr is "" when there is no mobile app info.
        ''' </summary>
        Public Sub OnMessageRemoved(cm As CurrentMessage, ByRef serr As String) Implements Interfaces.IMessageSaver.OnMessageRemoved
            Dim md = cm.MessageData_Parent
            CurrentMessage.DB.Delete(cm)
            UserAvailCM.DB.DeleteAllFromCM(cm)
            If md IsNot Nothing Then MessageData.DB.SaveObject(md)
            If cm.MobileAppInfo IsNot Nothing Then
                Dim mamessageids = cm.MobileAppInfo.GetAppids
                MobileAppMessage.DB.UpdateMessageStatus(mamessageids, MobileApp.AppStatusTypes.Expired, serr)
            Else
                serr = ""
            End If
            DeleteCMR(cm)
        End Sub
        Public Sub SaveEscalation(cm As CurrentMessage) Implements Interfaces.IMessageSaver.SaveEscalation
            ' Writes only the escalation column of the message.
            CurrentMessage.DB.SaveObjectOneProperty(cm, cmprop.Escalation_Parent)
        End Sub
        ''' <summary>
        ''' For each user on the list, marks the break finished on the update record of its user and
        ''' writes the three break columns. An exception aborts the rest of the list and is logged.
        ''' </summary>
        Public Sub SaveBreakOverList(lstuaBreakEnd As List(Of UserAvailable)) Implements IUserSaver.SaveBreakOverList
            Try
                For Each ua As UserAvailable In lstuaBreakEnd
                    Dim nam = ua.AttandantName
                    ADebug.DebugBase.Current?.DebugWrite(" clearing breaks" & nam)
                    UserAvailUpdate.DB.SaveBreakFinished(ua.NMUser_Parent)
                    UserAvailable.DB.SaveObjectThreeProperties(ua, UserAvailable.Prop.Break_Parent,
                                                    UserAvailable.Prop.BreakEndedTime, UserAvailable.Prop.BreakIsPending)
                Next
            Catch ex As Exception
                ADebug.DebugBase.Current?.WriteEX("", ex)
            End Try
        End Sub
        ''' <summary>
        ''' Single-user form of SaveBreakOverList, with the same two writes in the same order.
        ''' </summary>
        Public Sub SaveBreakOver(ua As UserAvailable) Implements IUserSaver.SaveBreakOver
            Try
                Dim nam = ua.AttandantName

                UserAvailUpdate.DB.SaveBreakFinished(ua.NMUser_Parent)
                UserAvailable.DB.SaveObjectThreeProperties(ua, UserAvailable.Prop.Break_Parent,
                                                    UserAvailable.Prop.BreakEndedTime, UserAvailable.Prop.BreakIsPending)
            Catch ex As Exception
                ADebug.DebugBase.Current?.WriteEX("", ex)
            End Try
        End Sub
        Public Sub SaveBreakOverUserNotFound(uau As UserAvailUpdate) Implements IUserSaver.SaveBreakOverUserNotFound
            Try
                ' Used when no user available exists; only the update record's break fields are
                ' written.
                UserAvailUpdate.DB.SaveObjectTwoProperties(uau, uauprop.Break_Parent, uauprop.BreakStatus)
            Catch ex As Exception
                ADebug.DebugBase.Current?.WriteEX("", ex)
            End Try
        End Sub
        ''' <summary>
        ''' Same deletes as DeletAllMessagesonStartup, but any exception is swallowed.
        ''' </summary>
        Public Sub DeletAllmessages() Implements IUserSaver.DeletAllmessages
            Try
                CurrentMessage.DB.DeleteAll()
                UserAvailCM.DB.DeleteAll()
            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' saves the user availables available services  , also saves the user and may set the userAvailable to a pending user if noiuser
        ''' nad a tuarget user or a scheduleUser login .. 
        ''' </summary>
        ''' <param name="ua"></param>
        Public Sub SaveUAFromLoginstatus(status As LoginStatus, ua As UserAvailable, uau As UserAvailUpdate,
                                         UacmList As List(Of UserAvailCM)) Implements IUserSaver.SaveUAFromLoginstatus
            Dim sta = status
            ' The status decides which fields are written. NotificationChanged shares the first
            ' case's value; LoginPending, LoginFailed, AttandantAvaibleFalse and any status not
            ' listed write nothing.
            Select Case sta
                Case LoginStatus.AttendantNotFound, LoginStatus.Usersync, LoginStatus.ScheduledLogin
                    UserAvailable.DB.SaveObjectTwoProperties(ua, uaprop.NotifyEvents, uaprop.NotifyGroups)
                    UserAvailUpdate.DB.SaveObjectOneProperty(uau, UserAvailUpdate.Prop.LoginStatus)
                Case LoginStatus.ZoneChanged, LoginStatus.ConnectionLost
                    UserAvailable.DB.SaveObjectOneProperty(ua, uaprop.Zones)
                    UserAvailUpdate.DB.SaveObjectOneProperty(uau, UserAvailUpdate.Prop.LoginStatus)
                Case LoginStatus.DevicesChanged
                    UserAvailable.DB.SaveObjectTwoProperties(ua, uaprop.ServiceDevice_Parent, uaprop.ServiceDevice2_ID)
                    UserAvailUpdate.DB.SaveObjectOneProperty(uau, UserAvailUpdate.Prop.LoginStatus)
                Case LoginStatus.NotificationChanged
                Case LoginStatus.TargetUserInit
                    UserAvailUpdate.DB.SaveObjectOneProperty(uau, UserAvailUpdate.Prop.LoginStatus)
                Case LoginStatus.LoggedinViaControl
                    UserAvailUpdate.DB.SaveObjectOneProperty(uau, UserAvailUpdate.Prop.LoginStatus)

                ' Order: update record set to LoginPending, devices released, the user available
                ' deleted with its links, then each listed message has its escalation and user
                ' columns rewritten. A new message is logged but still saved.
                Case LoginStatus.LoggedoutByUser
                    Try
                        Dim nmu = ua.NMUser_Parent
                        UserAvailUpdate.DB.SaveUserLoggedoutPending(nmu, LoginStatus.LoginPending)
                        ' Devices are released through uau's user, while the pending status above
                        ' uses ua's user.
                        ServiceDevice.DB.ClearAllDeviceUsers(uau.NMUser_Parent)
                        UserAvailable.DB.Delete(ua)
                        UserAvailCM.DB.DeletAllFromUA(ua)
                        For Each uacm In UacmList
                            Dim cm = uacm.CurrentMessage_Parent
                            If cm.IsNew Then
                                ADebug.DebugBase.Current?.DebugWrite("found new cm before clearing user logout " + cm.DebugName)
                            End If
                            CurrentMessage.DB.SaveObjectTwoProperties(cm, cmprop.Escalation_Parent, cmprop.UserAvailable_Parent)
                        Next
                    Catch ex As Exception
                        ADebug.DebugBase.Current?.WriteEX("", ex)
                    End Try

                Case LoginStatus.LoginPending, LoginStatus.LoginFailed, LoginStatus.AttandantAvaibleFalse
                Case Else
            End Select
        End Sub

        ''' <summary>
        ''' Always saves the user available first. It is then deleted only when flagged to log out
        ''' after the call and holding no current messages, and the logout runs only if Delete
        ''' returns True.
        ''' </summary>
        Public Sub SaveRemovedFromCall(ua As UserAvailable) Implements IUserSaver.SaveRemovedFromCall
            UserAvailable.DB.SaveObject(ua)
            If ua.Log_Out_After_Call AndAlso Not ua.HasCurrentMessages Then
                If UserAvailable.DB.Delete(ua) Then LogoutUAUorPending(ua.NMUser_Parent, LoginStatus.LoginPending)
            End If
        End Sub
        ''' <summary>
        ''' Full saves with no extra checks; the same applies to SaveEvent below.
        ''' </summary>
        Public Sub SaveCycle(scy As ScheduleCycle) Implements Interfaces.IScheduledEventSaver.SaveCycle
            ScheduleCycle.DB.SaveObject(scy)
        End Sub
        Public Sub SaveEvent(sev As ScheduledEvent) Implements Interfaces.IScheduledEventSaver.SaveEvent
            ScheduledEvent.DB.SaveObject(sev)
        End Sub
        Public Sub SaveUserAvailableIMStatus(ua As UserAvailable) Implements Interfaces.IMessageSaver.SaveUserAvailableIMStatus
            ' Writes only the IM status and online columns; the list version below applies this to
            ' each entry.
            UserAvailable.DB.SaveObjectwithProps(ua, uaprop.IMStatus, uaprop.IsOnline)
        End Sub

        Public Sub SaveUserAvailableIMStatuslist(lst As List(Of UserAvailable))
            For Each ua As UserAvailable In lst
                UserAvailable.DB.SaveObjectwithProps(ua, uaprop.IMStatus, uaprop.IsOnline)
            Next
        End Sub
        Public Sub UpdateCallsReceivedandSave(ua As UserAvailable) Implements Interfaces.IMessageSaver.UpdateCallsReceivedandSave
            ' Increments in memory before writing only that column, e.g. 4 becomes 5 both in
            ' memory and in storage.
            ua.CallsReceived += 1
            UserAvailable.DB.SaveObjectOneProperty(ua, uaprop.CallsReceived)
        End Sub
        ''' <summary>
        ''' Each argument may be Nothing and is then skipped; the user link is deleted rather than
        ''' saved.
        ''' </summary>
        Public Sub SaveMessageandUserAfterClear(ua As UserAvailable, cm As CurrentMessage, md As MessageData, uacm As UserAvailCM) Implements IUserSaver.SaveMessageandUserAfterClear
            If ua IsNot Nothing Then
                UserAvailable.DB.SaveObject(ua)
            End If
            If cm IsNot Nothing Then
                CurrentMessage.DB.SaveObject(cm)
            End If
            If md IsNot Nothing Then
                MessageData.DB.SaveObject(md)
            End If
            If uacm IsNot Nothing Then UserAvailCM.DB.Delete(uacm)
        End Sub
        Public Sub SaveOnlineStatus(ua As UserAvailable) Implements IUserSaver.SaveOnlineStatus
            ' Writes only the online flag.
            UserAvailable.DB.SaveObjectOneProperty(ua, uaprop.IsOnline)
        End Sub

    End Class

End Class
