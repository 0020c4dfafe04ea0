' Shows one analog sensor's battery status on a form as a four-state indicator light, with a name
' label and a value label above it. The host drives a fixed sequence: CreateControls builds the
' widgets, InitLayout opens batch initialisation, InitGauge configures and binds them to the
' sensor held in Ans and places them, EndInit closes the batch, and AddControls puts them on the
' form. After that, each Redraw copies fresh battery readings into the held sensor, moves the
' light to the alarm state and colours the value text, alternating phases so that acknowledged
' alarms blink. Focusing the gauge raises SelectOrAcknowledge. Double-clicking it flips and saves
' the acknowledgement, then raises the same event.
Imports NMApp.Sensors
Imports NMApp
Imports DAL.OBJ
Imports SQLLib.SQL
Imports SQLLib.Serv
Imports ControlPos.Rects

Namespace Sensors
Public Class BatteryControl
	Implements IControl(Of DAL.OBJ.AnaSensor)

	Friend WithEvents GaugeControl1 As DevExpress.XtraGauges.Win.GaugeControl
	Friend WithEvents StateIndicatorGauge1 As DevExpress.XtraGauges.Win.Gauges.State.StateIndicatorGauge
	Private WithEvents StateIndicatorComponent1 As DevExpress.XtraGauges.Win.Gauges.State.StateIndicatorComponent
	''' <summary>
	''' The four states are added to the indicator in this order in InitGauge, so StateIndex 0 to 3
	''' picks ElectricLight1 to ElectricLight4.
	''' </summary>
	Dim IndicatorState1 As DevExpress.XtraGauges.Core.Model.IndicatorState = New DevExpress.XtraGauges.Core.Model.IndicatorState()
	Dim IndicatorState2 As DevExpress.XtraGauges.Core.Model.IndicatorState = New DevExpress.XtraGauges.Core.Model.IndicatorState()
	Dim IndicatorState3 As DevExpress.XtraGauges.Core.Model.IndicatorState = New DevExpress.XtraGauges.Core.Model.IndicatorState()
	Dim IndicatorState4 As DevExpress.XtraGauges.Core.Model.IndicatorState = New DevExpress.XtraGauges.Core.Model.IndicatorState()
	Private WithEvents lcName As DevExpress.XtraEditors.LabelControl
	Private WithEvents lcValue As DevExpress.XtraEditors.LabelControl

	''' <summary>
	''' Raised with isSelected True when the gauge gains focus and after each acknowledgement
	''' toggle.
	''' </summary>
	Public Event SelectOrAcknowledge(sender As BatteryControl, isSelected As Boolean)
	Private _Location As Drawing.Point

	''' <summary>
	''' Setting this only stores the point; use SetLocation to also move the child controls.
	''' </summary>
	Public Property Location As Drawing.Point Implements IControl(Of DAL.OBJ.AnaSensor).Location
		Get
			Return _Location
		End Get
		Set(value As Drawing.Point)
			_Location = value
		End Set
	End Property
	''' <summary>
	''' Blink phase for Redraw, flipped on every call, so an acknowledged alarm alternates colour
	''' across two consecutive calls.
	''' </summary>
	Dim _Blinkon As Boolean = True
	Private _ans As DAL.OBJ.AnaSensor
	Public Property Ans As DAL.OBJ.AnaSensor Implements IControl(Of DAL.OBJ.AnaSensor).Ans
		Get
			Return _ans
		End Get
		Set(value As AnaSensor)
			_ans = value
		End Set
	End Property

	''' <summary>
	''' Top part of the GaugeSize cell reserved for the two labels; the gauge control fills the
	''' rest, 135 - 55 = 80 pixels high.
	''' </summary>
	Private Const LabelAreaHeight As Integer = 55

	Public Property Contextparent As IContextParent Implements IControl(Of DAL.OBJ.AnaSensor).Contextparent

	Private Shared BrushNavy As New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:#000080")
	Private Shared BrushGreen As New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:#8CBE5C")
	Private Shared BrushRed As New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:#ED8D77")

	''' <summary>
	''' Must run before InitGauge, SetLocation or AddControls, which all dereference these controls.
	''' </summary>
	Public Sub CreateControls() Implements IControl(Of DAL.OBJ.AnaSensor).CreateControls
		GaugeControl1 = New DevExpress.XtraGauges.Win.GaugeControl()
		StateIndicatorGauge1 = New DevExpress.XtraGauges.Win.Gauges.State.StateIndicatorGauge()
		StateIndicatorComponent1 = New DevExpress.XtraGauges.Win.Gauges.State.StateIndicatorComponent()

		IndicatorState2 = New DevExpress.XtraGauges.Core.Model.IndicatorState()
		IndicatorState3 = New DevExpress.XtraGauges.Core.Model.IndicatorState()
		IndicatorState4 = New DevExpress.XtraGauges.Core.Model.IndicatorState()
		lcName = New DevExpress.XtraEditors.LabelControl
		lcValue = New DevExpress.XtraEditors.LabelControl
	End Sub
	''' <summary>
	''' Opens batch initialisation on the gauge and its indicator; EndInit must close it after
	''' InitGauge has set them up.
	''' </summary>
	Public Sub InitLayout() Implements IControl(Of DAL.OBJ.AnaSensor).InitLayout
		DirectCast(StateIndicatorGauge1, System.ComponentModel.ISupportInitialize).BeginInit()
		DirectCast(StateIndicatorComponent1, System.ComponentModel.ISupportInitialize).BeginInit()
	End Sub
	''' <summary>
	''' Requires Ans to be set, because the initial StateIndex and both label bindings read it. The
	''' index makes the label names unique per control.
	''' </summary>
	Public Sub InitGauge(index As Integer) Implements IControl(Of DAL.OBJ.AnaSensor).InitGauge
		Dim GaugeSize = BatteryControl.GaugeSize
		'
		' GaugeControl1
		'

		GaugeControl1.AutoLayout = False
		GaugeControl1.BackColor = System.Drawing.Color.White
		GaugeControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
		GaugeControl1.Gauges.AddRange(New DevExpress.XtraGauges.Base.IGauge() {StateIndicatorGauge1})

		GaugeControl1.Name = "GaugeControl2"
		GaugeControl1.Size = New Drawing.Size(GaugeSize.Width, GaugeSize.Height - LabelAreaHeight)
		GaugeControl1.TabIndex = 27
		'
		' StateIndicatorGauge1
		'
		StateIndicatorGauge1.Bounds = New Drawing.Rectangle(-12, -26, 127, 134)
		StateIndicatorGauge1.Indicators.AddRange(New DevExpress.XtraGauges.Win.Gauges.State.StateIndicatorComponent() {StateIndicatorComponent1})

		StateIndicatorGauge1.Name = "StateIndicatorGauge1"
		StateIndicatorGauge1.ProportionalStretch = False
		'
		' stateIndicatorComponent1
		'
		StateIndicatorComponent1.Center = New DevExpress.XtraGauges.Core.Base.PointF2D(110.0!, 123.0!)
		StateIndicatorComponent1.Name = "stateIndicatorComponent1"
		StateIndicatorComponent1.Size = New Drawing.SizeF(110.0!, 110.0!)
		' The battery alarm state's enum value is used directly as the index into the four states
		' added below.
		StateIndicatorComponent1.StateIndex = Ans.BattteryAlarmState
		'
		' IndicatorState1
		'
		IndicatorState1.Name = "State1"
		IndicatorState1.ShapeType = DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType.ElectricLight1
		'
		' IndicatorState2
		'
		IndicatorState2.Name = "State2"
		IndicatorState2.ShapeType = DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType.ElectricLight2
		'
		' IndicatorState3
		'
		IndicatorState3.Name = "State3"
		IndicatorState3.ShapeType = DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType.ElectricLight3
		'
		' IndicatorState4
		'
		IndicatorState4.Name = "State4"
		IndicatorState4.ShapeType = DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType.ElectricLight4
		'
		' stateIndicatorComponent1
		'
		StateIndicatorComponent1.States.AddRange(New DevExpress.XtraGauges.Core.Model.IIndicatorState() {IndicatorState1, IndicatorState2, IndicatorState3, IndicatorState4})

		'
		' lcName
		'
		lcName.DataBindings.Add(New System.Windows.Forms.Binding("Text", _ans, "SensorName", True))
		lcName.Font = New System.Drawing.Font("Tahoma", 9.25!, Drawing.FontStyle.Bold)
		lcName.ForeColor = System.Drawing.ColorTranslator.FromHtml("#484E5A")
		lcName.Name = "lcName" & index
		lcName.Appearance.Options.UseFont = True
		lcName.Appearance.Options.UseForeColor = True
		lcName.Appearance.Options.UseTextOptions = True
		lcName.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
		lcName.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
		lcName.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
		lcName.Text = "Name"
		' The name label gets 40 pixels and may wrap; lcValue starts about 37 pixels down, so the
		' two slightly overlap.
		lcName.Size = New Drawing.Size(GaugeSize.Width, 40)
		'
		' lcValue
		'

		lcValue.DataBindings.Add(New System.Windows.Forms.Binding("Text", _ans, "BatteryString", True))
		lcValue.Font = New System.Drawing.Font("Tahoma", 9.25!, Drawing.FontStyle.Bold)
		lcValue.ForeColor = System.Drawing.ColorTranslator.FromHtml("#484E5A")
		lcValue.Appearance.Options.UseFont = True
		lcValue.Appearance.Options.UseForeColor = True
		lcValue.Appearance.Options.UseTextOptions = True
		lcValue.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
		lcValue.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
		lcValue.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
		lcValue.Name = "lcValue" & index
		lcValue.Size = New Drawing.Size(GaugeSize.Width, 12)
		lcValue.Text = "Value"
		' Positions the controls immediately, so Location should be set before InitGauge,
		' otherwise everything is placed from the origin.
		SetControlsLocation()
	End Sub

	'' -- set the location
	Public Sub SetLocation(pt As Drawing.Point) Implements IControl(Of DAL.OBJ.AnaSensor).SetLocation
		_Location = pt
		SetControlsLocation()
	End Sub

	''' <summary>
	''' Stacks the parts in one 90-pixel column. For Location (10, 100): lcName goes to (10, 100),
	''' lcValue to (10, 137) because CInt rounds 136.67 to 137, and the gauge to (10, 155).
	''' </summary>
	Private Sub SetControlsLocation()

		GaugeControl1.Location = New Drawing.Point(_Location.X, Location.Y + LabelAreaHeight)
		lcName.Location = New Drawing.Point(_Location.X, _Location.Y)
		lcValue.Location = New Drawing.Point(_Location.X, CInt(_Location.Y + 36.666666666666664))
	End Sub

	''''' Initialisation has finished.
	Public Sub EndInit() Implements IControl(Of DAL.OBJ.AnaSensor).EndInit
		DirectCast(StateIndicatorGauge1, System.ComponentModel.ISupportInitialize).EndInit()
		DirectCast(StateIndicatorComponent1, System.ComponentModel.ISupportInitialize).EndInit()
	End Sub

	''' <summary>
	''' Shared and constant, so callers can read it without an instance; InitGauge derives every
	''' child size from it.
	''' </summary>
	Public Shared ReadOnly Property GaugeSize As Drawing.Size
		Get
			Return New Drawing.Size(90, 135)
		End Get
	End Property

	''' <summary>
	''' Copies the fresh readings from sensor into the held Ans, then sets the indicator and the
	''' value colour. Green is shown steadily. Other states use the alarm colour on the on phase. On
	''' the off phase, an acknowledged alarm gets #00FFFFFF while an unacknowledged one keeps its
	''' colour, so only acknowledged alarms blink.
	''' </summary>
	Public Sub Redraw(sensor As DAL.OBJ.AnaSensor, Optional balways As Boolean = False) Implements IControl(Of DAL.OBJ.AnaSensor).Redraw
		_ans.ErrorShort = sensor.ErrorShort
		_ans.BatteryLevel = sensor.BatteryLevel
		_ans.BatteryAckState = sensor.BatteryAckState
		Dim alarmState As BatteryState = sensor.BattteryAlarmState
		StateIndicatorComponent1.StateIndex = alarmState
		Dim alarmColour As String = GetAlarmColour(alarmState)
		If alarmColour = ASControl.Greenhex Then
			lcValue.ForeColor = Drawing.ColorTranslator.FromHtml(alarmColour)
		ElseIf _Blinkon Then
			lcValue.ForeColor = Drawing.ColorTranslator.FromHtml(alarmColour)
		ElseIf _ans.BatteryAckState = AcknowlegedState.ACKNOWLEGED Then
			lcValue.ForeColor = Drawing.ColorTranslator.FromHtml("#00FFFFFF")
		Else
			lcValue.ForeColor = Drawing.ColorTranslator.FromHtml(alarmColour)
		End If
		' Toggled after the colour is chosen, so the phase alternates once per Redraw call
		' regardless of state.
		_Blinkon = Not _Blinkon
		lcValue.Text = sensor.BatteryString
	End Sub

	''' <summary>
	''' Maps Critical, Ok and Low to red, green and orange; any other state yields Nothing.
	''' </summary>
	Private Function GetAlarmColour(state As BatteryState) As String
		Dim colour As String = Nothing
		Select Case state
			Case BatteryState.Critical
				colour = ASControl.redhex
			Case BatteryState.Ok
				colour = ASControl.Greenhex
			Case BatteryState.Low
				colour = ASControl.ORANGEHEX
		End Select
		Return colour
	End Function

	Public Sub InitAns(sensor As DAL.OBJ.AnaSensor) Implements IControl(Of DAL.OBJ.AnaSensor).InitAns
		' Assigns the level to itself; the value does not change, so any effect comes from the
		' AnaSensor property setter.
		sensor.BatteryLevel = sensor.BatteryLevel
	End Sub

	''' <summary>
	''' Restores the plain border set in InitGauge once focus leaves.
	''' </summary>
	Private Sub GaugeControl1_LostFocus(sender As Object, e As System.EventArgs) Handles GaugeControl1.LostFocus
		GaugeControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
	End Sub

	''' <summary>
	''' A 3D border marks the focused control while it is selected.
	''' </summary>
	Private Sub GaugeControl1_GotFocus(sender As Object, e As System.EventArgs) Handles GaugeControl1.GotFocus
		Me.GaugeControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Style3D
		RaiseEvent SelectOrAcknowledge(Me, True)
	End Sub

	Private Sub GaugeControl1_DoubleClick(sender As Object, e As EventArgs) Handles GaugeControl1.DoubleClick
		ToggleAcknowledgeState()
	End Sub

	''' <summary>
	''' The event type is chosen from the state before the toggle, so it records the transition
	''' being made. Only the BatteryAckState property is then written to the database. Redraw reads
	''' this state to decide whether the value blinks.
	''' </summary>
	Public Sub ToggleAcknowledgeState()
		Dim currentuser As DAL.OBJ.NMUser = UserStatController.Inst.CurrentUser
		If _ans.BatteryAckState = AcknowlegedState.ACKNOWLEGED Then
			AppEventManager.Inst.CreateAckEvent(currentuser, Reports.AppEvents.BATTERYUNACKNOWLEGE, _ans)
		Else
			AppEventManager.Inst.CreateAckEvent(currentuser, Reports.AppEvents.BATTERYACKNOWLEGE, _ans)
		End If
		_ans.ToggleBatteryAckState()
		DAL.OBJ.AnaSensor.DB.SaveObjectOneProperty(_ans, DAL.OBJ.AnaSensor.Prop.BatteryAckState)
		RaiseEvent SelectOrAcknowledge(Me, True)
	End Sub

	''' <summary>
	''' Adds the three parts directly to the form, so their Location values are form coordinates.
	''' </summary>
	Public Sub AddControls(frm As System.Windows.Forms.Form) Implements IControl(Of DAL.OBJ.AnaSensor).AddControls
		frm.Controls.Add(GaugeControl1)
		frm.Controls.Add(lcName)
		frm.Controls.Add(lcValue)
	End Sub
End Class
End Namespace
