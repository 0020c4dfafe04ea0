' Runs a device test screen: it picks an outbound connection for the form's device, opens and
' closes it, sends typed text on a background thread, and reads the state of a Windows service so
' the form can enable or disable its controls. Load must run first. It creates the service
' controller, chooses a connection from the database, and starts the form's timer. The form is
' reached only through IServiceTestForm. The connection in _con is shared by the port methods, the
' send thread and CreateCustomMessage. FormClosing closes that connection and disposes the service
' controller.
Imports ServiceFuncs
Imports NMLogic
Imports AldaZa
Imports DebugSettings

Public Class DevicesTestFunctions
    ''' <summary>
    ''' When True, the service counts as running in isConnectionrequired and IsServiceRunning;
    ''' nothing in this class sets it.
    ''' </summary>
    Private IS_SVC_RUNNING_SIM As Boolean = False
    Private ConFinder As New _Connections.Targets.After_2017_11_12.NotifyConnectionTargetFinder
    Private _con As NMLogic.LogicServiceFuncs.IOutputConnectionBuild
    Private _SVCHandler As New SVCHandler(Me)
    Private _SendThread As New Sendthread(Me)
    Private _frm As IServiceTestForm
    Private _Debugger As DebugSettings.IDebugWriter

    Public Sub New(ByVal frm As IServiceTestForm, ByVal dev As DAL.OBJ.ServiceDevice)
        _frm = frm
        _frm.Dev = dev
        ' Runs after the field initializers, so it replaces the debugger that the Sendthread
        ' constructor assigned.
        Debugger = NMApp.Debugging.ServerDebugger.This
    End Sub


    ''' <summary>
    ''' Reads _con.NMCon, so a connection must be set first. Returns False for an OutbutConn target,
    ''' for Use_Service, or when the simulation flag is on. For example, Service_Not_Running with
    ''' another target and the flag off gives True.
    ''' </summary>
    Default Public ReadOnly Property isConnectionrequired(ByVal stat As CpStatus) As Boolean
        Get
            If _con.NMCon.Target = NMApp.ConnectionTargets.OutbutConn Then Return False
            If stat = CpStatus.Use_Service Then
                Return False
            Else
                If IS_SVC_RUNNING_SIM Then
                    Return False
                Else
                    Return True
                End If
            End If
        End Get
    End Property

    Public Property Debugger As DebugSettings.IDebugWriter
        Get
            Return _Debugger
        End Get
        Set(ByVal value As DebugSettings.IDebugWriter)
            _Debugger = value
        End Set
    End Property


    Public Sub SendMessage()
        ' Copies the text before starting, so the worker sends what the form held at that moment.
        _SendThread.MessageText = _frm.MessageText
        _SendThread.start()
    End Sub

    Public Sub OpenPort()


        ' With no connection found, opening is a no-op.
        If _con Is Nothing Then
            Return
        End If

        _con.LogAllMessages = True
        _con.Open()
        ' Uses the handler's cached status, unlike refreshEnableds, which passes a fixed value.
        setenableds()
    End Sub


    Public Sub nmLookup_EditValueChanged(ByVal obj As Object)
        ' Only an NMConnection value changes the connection, and it is read again from
        ' LookupeditValue rather than from obj; any other value only refreshes the controls.
        If obj.GetType Is GetType(DAL.OBJ.NMConnection) Then
            Dim ncon As DAL.OBJ.NMConnection = _frm.LookupeditValue
            If ncon Is Nothing Then
                Return
            End If
            setconnection(ncon, False)
        End If
        Me.refreshEnableds()
    End Sub

    ''' <summary>
    ''' With bonload True, an existing connection is kept. Otherwise the old one is closed before it
    ''' is replaced, so only one stays open. A Nothing argument changes nothing but still refreshes
    ''' the controls.
    ''' </summary>
    Private Sub setconnection(ByVal nmcon As DAL.OBJ.NMConnection, ByVal bonload As Boolean)
        If Not nmcon Is Nothing Then
            If bonload Then
                If Not _con Is Nothing Then Return
            End If
            If Not _con Is Nothing Then
                _con.Close()
            End If
            ' This may return Nothing, which leaves _con empty and turns the port methods into
            ' no-ops.
            _con = ConFinder.GetNewConnection(nmcon, NMApp.ConnectionTargets.OutbutConn)
            If Not _con Is Nothing Then
                _con.BuildConGetSettings(nmcon)
                ' Passes this class's current debugger to the connection, so messages are written
                ' where the form logs.
                _con.Debugger = Me.Debugger
            End If
        End If
        Me.refreshEnableds()
    End Sub

    Private Sub setenableds()
        _frm.setenableds(_SVCHandler.CurStat, _con)

    End Sub

    Public Sub refreshEnableds()
        ' Always reports Service_Not_Running, whatever the handler last found.
        Dim stat As CpStatus = CpStatus.Service_Not_Running


        _frm.setenableds(stat, _con)
    End Sub

    ''' <summary>
    ''' With more than one pager setting, every setting's parent connection is listed and the lookup
    ''' is shown. With exactly one, that connection is set directly and the lookup is hidden. With
    ''' none, nothing is set. For example, three settings give a list of three and three dropdown
    ''' rows.
    ''' </summary>
    Private Sub GetPagerConnections(ByVal sd As DAL.OBJ.ServiceDevice, ByRef bshowlookup As Boolean)
        Dim NmConnectionList As New List(Of DAL.OBJ.NMConnection)
        Dim pgall As List(Of DAL.OBJ.PagerConSetting) = DAL.OBJ.PagerConSetting.DB.Getall()
        If pgall.Count > 1 Then
            For Each pg As DAL.OBJ.PagerConSetting In pgall
                ' Links each connection back to its setting, so a connection chosen from the
                ' lookup carries its pager setting.
                pg.NMConnection_Parent.PagerConSetting_Parent = pg
                NmConnectionList.Add(pg.NMConnection_Parent)
            Next
            _frm.NmConnectionList = NmConnectionList
            If NmConnectionList.Count > 0 Then
                ' Only the device's parent is set here; _con stays empty until
                ' nmLookup_EditValueChanged gets a selection.
                sd.NMConnection_Parent = NmConnectionList(0)
            End If
            _frm.SetlookupDropDownRows(NmConnectionList.Count)
            bshowlookup = True
        ElseIf pgall.Count > 0 Then
            setconnection(pgall(0).NMConnection_Parent, True)
            bshowlookup = False
        Else
            bshowlookup = False
        End If
    End Sub

    Public Sub Load()
        Debugger.DelegateForm = _frm
        ' Creates the service controller before anything asks for the service status.
        _SVCHandler.Load()

        Dim dev As DAL.OBJ.ServiceDevice = _frm.Dev
        ' The device type decides whether a pager list or a single stored connection is used.
        Dim conTarget As NMApp.ConnectionTargets = NMApp.DeviceHelper.GetConnectionTargets(dev.DeviceType)
        If conTarget = NMApp.ConnectionTargets.PagerAll Then
            _frm.NmConnectionList = New List(Of DAL.OBJ.NMConnection)
            Dim bshow As Boolean
            GetPagerConnections(dev, bshow)
            _frm.SetConenctionVisible(bshow)
        Else
            Dim nmcon As DAL.OBJ.NMConnection = DAL.OBJ.NMConnection.DB.GetOneNMConnection(conTarget)
            setconnection(nmcon, True)
            _frm.SetConenctionVisible(False)
        End If
        Me.refreshEnableds()

        _frm.EnableTimer()

        Dim delform As ADebug.DelegateForm = TryCast(_frm, ADebug.DelegateForm)
        ' Logging to the form is turned on only when the form is a DelegateForm; FormClosing turns
        ' it off again.
        If Not delform Is Nothing Then
            delform.AllowLog = True
        End If
    End Sub

    Public Sub FormClosing()
        Dim delform As ADebug.DelegateForm = TryCast(_frm, ADebug.DelegateForm)
        If Not delform Is Nothing Then
            delform.AllowLog = False
        End If
        ' The connection is closed before the controller is disposed, and the form can no longer
        ' receive log output.
        If Not _con Is Nothing Then
            _con.Close()
        End If
        _SVCHandler.Unload()
    End Sub

    Public Sub ClosePort()
        If Not _con Is Nothing Then
            _con.Close()
        End If

        Me.setenableds()
    End Sub

    Public Function IsServiceRunning() As Boolean
        ' Creates a fresh controller on each call, so the status reflects the service as it is
        ' now.
        _SVCHandler.Load()
        Dim curstat As CpStatus = _SVCHandler.GetServiceStatus()
        ' Or evaluates both sides, which is harmless here because both are plain values.
        If (curstat = CpStatus.Use_Service Or IS_SVC_RUNNING_SIM) Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Saves a pending message record tied to the current connection; _con must be set.
    ''' </summary>
    Public Sub CreateCustomMessage(ByVal dev As DAL.OBJ.ServiceDevice)
        Dim cm As New DAL.OBJ.CustomMessage
        cm.NMConnection_Parent = _con.NMCon
        cm.MessageInfo = _frm.MessageText

        cm.LocationName = ""
        cm.MessageCompleted = False
        cm.DeviceName = dev.DeviceName
        cm.DeviceAddress = dev.DeviceAddress
        DAL.OBJ.CustomMessage.DB.SaveObject(cm)
    End Sub


    ''' <summary>
    ''' The values are 1, 3 and 4; code compares members only, never the numbers.
    ''' </summary>
    Public Enum CpStatus
        Use_Service = 1
        Service_Not_Running = 3
        Connection_Not_Found = 4
    End Enum

    Private Class Sendthread
        Inherits CR.ThreadClasses.SafeNewThread

        Private _parent As DevicesTestFunctions
        Friend MessageText As String
        Public Sub New(ByVal parent As DevicesTestFunctions)
            _parent = parent
            ' Replaces the parent's debugger; the parent constructor later overrides this.
            _parent.Debugger = NMApp.Debugging.MessageServiceDebugger.This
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
        ''' Sends only when the cached status is not Use_Service. That status comes from the last
        ''' GetServiceStatus call, and it starts as Service_Not_Running. Afterwards the thread flags
        ''' itself stopped, so each start sends at most once.
        ''' </summary>
        Protected Overrides Sub WorkerFunction()
            With _parent

                ._con.LogAllMessages = True
                Dim dev As DAL.OBJ.ServiceDevice = _parent._frm.Dev
                If ._SVCHandler.CurStat <> CpStatus.Use_Service Then
                    Dim oj As New LogicServiceFuncs.OutputObject(dev, MessageText)
                    ' CInt throws if the primary key cannot be converted to Integer.
                    oj.DeviceId = CInt(dev.PrimaryKey)
                    ._con.SendMessage(oj)
                End If
            End With
            _parent.Debugger?.DebugWrite("EndSend")
            Me.IsStoppedorShuttingDown = True

        End Sub

        Protected Overrides Sub OnStop()

            MyBase.OnStop()
        End Sub
    End Class

    Private Class SVCHandler

        Private _scNM As ServiceProcess.ServiceController
        Private _CurStat As CpStatus = CpStatus.Service_Not_Running

        Private _parent As DevicesTestFunctions
        Public ReadOnly Property CurStat As CpStatus
            Get
                Return _CurStat
            End Get
        End Property


        ''' <summary>
        ''' A failed refresh maps to Connection_Not_Found. Any status other than Stopped maps to
        ''' Use_Service, and Stopped maps to Service_Not_Running. The result is also cached for
        ''' CurStat.
        ''' </summary>
        Friend Function GetServiceStatus() As CpStatus
            Dim stat As ServiceProcess.ServiceControllerStatus = Nothing
            If refreshNM(stat) Then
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

        Private Function refreshNM(ByRef stat As ServiceProcess.ServiceControllerStatus) As Boolean
            ' Returns False only when Refresh or Status throws. Without a controller it returns
            ' True and leaves stat as passed in.
            Try
                If Not _scNM Is Nothing Then
                    _scNM.Refresh()
                    stat = _scNM.Status
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        Public Sub New(ByVal parent As DevicesTestFunctions)
            _parent = parent

        End Sub
        Friend Sub Load()
            Try
                ' The service name comes from settings. If construction fails, the error is
                ' swallowed and _scNM keeps its previous value.
                _scNM = New ServiceProcess.ServiceController(NMApp.Settings.SelbeNorServiceName)
            Catch ex As Exception

            End Try

        End Sub

        Friend Sub Unload()
            ' Clearing the field after Dispose lets Load create a new controller later.
            If _scNM IsNot Nothing Then
                _scNM.Dispose()
                _scNM = Nothing
            End If
        End Sub

    End Class
    ''' <summary>
    ''' Everything the helper needs from the test form: message text, the lookup value, control
    ''' enabling, connection visibility, the device, the connection list and the timer.
    ''' </summary>
    Public Interface IServiceTestForm
        ReadOnly Property MessageText As String
        Sub AddListBoxItem(ByVal msg As String)
        ReadOnly Property LookupeditValue As Object
        Sub setenableds(ByVal stat As CpStatus, ByVal _con As NMLogic.LogicServiceFuncs.IOutputConnectionBuild)
        Sub SetlookupDropDownRows(ByVal ncout As Integer)
        Sub SetConenctionVisible(ByVal bvis As Boolean)
        Property Dev As DAL.OBJ.ServiceDevice
        Property NmConnectionList As List(Of DAL.OBJ.NMConnection)

        Sub EnableTimer()
    End Interface

End Class
