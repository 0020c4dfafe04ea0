' Turns each kind of outgoing notification into an IOutPutMessage and sends it through whatever
' output connections that message resolves, recording an output activity per connection. Every
' BuildandPage overload and BuildAlertMessage only wraps its arguments and funnels into BuildPage,
' so sending, logging and the attendant save are all decided in one place. GetNewConnection picks
' the connection class for a target. The other members act over the shared connection collections
' (_lst, _dictConPK, _dictSD, _dictConTargetTypes) to open, close, report status, refresh devices
' and drive heartbeats through ConHeartBeat.
Imports DebugSettings
Imports DORMERIX.Dicts
Imports DAL.OBJ
Imports NMApp
Imports ServiceFuncs._Connections.Targets.Dect
Imports NMLogic.LogicServiceFuncs
Imports ServiceFuncs._Connections.Targets.Mobile
Imports ServiceFuncs._Connections.Targets
Imports NMLogic
Imports NMLogic.Loggers
Imports ServiceFuncs._Connections
Imports ServiceFuncs._Connections.TwoWay.IServ
Imports NMApp.Devices
Imports NMApp.AppLogging

Namespace _Connections.Targets.After_2017_11_12
Public Class NotifyConnectionTargetFinder
    Inherits TargetFinderBase
    Implements DAL.OBJ.IPager
    ''' <summary>
    ''' Backing field for Logger; Init sets it after passing the same logger to the base.
    ''' </summary>
    Dim _Logger As IDebugBase

    ''' <summary>
    ''' The single send path. The description is built first so every log line below can name the
    ''' call, attendant and type even when nothing is sent.
    ''' </summary>
    Private Sub BuildPage(iom As IOutPutMessage)
        Dim desc As String = DescribeOutput(iom)
        Dim lst As List(Of IOutputConnectionBuild)
        Dim om As OutputObject
        If _service.SendPagerMessages Then
            lst = iom.GetConnectionList(Me)

            'nothing is sent when the list comes back empty or Nothing. Left
            'alone, that sends no alert, warns no attendant and logs nothing,
            'so a missing or dangling device connection is invisible. Say so.
            If lst Is Nothing OrElse lst.Count = 0 Then
                DF.DebugWrite("OUTPUT_NO_TARGET " & desc & " - GetConnectionList returned no output connection, so NOTHING WAS SENT. The call is assigned and the attendant will not be alerted on this path.")
                Try
                    AppLogger.Inst.Log(AppLogLevel.WarningL, "Output",
                        "Nothing was sent: no output connection could be resolved. " & desc,
                        {"Escalation", "Message", "Device"},
                        "The attendant was assigned this call, but no connection was found to reach them, so no alert left the server.
Nothing failed - there was nowhere to send to, which is why this produced no error until now.
Check the device is still allocated to a connection and that the connection still exists.")
                Catch
                End Try
            Else

                For Each con In lst
                    ' A Nothing output object only skips this connection; the loop carries on with
                    ' the rest of the list.
                    om = iom.GetOutputObject(con)
                    If om Is Nothing Then
                        DF.DebugWrite("OUTPUT_NO_OBJECT " & desc & " connection=" & DescribeCon(con) & " - GetOutputObject returned Nothing, so nothing was sent on this connection. The remaining connections ARE still attempted.")
                        Continue For
                    End If
                    ' Only when the output object has no device address of its own does it fall
                    ' back to the device the connection carries.
                    If con.SdSend IsNot Nothing AndAlso om.deviceaddress = "" Then
                        om.ServiceDevice = con.SdSend
                    End If

                    ' Only a connected connection sends; a disconnected one just writes a debug
                    ' line, naming the device when an NMConnection is present.
                    If con.IsConnected Then
                        con.SendMessage(om)
                    Else
                        If con.NMCon IsNot Nothing Then
                            DF.DebugWrite(con.NMCon.DeviceName & "Not connected" & om.DeviceName & " " & om.msg)

                        Else
                            'an output connection (or a corrupt entry in the list) which is
                            'disconnected and carries no NMConnection. without a name the
                            'disconnection is invisible, we do not even know what stopped
                            DF.DebugWrite("OUTPUT_NOT_CONNECTED " & desc & " connection=" & DescribeCon(con) & " - reports not connected and carries no NMConnection, so nothing was sent and nothing named it until now.")
                        End If
                    End If
                    ' Runs for every connection that reached this point, sent or not, so the
                    ' activity log also records outputs on disconnected connections.
                    logsend(om.msg, con, om.deviceaddress, iom.msgoutType)
                Next
            End If
        Else
            DF.DebugWrite(iom.GetMessage & " page not sent")

        End If
        ' Runs whether or not anything was sent, including when SendPagerMessages is off, so the
        ' attendant's received count is saved on every path.
        If iom.Ua IsNot Nothing Then
            DataBaseSaver.ServiceSaver.Inst.UpdateCallsReceivedandSave(iom.Ua)

        End If

    End Sub

    ''' <summary>
    ''' Builds a message of that given type based on iom of the connection.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub BuildandPage(esc As DAL.OBJ.Escalation, ua As DAL.OBJ.UserAvailable, cm As DAL.OBJ.CurrentMessage, msgoutType As OutMessageType) Implements DAL.OBJ.IPager.BuildandPage
        Dim iom As New QueuedOutPutMessage(esc, ua, cm, msgoutType)
        BuildPage(iom)
    End Sub
    ''' <summary>
    ''' Like the other overloads, this builds the matching message type and leaves connection lookup
    ''' and sending to BuildPage.
    ''' </summary>
    Public Sub BuildandPage(sd As DAL.OBJ.ServiceDevice, msg As String, target As ConnectionTargets) Implements DAL.OBJ.IPager.BuildandPage
        Dim iom As New SDMesssage(sd, msg, target)
        BuildPage(iom)
    End Sub
    Public Sub BuildandPage(csm As DAL.OBJ.CustomMessage, ua As DAL.OBJ.UserAvailable) Implements DAL.OBJ.IPager.BuildandPage
        Dim iom As New CSMesssage(csm, ua)
        BuildPage(iom)
    End Sub
    Public Sub BuildandPage(esc As DAL.OBJ.Escalation, ua As DAL.OBJ.UserAvailable, cm As DAL.OBJ.CurrentMessage) Implements DAL.OBJ.IPager.BuildandPage
        Dim iom As New StandardCurrentMessage(esc, ua, cm)

        BuildPage(iom)
    End Sub
    Public Sub BuildandPage(ua As DAL.OBJ.UserAvailable, msgstring As String, msgoutType As OutMessageType) Implements DAL.OBJ.IPager.BuildandPage

        Dim iom As New OtherMessage(ua, msgstring, msgoutType)
        BuildPage(iom)

    End Sub


    ''' <summary>
    ''' Not part of IPager; the notify count travels inside the AlertMessage, and the send goes
    ''' through BuildPage like the overloads.
    ''' </summary>
    Public Sub BuildAlertMessage(cm As CurrentMessage, notifycount As Integer)

        Dim iom As New AlertMessage(cm, notifycount)
        BuildPage(iom)
    End Sub

    ''' <summary>
    ''' A short human readable line describing an output message ( the call id, the
    ''' message type and the attendant ), used to name in the log what a Nothing or
    ''' disconnected output connection was doing when the output was lost.
    ''' </summary>
    ''' <param name="iom">The output message. May be Nothing.</param>
    ''' <returns>A short description, never Nothing.</returns>
    Private Shared Function DescribeOutput(iom As IOutPutMessage) As String
        ' Output looks like "[42] attendant=A type=X" for a StandardCurrentMessage with a call, or
        ' "[OtherMessage] attendant=(none) type=X" otherwise.
        Dim desc As String = ""
        Try
            'a StandardCurrentMessage has a call and a device. name the call. every other
            'type is still described by the message type alone
            Dim scm = TryCast(iom, StandardCurrentMessage)
            If scm IsNot Nothing AndAlso scm.CmForLogging IsNot Nothing Then
                desc &= "[" & scm.CmForLogging.CallId & "]"
            Else
                desc &= "[" & iom.GetType().Name & "]"
            End If
            If iom.Ua IsNot Nothing Then
                desc &= " attendant=" & iom.Ua.NMUserName
            Else
                desc &= " attendant=(none)"
            End If
            desc &= " type=" & iom.msgoutType.ToString()
        Catch ex As Exception
            ' Keeps whatever text was built before the failure, so BuildPage always gets a string
            ' and is never stopped by its description.
            desc &= " (could not describe output: " & ex.Message & ")"
        End Try
        Return desc
    End Function

    ''' <summary>
    ''' A name for an output connection, safe against the connection being Nothing or
    ''' carrying no NMConnection. Used to name in the log exactly which connection
    ''' could not be reached.
    ''' </summary>
    ''' <param name="con">The output connection. May be Nothing.</param>
    ''' <returns>A short description, never Nothing.</returns>
    Private Shared Function DescribeCon(con As IOutputConnectionBuild) As String
        ' Checked in this order so a Nothing connection is never dereferenced and the device name
        ' is preferred over the type name.
        Try
            If con Is Nothing Then
                Return "(nothing)"
            ElseIf con.NMCon IsNot Nothing Then
                Return con.NMCon.DeviceName
            Else
                Return con.GetType().Name & " (no NMConnection)"
            End If
        Catch ex As Exception
            Return "(could not describe connection: " & ex.Message & ")"
        End Try
    End Function

    Public Sub New()
        MyBase.New()

    End Sub
    Public Sub New(service As ServiceBase)
        MyBase.New(service)

    End Sub


    ''' <summary>
    ''' The NMConnection's own Target overrides the optional argument; the EMail default only
    ''' matters when nmcon is Nothing, which yields an EMailBuilderConnection built on Nothing.
    ''' </summary>
    Public Shared Function GetNewConnection(nmcon As NMConnection, Optional target As ConnectionTargets = ConnectionTargets.EMail) As IOutputConnectionBuild
        If nmcon IsNot Nothing Then
            target = nmcon.Target
        End If
        Dim newcon As IOutputConnectionBuild

        Select Case target
            Case ConnectionTargets.Pager
                newcon = New NewPagerConnection(nmcon)
            Case ConnectionTargets.Sms
                ' An SMS connection without its settings is not created at all; the caller gets
                ' Nothing.
                If Not NewYearstarCon.HasNeosettings(nmcon) Then
                    Return Nothing
                End If
                newcon = New NewYearstarCon(nmcon)
            Case ConnectionTargets.Dect
                ' A Dect protocol not listed here leaves newcon unassigned, so the function
                ' returns Nothing for it.
                Select Case nmcon.DectProtocolType
                    Case DectProtocolTypes.KirkDect4080
                        newcon = New ServiceFuncs._Connections.Targets.Dect.KirkDectConnection(nmcon)
                    Case DectProtocolTypes.IServ
                        newcon = New ServiceFuncs._Connections.TwoWay.IServ.IServConnection(nmcon)
                    Case DectProtocolTypes.AscomAorell
                        newcon = New ServiceFuncs._Connections.Targets.Dect.AscomConnection(nmcon)

                End Select
            Case ConnectionTargets.EMail
                newcon = New EMailBuilderConnection(nmcon)
            Case ConnectionTargets.ClientApp
                newcon = New ServiceFuncs._Connections.Targets.Mobile.WebclientMobileConnection(nmcon)
            Case ConnectionTargets.NmWeb
                newcon = New NMWebOutputConnection(nmcon)
            Case ConnectionTargets.Custom
                newcon = New IPOutPutConnection(nmcon)
            Case Else
                Return Nothing
        End Select
        Return newcon
    End Function
    ''' <summary>
    ''' Each heartbeat entry gets the device list for its own connection's target; targets absent
    ''' from the dictionary leave that connection's status unchanged.
    ''' </summary>
    Public Sub UpdateOnlineStatus(dict As Dictionary(Of ConnectionTargets, List(Of ISDevicInfo)))
        For Each heartBeat In _dictConPK.Values
            Dim con = heartBeat.Con
            If con IsNot Nothing Then
                Dim tn = heartBeat.Con.NMCon.Target
                If dict.ContainsKey(tn) Then
                    Dim ldevices = dict.Item(tn)
                    con.UpdateOnlineStatus(ldevices)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Gathers one ConnectionList per connection, dropping connections that return Nothing, so the
    ''' result can be shorter than _lst but is never Nothing.
    ''' </summary>
    Public Function GetConnectionList() As List(Of DAL.ConnectionList)
        Dim lstlst As New List(Of DAL.ConnectionList)
        Dim con As DAL.ConnectionList
        For Each common As IOutputConnectionBuild In _lst

            con = common.GetConnectionList()
            If con IsNot Nothing Then
                lstlst.Add(con)
            End If
        Next
        Return lstlst

    End Function

    ''' <summary>
    ''' Both overloads write the same activity; they differ only in whether the device name is read
    ''' from an IDeviceData or passed directly.
    ''' </summary>
    Private Sub logsend(msg As String, con As IOutputConnectionBuild, dev As IDeviceData, omType As OutMessageType)

        ActivityCreator.Inst.CreateOutputActivity(msg, Now, con.NMCon, dev.Name, omType)

    End Sub
    Private Sub logsend(msg As String, con As IOutputConnectionBuild, DeviceName As String, omType As OutMessageType)

        ActivityCreator.Inst.CreateOutputActivity(msg, Now, con.NMCon, DeviceName, omType)

    End Sub
    ''' <summary>
    ''' Mirrors the service flag; BuildPage reads _service.SendPagerMessages directly rather than
    ''' this property.
    ''' </summary>
    Private ReadOnly Property SendPagerMessages
        Get
            Return _service.SendPagerMessages
        End Get
    End Property
    Public Overrides Sub Init(newLogger As IDebugBase)
        MyBase.Init(newLogger)
        Me.Logger = newLogger
    End Sub


    ''' <summary>
    ''' Rebuilds the device dictionary that GetDeviceBytag searches, so tag lookups see devices
    ''' added since the last build.
    ''' </summary>
    Public Sub Refresh()
        BuildDeviceDictionary()
    End Sub


    ''' <summary>
    ''' Linear scan returning the first device whose TAGID matches exactly, or Nothing when none
    ''' does.
    ''' </summary>
    Public Function GetDeviceBytag(tagid As String) As ServiceDevice
        For Each sd In _dictSD.Values
            If sd.TAGID = tagid Then
                Return sd
            End If
        Next
        Return Nothing

    End Function


    Public Property Logger As IDebugBase
        Get
            Return _Logger
        End Get
        Set(value As IDebugBase)
            _Logger = value
        End Set
    End Property

    ''' <summary>
    ''' Disabled connections are skipped, both here and in CloseAll, so they are never opened or
    ''' closed by these calls.
    ''' </summary>
    Public Sub OpenAll()
        For Each con In _lst
            If con.NMCon.Enabled Then
                con.Open()
            End If
        Next

    End Sub

    Public Sub CloseAll()
        For Each con In _lst
            If con.NMCon.Enabled Then
                con.Close()
            End If
        Next

    End Sub
    ''' <summary>
    ''' con starts as Nothing, so the property returns Nothing unless TryGetFirstValue finds a Dect
    ''' entry and sets it.
    ''' </summary>
    Public ReadOnly Property DectConnection As KirkDectConnection
        Get
            Dim con As KirkDectConnection = Nothing
            _dictConTargetTypes.TryGetFirstValue(ConnectionTargets.Dect, con)

            Return con
        End Get
    End Property
    Public ReadOnly Property SmsConnection As IOutputConnectionBuild
        Get
            Dim con As IOutputConnectionBuild = Nothing
            _dictConTargetTypes.TryGetFirstValue(ConnectionTargets.Sms, con)

            Return con
        End Get
    End Property
    ''' <summary>
    ''' The getter reports the first heartbeat entry's flag only; with an empty dictionary the loop
    ''' ends without a Return and VB yields False. The setter applies the value to every entry.
    ''' </summary>
    Public Property LogAllmessages As Boolean
        Get
            If _dictConPK IsNot Nothing Then
                For Each x In _dictConPK.Values
                    Return x.Con.LogAllMessages
                Next

            Else
                Return False
            End If

        End Get
        Set(value As Boolean)
            If _dictConPK IsNot Nothing Then
                For Each x In _dictConPK.Values
                    x.Con.LogAllMessages = value

                Next
            End If
        End Set
    End Property
    ''' <summary>
    ''' Passes the main-thread work to each connection in list order.
    ''' </summary>
    Public Sub HandleExtraStuffonMainThread()
        For Each con In _lst
            con.HandleExtraStuffonMainThread()
        Next

    End Sub
    ''' <summary>
    ''' Connections whose ShouldSendHeartBeat is False are never offered the timer check, so their
    ''' send time never advances.
    ''' </summary>
    Public Sub SendAllHeartBeatsIfTimeUP(dtnow As Date)
        For Each con In _dictConPK.Values
            If con.Con.ShouldSendHeartBeat Then
                con.SendIfTimeUp(dtnow)
            End If
        Next
    End Sub

End Class

''' <summary>
''' Pairs one connection with the time of its last heartbeat. The time starts at construction, so
''' the first heartbeat waits a full HeartbeatDelay.
''' </summary>
Public Class ConHeartBeat
    Public Sub New(parent As IOutputConnectionBuild)
        _Con = parent
    End Sub
    Public Property Con As IOutputConnectionBuild
    Dim _lastSendTime As Date = Now
    Public Function SendIfTimeUp(dtnow As Date) As Boolean
        ' Example: created at 10:00:00 with a 30 second delay, a check at 10:00:31 sends and
        ' resets the time to 10:00:31; a check at 10:00:20 returns False. The time is reset before
        ' sending, so a failed send still waits a whole delay before the next try.
        If dtnow > _lastSendTime + _Con.HeartbeatDelay Then
            _lastSendTime = dtnow
            Return _Con.SendHeartBeat
        End If
        Return False
    End Function

End Class
End Namespace
