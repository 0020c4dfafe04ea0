' Provides the window for testing a single service device. Every interface member and UI event is
' forwarded to a DevicesTestFunctions helper, which receives this form at construction and calls
' back through the IServiceTestForm members. The device and connection list live in binding
' sources, so the helper and the bound controls share the same objects. EnableTimer starts a 500
' ms poll that re-runs the helper's refresh, and that refresh ends in setenableds. Closing the
' form, including through barExit, passes through the helper's FormClosing handler.
Option Explicit On
Option Strict On
Public Class frmDeviceTest_2019_04_13
    Implements DevicesTestFunctions.IServiceTestForm
    Private _Df As DevicesTestFunctions
    Sub New(dev As DAL.OBJ.ServiceDevice)
        ' This call is required by the designer.
        InitializeComponent()
        ' The helper is created after InitializeComponent, so the controls already exist when it
        ' receives this form.
        _Df = New DevicesTestFunctions(Me, dev)
        ' dev is dereferenced here, so a Nothing device throws before the form ever loads.
        Me.Text = "Test " & dev.DeviceName & " to " & dev.DeviceAddress
    End Sub


    Public ReadOnly Property MessageText As String Implements DevicesTestFunctions.IServiceTestForm.MessageText
        Get
            Return Me.tbMessage.Text
        End Get
    End Property

    Public ReadOnly Property LookupeditValue As Object Implements DevicesTestFunctions.IServiceTestForm.LookupeditValue
        Get
            Return Me.nmLookup.EditValue
        End Get
    End Property

    Public Property Dev As DAL.OBJ.ServiceDevice Implements DevicesTestFunctions.IServiceTestForm.Dev
        Get
            ' DirectCast returns Nothing when no source is bound, but throws if the source holds
            ' another type.
            Return DirectCast(Me.ServiceDeviceBindingSource.DataSource, DAL.OBJ.ServiceDevice)
        End Get
        Set(value As DAL.OBJ.ServiceDevice)
            Me.ServiceDeviceBindingSource.DataSource = value
        End Set
    End Property

    Public Property NmConnectionList As List(Of DAL.OBJ.NMConnection) Implements DevicesTestFunctions.IServiceTestForm.NmConnectionList
        Get
            Return DirectCast(Me.NMConnectionBindingSource.DataSource, List(Of DAL.OBJ.NMConnection))
        End Get
        Set(value As List(Of DAL.OBJ.NMConnection))
            Me.NMConnectionBindingSource.DataSource = value
        End Set
    End Property

    Public Sub AddListBoxItem(msg As String) Implements DevicesTestFunctions.IServiceTestForm.AddListBoxItem
        ListBox1.Items.Add(msg)
    End Sub

    ''' <summary>
    ''' The branches are checked in order: a missing connection comes first, then a False result
    ''' from the helper's default member for stat, and otherwise the buttons follow the live
    ''' connection state.
    ''' </summary>
    Public Sub setenableds(stat As DevicesTestFunctions.CpStatus, _con As NMLogic.LogicServiceFuncs.IOutputConnectionBuild) Implements DevicesTestFunctions.IServiceTestForm.setenableds
        If _con Is Nothing Then
            ' stat is overwritten so the caption below reports the missing connection, whatever
            ' status was passed in.
            stat = DevicesTestFunctions.CpStatus.Connection_Not_Found
            Me.BarOpenPort.Enabled = False
            Me.barCloseComport.Enabled = False
            Me.barSendmessage.Enabled = False
            Me.barExit.Enabled = True
        ElseIf _Df(stat) = False Then
            Me.barSendmessage.Enabled = True
            Me.BarOpenPort.Enabled = False
            Me.barCloseComport.Enabled = False
            Me.barExit.Enabled = True
        Else
            ' Open and exit are the inverse of close and send, so a connected port must be closed
            ' before the form can be exited from this bar.
            Me.barCloseComport.Enabled = _con.IsConnected
            Me.BarOpenPort.Enabled = Not _con.IsConnected
            Me.barSendmessage.Enabled = _con.IsConnected
            Me.barExit.Enabled = Not _con.IsConnected
        End If
        ' Underscores become spaces for display: Connection_Not_Found is shown as "Connection Not
        ' Found".
        Me.BarStatus.Caption = stat.ToString.Replace("_", " ")
    End Sub

    Public Sub SetlookupDropDownRows(ncount As Integer) Implements DevicesTestFunctions.IServiceTestForm.SetlookupDropDownRows
        Me.nmLookup.Properties.DropDownRows = ncount
    End Sub

    Public Sub SetConenctionVisible(bvis As Boolean) Implements DevicesTestFunctions.IServiceTestForm.SetConenctionVisible
        Me.nmLookup.Visible = bvis
        Me.lbconnection.Visible = bvis
    End Sub

    Public Sub EnableTimer() Implements DevicesTestFunctions.IServiceTestForm.EnableTimer
        ' Each tick calls the helper's refreshEnableds.
        Me.Timer1.Interval = 500
        Me.Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Writes to the same list box as AddListBoxItem, so messages from the base class and from the
    ''' helper appear together.
    ''' </summary>
    Protected Overrides Sub ShowMessage(msg As String)
        ListBox1.Items.Add(msg)
    End Sub

    Private Sub frmDeviceTest_2019_04_13_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        _Df.Load()
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        _Df.refreshEnableds()
    End Sub

    Private Sub nmLookup_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles nmLookup.EditValueChanged
        _Df.nmLookup_EditValueChanged(Me.nmLookup.EditValue)
    End Sub

    Private Sub BarOpenPort_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarOpenPort.ItemClick
        _Df.OpenPort()
    End Sub

    Private Sub barCloseComport_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barCloseComport.ItemClick
        _Df.ClosePort()
    End Sub

    Private Sub barSendmessage_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSendmessage.ItemClick
        _Df.SendMessage()
    End Sub

    Private Sub barExit_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        Me.Close()
    End Sub

    Private Sub frmDeviceTest_2019_04_13_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        _Df.FormClosing()
    End Sub

    Private Sub BarAddToCustomMessageque_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarAddToCustomMessageque.ItemClick
        ' Passes the object bound in ServiceDeviceBindingSource, which is the same object the Dev
        ' getter returns.
        _Df.CreateCustomMessage(DirectCast(Me.ServiceDeviceBindingSource.DataSource, DAL.OBJ.ServiceDevice))
    End Sub
End Class
