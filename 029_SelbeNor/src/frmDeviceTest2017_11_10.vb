' Runs a test form that sends a typed message to the bound ServiceDevice, either through the
' background service or straight over a connection. On load it picks the connection: for pager
' devices, a lookup when more than one pager setting exists; otherwise the single NMConnection for
' the device's target. A 500 ms timer polls the Windows service through SVCHandler, and
' setenableds turns the toolbar buttons on or off from that status and the connection state.
' SendMessage saves a CustomMessage row when the service is in use, and otherwise hands the text
' to Sendthread, which sends on a worker thread and then writes "EndSend".
Imports DAL.OBJ
Imports DevExpress.XtraBars
Imports ServiceFuncs._Connections.Targets.After_2017_11_12
Imports NMLogic
Imports DebugSettings
Imports SQLLib
Imports NMApp

Partial Class frmDeviceTest2017_11_10
    Inherits ADebug.DelegateForm

    ''' <summary>
    ''' When True, the form acts as if the service were running: isConnectionrequired returns False,
    ''' and SendMessage saves a database row instead of starting the send thread.
    ''' </summary>
    Private IS_SVC_RUNNING_SIM As Boolean = False

    ''' <summary>
    ''' Worker thread that sends one message directly over the form's connection, so the UI thread
    ''' does not block during the send.
    ''' </summary>
    Private Class Sendthread
        Inherits CR.ThreadClasses.SafeNewThread

        Private _parent As frmDeviceTest2017_11_10

        ''' <summary>
        ''' Message text taken on the UI thread before the thread starts.
        ''' </summary>
        Friend MessageText As String

        Public Sub New(parent As frmDeviceTest2017_11_10)
            _parent = parent
            ' Uses the same shared debugger instance the form assigns to its Debugger property in
            ' the constructor.
            Writer = NMApp.Debugging.ServerDebugger.This
        End Sub

        Protected Overrides Sub OnStart()
            MyBase.OnStart()
        End Sub


        Protected Overrides ReadOnly Property Name As String
            Get
                Return "Device Test"
            End Get
        End Property

        ''' <summary>
        ''' Reads the form's connection and cached service status from the worker thread. CurStat is
        ''' checked again here, so if the last poll moved to Use_Service after the click, nothing is
        ''' sent, but "EndSend" is still written.
        ''' </summary>
        Protected Overrides Sub WorkerFunction()
            With _parent
                ' Turned on before sending so the connection logs every message of this test send.
                ._con.LogAllMessages = True
                Dim dev = .GetDev
                If ._SVCHandler.CurStat <> CpStatus.Use_Service Then
                    Dim nmo As New NMLogic.LogicServiceFuncs.OutputObject(dev, MessageText)
                    ' The device's primary key is converted with CInt, so a key that is not
                    ' numeric or exceeds the Integer range throws here.
                    nmo.DeviceId = CInt(dev.PrimaryKey)
                    ._con.SendMessage(nmo)

                End If
            End With
            If Not Writer Is Nothing Then
                ' ShowMessage on the form watches for this exact text to re-enable the Send
                ' button.
                Writer.DebugWrite("EndSend")

            End If


            ' Flags the base thread as stopped once its single send pass is over.
            IsStoppedorShuttingDown = True

        End Sub

        Protected Overrides Sub OnStop()
            MyBase.OnStop()
        End Sub

    End Class
    ''' <summary>
    ''' Handles all service related logic
    ''' </summary>
    Private Class SVCHandler


        ''' <summary>
        ''' Stays Nothing if Load failed to create it; refreshNM then throws inside its Try and the
        ''' status becomes Connection_Not_Found.
        ''' </summary>
        Private _scNM As ServiceProcess.ServiceController


        Private _CurStat As CpStatus = CpStatus.Service_Not_Running

        ReadOnly Property CurStat As CpStatus
            Get
                Return _CurStat
            End Get
        End Property

        ''' <summary>
        ''' Maps the controller state to CpStatus and caches it in CurStat. Any state other than
        ''' Stopped, such as Running, StartPending or Paused, counts as Use_Service. A missing
        ''' controller or a failed query gives Connection_Not_Found.
        ''' </summary>
        Friend Function GetServiceStatus() As CpStatus
            Dim stat As ServiceProcess.ServiceControllerStatus

            If refreshNM(stat) = True Then
                If stat <> ServiceProcess.ServiceControllerStatus.Stopped Then
                    _CurStat = CpStatus.Use_Service
                Else
                    _CurStat = CpStatus.Service_Not_Running
                End If
            Else
                _CurStat = CpStatus.Connection_Not_Found
            End If
            Return _CurStat
        End Function

        ''' <summary>
        ''' Returns False instead of throwing when the controller is Nothing or the service cannot
        ''' be queried. Refresh is needed because ServiceController caches Status between reads.
        ''' </summary>
        Private Function refreshNM(ByRef stat As System.ServiceProcess.ServiceControllerStatus) As Boolean
            Try

                _scNM.Refresh()
                stat = _scNM.Status


                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Sub New()

        End Sub

        Friend Sub Load()
            Try
                ' The service name comes from the app settings; any failure here is swallowed and
                ' leaves _scNM as Nothing.
                _scNM = New ServiceProcess.ServiceController(NMApp.Settings.SelbeNorServiceName)
            Catch ex As Exception

            End Try
        End Sub

        Friend Sub Unload()
            If _scNM IsNot Nothing Then
                _scNM.Dispose()
                _scNM = Nothing
            End If
        End Sub
    End Class

    ''' <summary>
    ''' The member names also feed the status bar caption, with underscores shown as spaces.
    ''' </summary>
    Private Enum CpStatus As Integer
        Use_Service = 1
        Service_Not_Running = 3
        Connection_Not_Found = 4
    End Enum

    ''' <summary>
    ''' Never read in this form; setconnection calls the shared GetNewConnection directly.
    ''' </summary>
    Private ConFinder As New NotifyConnectionTargetFinder
    Private _con As NMLogic.LogicServiceFuncs.IOutputConnectionBuild
    Private _SVCHandler As New SVCHandler()

    ''' <summary>
    ''' A single thread object, created with the form, is reused for every direct send.
    ''' </summary>
    Private _SendThread As New Sendthread(Me)

    Private _Debugger As IDebugWriter


    Public Sub New(ByVal dev As ServiceDevice)


        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.ServiceDeviceBindingSource.DataSource = dev
        Me.Debugger = NMApp.Debugging.ServerDebugger.This
    End Sub


    Protected Overrides Sub ShowMessage(ByVal msg As String)
        Me.ListBox1.Items.Add(msg)
        ' "EndSend" is the text Sendthread writes to the shared debugger after a direct send.
        If msg = "EndSend" Then
            Me.barSendmessage.Enabled = True
        End If
    End Sub

    Private Sub frmDeviceTest2017_11_10_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        _SVCHandler.Unload()
    End Sub

    Private Sub frmDeviceTest2017_11_10_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Logging is turned off before the connection closes, so messages raised during Close do
        ' not reach the closing form's list.
        Me.AllowLog = False

        If _con IsNot Nothing Then
            _con.Close()
        End If

    End Sub

    ''' <summary>
    ''' Set the enableds
    ''' </summary>
    Private Sub frmDeviceTest2017_11_10_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Routes the shared debugger's output to this form, where ShowMessage adds it to ListBox1.
        Me.Debugger.DelegateForm = Me


        _SVCHandler.Load()


        Dim sd As ServiceDevice = Me.GetDev
        Dim nt = NMApp.DeviceHelper.GetConnectionTargets(sd.DeviceType)
        Dim blSHow As Boolean
        ' Pager devices can have several connection settings to choose from; every other target
        ' uses the one NMConnection stored for it.
        If nt = NMApp.ConnectionTargets.Pager Then

            Me.NMConnectionBindingSource.DataSource = New List(Of NMConnection)
            GetPagerConnections(sd, blSHow)
            Me.nmLookup.Visible = blSHow
            Me.lbconnection.Visible = blSHow
        Else
            Dim nmcon As NMConnection = NMConnection.DB.GetOneNMConnection(nt)
            setconnection(nmcon)
            Me.nmLookup.Visible = False
            Me.lbconnection.Visible = False
        End If

        ' Sets the buttons and caption once right away, so the state is correct before the first
        ' timer tick 500 ms later.
        refreshEnableds()
        Me.Timer1.Interval = 500
        Me.Timer1.Enabled = True
        Me.AllowLog = True

    End Sub
    ''' <summary>
    ''' Set the connection
    ''' </summary>
    Private Sub setconnection(ByVal nmcon As DAL.OBJ.NMConnection)

        ' A Nothing argument leaves the current connection in place and only refreshes the
        ' buttons.
        If nmcon IsNot Nothing Then
            If _con IsNot Nothing Then
                ' Closes the previous connection before replacing it, so it is not left open when
                ' a new one is chosen in the lookup.
                _con.Close()
            End If
            ' The connection is built for the FakeDevice target, then given its settings from
            ' nmcon.
            _con = NotifyConnectionTargetFinder.GetNewConnection(nmcon, NMApp.ConnectionTargets.FakeDevice)
            _con.BuildConGetSettings(nmcon)
            If _con IsNot Nothing Then
                _con.Debugger = Me.Debugger
            End If
        End If
        refreshEnableds()
    End Sub

    Private Function GetDev() As ServiceDevice
        Return CType(Me.ServiceDeviceBindingSource.DataSource, ServiceDevice)
    End Function

    ''' <summary>
    ''' Setupss the dataabound viwe
    ''' </summary>
    Private Sub GetPagerConnections(ByVal sd As ServiceDevice, ByRef bshowlookup As Boolean)

        Dim ll As New List(Of NMConnection)
        Dim pcons As List(Of PagerConSetting) = PagerConSetting.DB.Getall
        ' With two or more settings, the user picks one in the lookup. With exactly one, it is
        ' applied directly. With none, _con stays Nothing and setenableds shows Connection Not
        ' Found.
        If pcons.Count > 1 Then
            For Each p In pcons

                ' Sets each connection's back-reference to its pager setting so the setting
                ' travels with the NMConnection bound to the lookup.
                p.NMConnection_Parent.PagerConSetting_Parent = p
                ll.Add(p.NMConnection_Parent)

            Next
            Me.NMConnectionBindingSource.DataSource = ll
            If ll.Count > 0 Then
                ' Preselects the first connection on the device. Example: three pager settings
                ' give three lookup rows, with the first one selected.
                sd.NMConnection_Parent = ll(0)
            End If

            ' Sizes the drop-down to the list so every connection is visible without scrolling.
            Me.nmLookup.Properties.DropDownRows = ll.Count
            bshowlookup = True
        Else
            If pcons.Count > 0 Then
                setconnection(pcons(0).NMConnection_Parent)
            End If

            bshowlookup = False
        End If


    End Sub

    Private Sub setenableds()
        setenableds(_SVCHandler.CurStat)
    End Sub
    ''' <summary>
    ''' Three cases: no connection enables only Exit; a send that needs no open port enables Send
    ''' and disables both port buttons; otherwise Open and Close toggle with IsConnected, and Exit
    ''' is allowed only while closed.
    ''' </summary>
    Private Sub setenableds(ByVal stat As CpStatus)
        If Me._con Is Nothing Then
            ' Overrides the caption status only; the cached CurStat in SVCHandler is unchanged.
            stat = CpStatus.Connection_Not_Found
            Me.BarOpenPort.Enabled = False
            Me.barCloseComport.Enabled = False
            Me.barSendmessage.Enabled = False
            Me.barExit.Enabled = True


        ElseIf Not Me.isConnectionrequired(stat) Then
            Me.barSendmessage.Enabled = True
            Me.BarOpenPort.Enabled = False
            Me.barCloseComport.Enabled = False
            Me.barExit.Enabled = True

        Else

            Me.barCloseComport.Enabled = _con.IsConnected
            Me.BarOpenPort.Enabled = Not _con.IsConnected
            Me.barSendmessage.Enabled = _con.IsConnected
            Me.barExit.Enabled = Not _con.IsConnected
        End If

        ' Example: Service_Not_Running is shown as "Service Not Running".
        Me.BarStatus.Caption = stat.ToString.Replace("_", " ")
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        refreshEnableds()
    End Sub
    ''' <summary>
    ''' Polls the service again on every call, unlike the parameterless setenableds, which reuses
    ''' the last cached status.
    ''' </summary>
    Private Sub refreshEnableds()
        Dim stat As CpStatus = _SVCHandler.GetServiceStatus


        setenableds(stat)

    End Sub



    ''' <summary>
    ''' Return true if the send method requires the connection be open
    ''' </summary>
    Private ReadOnly Property isConnectionrequired(ByVal stat As CpStatus) As Boolean

        Get
            ' Only called after setenableds has checked that _con is not Nothing, since _con.NMCon
            ' is dereferenced here.
            If _con.NMCon.Target = NMApp.ConnectionTargets.FakeDevice Then
                Return False
            ElseIf stat = CpStatus.Use_Service Then
                Return False
            ElseIf IS_SVC_RUNNING_SIM Then
                Return False
            Else

                Return True
            End If
        End Get
    End Property

    Private Sub nmLookup_EditValueChanged(sender As Object, e As System.EventArgs) Handles nmLookup.EditValueChanged
        Me.nmLookup_EditValueChanged(Me.nmLookup.EditValue)
    End Sub

    Private Sub BarOpenPort_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarOpenPort.ItemClick
        OpenPort()
    End Sub

    Private Sub barCloseComport_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barCloseComport.ItemClick
        If _con IsNot Nothing Then
            _con.Close()
            setenableds()
        End If
    End Sub

    Private Sub barSendmessage_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSendmessage.ItemClick
        SendMessage()

    End Sub

    Private Sub barExit_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick

        Me.Close()

    End Sub

    Public Property Debugger As IDebugWriter
        Get
            Return _Debugger
        End Get
        Set(value As IDebugWriter)
            _Debugger = value
        End Set
    End Property


    ''' <summary>
    ''' Sends a message, through the service when it is running, otherwise directly
    ''' </summary>
    Public Sub SendMessage()
        ' Uses the status cached by the last timer poll, not a fresh query.
        If _SVCHandler.CurStat = CpStatus.Use_Service Or Me.IS_SVC_RUNNING_SIM Then
            If Not _con Is Nothing Then
                If Not _con.NMCon Is Nothing Then
                    Dim sd As ServiceDevice = Me.GetDev
                    ' With the service in use, the message is only recorded as a CustomMessage row
                    ' marked not completed, addressed to the device's name and address; this
                    ' method sends nothing over the connection itself.
                    Dim cust As New DAL.OBJ.CustomMessage
                    With cust
                        .NMConnection_Parent = _con.NMCon
                        .MessageInfo = Me.tbMessage.Text
                        .LocationName = ""
                        .MessageCompleted = False
                        .DeviceName = sd.DeviceName
                        .DeviceAddress = sd.DeviceAddress
                    End With
                    CustomMessage.DB.SaveObject(cust)

                    Me.ListBox1.Items.Add("Sent Message to service")
                Else

                    Me.ListBox1.Items.Add("No nmconnection")
                End If
            Else
                Me.ListBox1.Items.Add("No Connection")
            End If
        Else
            ' The text is copied on the UI thread because the worker thread must not read the text
            ' box.
            Me._SendThread.MessageText = Me.tbMessage.Text
            Me._SendThread.start()
        End If

    End Sub
    ''' <summary>
    ''' Opens the port
    ''' </summary>
    Public Sub OpenPort()
        If _con IsNot Nothing Then
            ' Logging is enabled before Open so that messages produced while opening are logged
            ' too.
            _con.LogAllMessages = True
            _con.Open()

            Me.setenableds()
        End If
    End Sub
    ''' <summary>
    ''' Gets a new connection target and sets as con
    ''' </summary>
    Sub nmLookup_EditValueChanged(ByVal obj As Object)


        ' The type check uses Is, so only an exact NMConnection value is accepted; Nothing or any
        ' other type skips the switch but still refreshes the buttons.
        If obj IsNot Nothing AndAlso obj.GetType Is GetType(NMConnection) Then
            Dim nm As NMConnection = Me.nmLookup.EditValue
            If nm IsNot Nothing Then
                setconnection(nm)

            End If

        End If
        refreshEnableds()


    End Sub


End Class
