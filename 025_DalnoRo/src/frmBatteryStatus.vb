' Shows battery controls that a shared handler builds in the client area below a top band. When a
' control raises SelectOrAcknowledge, it becomes the current control and sets the acknowledge bar
' item from its Ans data. Clicking that item toggles acknowledgement on the current control. A
' one-second timer has the handler refresh every control, and resizing lays them out again in a
' region computed the same way as at load.
Imports CalviLio.Sensors

Public Class frmBatteryStatus
    Implements IContextParent
    Private dictsc As New Dictionary(Of Integer, BatteryControl)
    Private _currentCtl As BatteryControl
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Sub ShowcontextMenu(ByVal sender As CalviLio.Sensors.ASControl, ByVal location As Point) Implements CalviLio.Sensors.IContextParent.ShowcontextMenu

    End Sub
    Private ReadOnly Property ContextParentForm() As System.Windows.Forms.Form Implements CalviLio.Sensors.IContextParent.ParentForm
        Get
            Return Me
        End Get
    End Property
    Private Sub frmBatteryStatus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim r As Rectangle = Me.ClientRectangle
        ' A client area 600 pixels high gives a region that starts at y 39 and is 575 high; Resize
        ' uses the same offsets so the layout matches.
        r.Y += 39
        r.Height -= 25
        dictsc = SensorButtonsHandler.Inst.LoadBatteryForm(Me, r)
        For Each c As BatteryControl In dictsc.Values
            AddHandler c.SelectOrAcknowledge, AddressOf SelectOrAcknowledge
        Next
        Text = "Battery Status"
        Me.Timer1.Interval = 1000
        Me.Timer1.Enabled = True

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        SensorButtonsHandler.Inst.RefreshBatteries(dictsc)
    End Sub

    Private Sub BarExit_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub SelectOrAcknowledge(ByVal sender As BatteryControl, ByVal isSelected As Boolean)
        ' The caption follows every event, but the enabled state changes only on selection, so an
        ' acknowledge event leaves it as it was.
        Me.barAck.Caption = sender.Ans.BatteryAckCaption
        _currentCtl = sender
        If isSelected Then
            Me.barAck.Enabled = sender.Ans.BatteryAcknowledgeUnackEnabled
        End If
    End Sub

    Private Sub barAck_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barAck.ItemClick
        ' This stays Nothing until a control raises its event, so clicks before then do nothing.
        If _currentCtl IsNot Nothing Then
            _currentCtl.ToggleAcknowledgeState()
        End If
    End Sub
    Private Sub frmBatteryStatus_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Dim r As Rectangle = Me.ClientRectangle
        r.Y += 39
        r.Height -= 25
        SensorHandler.Inst.SetLocationsofBatteryControl(dictsc, BatteryControl.GaugeSize, r)
    End Sub
End Class
