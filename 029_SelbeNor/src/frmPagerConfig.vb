' A pager configuration test form that is only a view: it implements IServiceTestForm so that
' DevicesTestFunctions, built in the constructor from this form and the device, runs the logic.
' Load, closing, lookup edits, bar clicks and Timer1 ticks are all forwarded to that object. It
' calls back through the interface members to read the message and the chosen connection and to
' switch bar items on or off. The message is fixed in delete mode, and in time-update mode it is
' the current time, refreshed each second.
Imports DAL.OBJ
Imports NMLogic.LogicServiceFuncs

Public Class frmPagerConfig
    Inherits ADebug.DelegateForm
    Implements DevicesTestFunctions.IServiceTestForm
    ''' <summary>
    ''' The caption comes from these names with underscores replaced, so Update_To_Server_Time shows
    ''' as "Update To Server Time".
    ''' </summary>
    Public Enum ConfigType
        Delete_Messages = 1
        Update_To_Server_Time = 2
    End Enum
    Private _cfgtype As ConfigType
    Sub New(dev As DAL.OBJ.ServiceDevice, cfgtype As ConfigType)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' This must be set before UpdateMsgtext runs, because the mode decides which text goes
        ' into the label.
        _cfgtype = cfgtype
        UpdateMsgtext()
        ' Only time-update mode starts timUpdateTxt, so the displayed time follows the clock while
        ' the delete text stays fixed.
        If _cfgtype = ConfigType.Update_To_Server_Time Then
            timUpdateTxt.Interval = 1000
            timUpdateTxt.Enabled = True

        End If
        Me.Text = cfgtype.ToString.Replace("_", " ")
        ' The Load handler calls _Df.Load, so _Df has to exist by the end of the constructor,
        ' before the form can load.
        _Df = New DevicesTestFunctions(Me, dev)

    End Sub

    Private Sub UpdateMsgtext()
        If _cfgtype = ConfigType.Delete_Messages Then
            lbMessage.Text = "333333333333"
        Else
            ' The Else branch also covers any value other than Delete_Messages.
            lbMessage.Text = ServiceFuncs._Connections.Targets.PagerTimeUpdater.DateUpdateString(Now())
        End If

    End Sub

    ''' <summary>
    ''' This returns whatever UpdateMsgtext last wrote, so in time-update mode the value changes
    ''' from one second to the next.
    ''' </summary>
    Public ReadOnly Property MessageText As String Implements DevicesTestFunctions.IServiceTestForm.MessageText
        Get
            Return lbMessage.Text
        End Get
    End Property
    Public ReadOnly Property LookupeditValue As Object Implements DevicesTestFunctions.IServiceTestForm.LookupeditValue
        Get
            Return nmLookup.EditValue
        End Get
    End Property

    Public Property Dev As ServiceDevice Implements DevicesTestFunctions.IServiceTestForm.Dev
        Get
            ' CType throws if DataSource holds something other than a ServiceDevice.
            Return CType(ServiceDeviceBindingSource.DataSource, ServiceDevice)

        End Get
        Set(value As ServiceDevice)
            ServiceDeviceBindingSource.DataSource = value
        End Set
    End Property

    Public Property NmConnectionList As List(Of NMConnection) Implements DevicesTestFunctions.IServiceTestForm.NmConnectionList
        Get
            Return CType(NMConnectionBindingSource.DataSource, List(Of NMConnection))

        End Get
        Set(value As List(Of NMConnection))
            NMConnectionBindingSource.DataSource = value
        End Set
    End Property

    Public Sub AddListBoxItem(msg As String) Implements DevicesTestFunctions.IServiceTestForm.AddListBoxItem
        ListBox1.Items.Add(msg)
    End Sub
    Private _Df As DevicesTestFunctions
    Public Sub setenableds(stat As DevicesTestFunctions.CpStatus, _con As IOutputConnectionBuild) Implements DevicesTestFunctions.IServiceTestForm.setenableds
        If _con Is Nothing Then
            ' The status passed in is overwritten, so the caption always reads "Connection Not
            ' Found" when there is no connection.
            stat = DevicesTestFunctions.CpStatus.Connection_Not_Found

            BarOpenPort.Enabled = False
            barCloseComport.Enabled = False
            barSendmessage.Enabled = False
            barExit.Enabled = True
        Else
            ' When no connection is required, only sending and exit are enabled, whatever the
            ' connection state.
            If Not _Df(stat) Then
                barSendmessage.Enabled = True
                BarOpenPort.Enabled = False
                barCloseComport.Enabled = False
                barExit.Enabled = True
            Else

                ' Open and close are mutually exclusive, and exit is allowed only while
                ' disconnected, so the user must close the port before leaving.
                barCloseComport.Enabled = _con.IsConnected
                BarOpenPort.Enabled = Not _con.IsConnected
                barSendmessage.Enabled = _con.IsConnected
                barExit.Enabled = Not _con.IsConnected
            End If
        End If
        ' A status such as Connection_Not_Found is shown as "Connection Not Found".
        BarStatus.Caption = stat.ToString.Replace("_", " ")

    End Sub

    Public Sub SetlookupDropDownRows(ncount As Integer) Implements DevicesTestFunctions.IServiceTestForm.SetlookupDropDownRows
        nmLookup.Properties.DropDownRows = ncount
    End Sub

    Public Sub SetConenctionVisible(bvis As Boolean) Implements DevicesTestFunctions.IServiceTestForm.SetConenctionVisible
        nmLookup.Visible = bvis
        lbconnection.Visible = bvis

    End Sub
    Public Sub EnableTimer() Implements DevicesTestFunctions.IServiceTestForm.EnableTimer

        ' Timer1 runs only after DevicesTestFunctions calls EnableTimer; it then re-evaluates the
        ' button states every 500 ms.
        Timer1.Interval = 500
        Timer1.Enabled = True
    End Sub
    ''' <summary>
    ''' Messages from the base form go into the same list box that AddListBoxItem fills.
    ''' </summary>
    Protected Overrides Sub ShowMessage(msg As String)
        ListBox1.Items.Add(msg)
    End Sub

    Private Sub frmDeviceTest_2019_04_13_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        _Df.Load()
    End Sub


    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        _Df.refreshEnableds()
    End Sub

    Private Sub nmLookup_EditValueChanged(sender As Object, e As EventArgs) Handles nmLookup.EditValueChanged
        _Df.nmLookup_EditValueChanged(nmLookup.EditValue)
    End Sub

    Private Sub BarOpenPort_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarOpenPort.ItemClick
        _Df.OpenPort()
    End Sub

    Private Sub barCloseComport_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barCloseComport.ItemClick
        _Df.ClosePort()
    End Sub

    Private Sub barSendmessage_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSendmessage.ItemClick
        _Df.SendMessage()
    End Sub

    Private Sub barExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing is forwarded so that _Df can act before the form is gone.
    ''' </summary>
    Private Sub frmDeviceTest_2019_04_13_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        _Df.FormClosing()
    End Sub

    ''' <summary>
    ''' This fires every 1000 ms, and only in time-update mode.
    ''' </summary>
    Private Sub timUpdateTxt_Tick(sender As Object, e As EventArgs) Handles timUpdateTxt.Tick
        UpdateMsgtext()
    End Sub
End Class
