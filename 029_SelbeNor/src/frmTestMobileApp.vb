''' <summary>
''' Test form for sending a single notification through a mobile webclient connection, writing debug
''' messages into a list box. Load fills the notification, device and zone lookups, puts a fresh
''' OutputObject in OutpuObjectBindingSource and builds the connection from the constructor's
''' NMConnection. Clicking send checks that object with IsEnabled, passes it to SendMessage and then
''' shows its MessageSent text. Every handler reaches the same object through oobject.
''' </summary>
Public Class frmTestMobileApp
#Region "declarations"

    ''' <summary>
    ''' Set by the constructor; Load uses it for the window title and to build con.
    ''' </summary>
    Dim _nmcon As DAL.OBJ.NMConnection
    Dim con As ServiceFuncs._Connections.Targets.Mobile.WebclientMobileConnection
#End Region

    Sub New(nm As DAL.OBJ.NMConnection)
        MyBase.New()
        InitializeComponent()
        _nmcon = nm
    End Sub

    ''' <summary>
    ''' Messages are only appended, so the list grows for as long as the form is open.
    ''' </summary>
    Protected Overrides Sub ShowMessage(msg As String)
        ListBox1.Items.Add(msg)
    End Sub

    Private Sub TestMobileApp_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = "test " & _nmcon.DeviceName

        Dim ls As IList
        ls = DAL.OBJ.NotifyEvent.DB.GetNotifyeventsForReportForm()
        NotifyEventBindingSource.DataSource = ls
        ' One drop-down row per entry, so nothing needs scrolling; an empty list gives zero rows.
        NotifyeventLookUpEdit.Properties.DropDownRows = ls.Count

        ls = DAL.OBJ.ServiceDevice.DB.GetMobilAppServiceDevices()
        ServiceDeviceBindingSource.DataSource = ls
        ServiceDeviceLookUpEdit.Properties.DropDownRows = ls.Count

        ls = DAL.OBJ.Zone.DB.GetAllByName()
        ZonebindingSource.DataSource = ls
        ZoneTextEdit.Properties.DropDownRows = ls.Count

        OutpuObjectBindingSource.DataSource = New NMLogic.LogicServiceFuncs.OutputObject()
        AllowLog = True

        ' Created after the OutputObject exists; Load then sets this form as the debugger's
        ' DelegateForm.
        con = ServiceFuncs._Connections.Targets.After_2017_11_12.NotifyConnectionTargetFinder.GetNewConnection(_nmcon, NMApp.ConnectionTargets.MobileWebclient)
        con.Debugger = NMApp.Debugging.MessageServiceDebugger.This
        NMApp.Debugging.MessageServiceDebugger.This.DelegateForm = Me
        oobject.Machine_IDString = "15"

    End Sub

    Private Sub barSendmessage_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSendmessage.ItemClick
        Dim ss As String = ""
        If Not IsEnabled(ss) Then
            MsgBox(ss)
            ' IsEnabled may disable the button; enabled again so the next try can be made.
            barSendmessage.Enabled = True
            Exit Sub
        End If

        If oobject.ServiceDevice Is Nothing Then
            MsgBox("Please choose as device")
        End If

        ' Sends the bound OutputObject; MessageSent is read back only after the call.
        con.SendMessage(OutpuObjectBindingSource.DataSource)
        MessageSentTextEdit.Text = oobject.MessageSent
    End Sub

    Private Sub barExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        Me.Close()
    End Sub

    Private Sub ServiceDeviceLookUpEdit_EditValueChanged(sender As Object, e As EventArgs) Handles ServiceDeviceLookUpEdit.EditValueChanged

    End Sub

    ''' <summary>
    ''' Casts the binding source's DataSource, which Load sets.
    ''' </summary>
    Private Function oobject() As NMLogic.LogicServiceFuncs.OutputObject
        Return OutpuObjectBindingSource.DataSource
    End Function

    Private Sub NotifyeventLookUpEdit_EditValueChanged(sender As Object, e As EventArgs) Handles NotifyeventLookUpEdit.EditValueChanged

    End Sub

    Private Sub ZoneTextEdit_EditValueChanged(sender As Object, e As EventArgs) Handles ZoneTextEdit.EditValueChanged

    End Sub

    ''' <summary>
    ''' Fields are checked in order (notification, then zone, then device), and the first missing
    ''' one sets serr. With nothing chosen, serr is "please choose a notification". Only that first
    ''' case disables the button.
    ''' </summary>
    Private Function IsEnabled(ByRef serr As String) As Boolean
        Dim oo = oobject()
        If oo.Notifyevent Is Nothing Then
            barSendmessage.Enabled = False
            serr = "please choose a notification"
            Return False
        End If

        If oo.Zone Is Nothing Then
            serr = "please choose a zone"
            Return False
        End If
        If oo.ServiceDevice Is Nothing Then
            serr = "please choose a device"
            Return False
        End If
        oo = Nothing
        Return True
    End Function
End Class
