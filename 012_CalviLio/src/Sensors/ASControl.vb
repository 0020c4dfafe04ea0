' Shows one analog sensor as a vertical DevExpress linear gauge with a name label and a value
' label above it. All three parts are placed straight onto a host form inside a fixed 147 by 300
' tile. Callers build it in steps: CreateControls makes the parts, InitLayout and EndInit bracket
' the setup, and InitGauge lays out the gauge. InitAns then binds it to a sensor and sets the
' scale from that sensor's limits, and AddControls puts the parts on the form. After that, Redraw
' is called repeatedly with fresh sensor data to recolour the level bar and blink the value label.
' Focus and right-click handlers draw a selection border, raise SelectOrAcknowledge and open the
' parent's context menu.
Imports DevExpress.XtraGauges.Core.Model
Imports DevExpress.XtraGauges.Core.Base
Imports DevExpress.XtraGauges.Core.Drawing
Imports DAL.OBJ
Imports NMApp.Sensors
Imports SQLLib.Serv
Imports DevExpress.XtraGauges.Base

Namespace Sensors
''' <summary>
''' Is not a control itself but keeps a tile position in _Location; each child control is offset
''' from that point, and the selection border is painted on the parent form around the tile.
''' </summary>
Public Class ASControl

    Implements IControl(Of AnaSensor)

    Public WithEvents GaugeControl1 As DevExpress.XtraGauges.Win.GaugeControl
    Friend WithEvents linearGauge3 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearGauge
    Private WithEvents LinearScaleBackgroundLayerComponent1 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleBackgroundLayerComponent
    Private WithEvents LinearScaleComponent1 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent
    Private WithEvents LinearScaleLevelComponent1 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleLevelComponent

    Private WithEvents lblName As DevExpress.XtraEditors.LabelControl
    Private WithEvents lblTempCelcius As DevExpress.XtraEditors.LabelControl

    ''' <summary>
    ''' Raised with True when the gauge or a label gains focus, after ToggleAcknowledgeState, and
    ''' from Redraw in one case; raised with False when the gauge or a label loses focus.
    ''' </summary>
    Public Event SelectOrAcknowledge(ByVal sender As ASControl, ByVal isSelected As Boolean)
    ''' <summary>
    ''' Flips on every Redraw call and decides which half of the blink cycle the value label is in.
    ''' </summary>
    Private _Blinkon As Boolean = True

    Public Property Contextparent As IContextParent Implements IControl(Of AnaSensor).Contextparent

    ''' <summary>
    ''' Sensor being shown; replaced by InitAns or UpdateAns and updated field by field in Redraw.
    ''' The data bindings made in InitAns refer to the object held at that moment.
    ''' </summary>
    Private _ans As AnaSensor

    Public Property Ans() As AnaSensor Implements IControl(Of AnaSensor).Ans
        Get
            Return _ans
        End Get
        Set(ByVal value As AnaSensor)
            _ans = value
        End Set
    End Property

    ''' <summary>
    ''' Three bands on the scale, which InitAns and UpdateAns set as minimum to low alarm, low alarm
    ''' to high alarm, and high alarm to maximum.
    ''' </summary>
    Private LinearScaleRange1 As LinearScaleRange
    Private LinearScaleRange2 As LinearScaleRange
    Private LinearScaleRange3 As LinearScaleRange
    ''' <summary>
    ''' Position of this gauge within its device, saved by InitGauge; only index 0 gets its border
    ''' drawn when InitAns binds.
    ''' </summary>
    Private _index As Integer
    ''' <summary>
    ''' Last border visibility passed to DrawBorder, kept so SetLocation can restore it after a
    ''' move.
    ''' </summary>
    Private _BorderVis As Boolean
    ''' <summary>
    ''' Height of the label band above the gauge control; the gauge starts this far below _Location
    ''' and is this much shorter than Gaugesize.
    ''' </summary>
    Private Const LabelRectHeight As Integer = 45

#Region "Colors"
    ''' <summary>
    ''' Shared by every instance; InitAns assigns these to the three ranges, replacing the colours
    ''' InitGauge set.
    ''' </summary>
    Private Shared BrushNavy As New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:#000080")
    Private Shared BrushGreen As New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:#8CBE5C")
    Private Shared BrushRed As New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:#ED8D77")

    ''' <summary>
    ''' GetAlarmColour returns these strings, and Redraw compares its result with Greenhex to choose
    ''' the steady, non-blinking case, so Greenhex must stay different from the other values. They
    ''' are shared and writable, so a change affects every instance.
    ''' </summary>
    Friend Shared Navyhex As String = "#000080"
    Friend Shared Greenhex As String = "#008000"
    Friend Shared redhex As String = "#FF0000"
    Friend Shared YELLOWHEX As String = "#FFFF00"
    Friend Shared ORANGEHEX As String = "#FFA500"

#End Region

    ''' <summary>
    ''' Auto property whose backing field _Location is read directly elsewhere; setting it moves
    ''' nothing, while SetLocation moves the parts and redraws the border.
    ''' </summary>
    Public Property Location() As Point Implements IControl(Of AnaSensor).Location

    ''' <summary>
    ''' Has to run before the other setup methods, which all use the objects created here.
    ''' </summary>
    Public Sub CreateControls() Implements IControl(Of AnaSensor).CreateControls

        Me.GaugeControl1 = New DevExpress.XtraGauges.Win.GaugeControl()
        Me.linearGauge3 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearGauge()
        Me.LinearScaleBackgroundLayerComponent1 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleBackgroundLayerComponent()
        Me.LinearScaleComponent1 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent()


        Me.lblName = New DevExpress.XtraEditors.LabelControl()
        Me.lblTempCelcius = New DevExpress.XtraEditors.LabelControl()

        Me.LinearScaleLevelComponent1 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleLevelComponent()
        Me.LinearScaleRange1 = New DevExpress.XtraGauges.Core.Model.LinearScaleRange()
        Me.LinearScaleRange2 = New DevExpress.XtraGauges.Core.Model.LinearScaleRange()
        Me.LinearScaleRange3 = New DevExpress.XtraGauges.Core.Model.LinearScaleRange()
    End Sub


    ''' <summary>
    ''' Puts the gauge parts into initialisation mode so the settings in InitGauge are applied
    ''' together; each BeginInit here is closed by the matching EndInit call in EndInit.
    ''' </summary>
    Public Sub InitLayout() Implements IControl(Of AnaSensor).InitLayout
        CType(Me.linearGauge3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LinearScaleBackgroundLayerComponent1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LinearScaleComponent1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LinearScaleLevelComponent1, System.ComponentModel.ISupportInitialize).BeginInit()
    End Sub

    Private Function GetAlarmColour() As String
        ' The checks run in priority order and the first match wins. An ErrorShort value
        ' of ShortCircuit gives orange before the alarm state is looked at.
        If _ans.ErrorShort = SensorError.ShortCircuit Then Return ORANGEHEX

        ' Both levels at zero give orange even when AlarmState is Alarm: BatteryLevel 0 and
        ' CurrentLevel 0 with Alarm returns ORANGEHEX, while BatteryLevel 5 with Alarm returns
        ' redhex. And evaluates both sides.
        If _ans.BatteryLevel = 0 And _ans.CurrentLevel = 0 Then
            Return ORANGEHEX
        End If

        If _ans.AlarmState = AlarmState.Alarm Then Return redhex

        If _ans.AlarmState = AlarmState.Unacknowledged Then Return Navyhex
        If _ans.AlarmState = AlarmState.Warning Then Return ORANGEHEX


        ' Reached only when no alarm state matched; a spare sensor shows orange and anything else
        ' falls through to green.
        If _ans.SensorState = SensorState.Spare Then Return ORANGEHEX

        Return Greenhex


    End Function

    ''' <summary>
    ''' Fixed footprint of one sensor tile including the label band; the gauge size, label widths
    ''' and border rectangle are all derived from it.
    ''' </summary>
    Public Shared ReadOnly Property Gaugesize As Size
        Get
            Return New Size(147, 300)
        End Get
    End Property

    ''' <summary>
    ''' Places both labels in the band at the top of the tile: the name at offset (1, 1), 30 high,
    ''' and the value at offset (1, 31), 16 high. Both are 137 wide, which is 147 minus 10. Vertical
    ''' autosize lets their height follow the wrapped text.
    ''' </summary>
    Private Sub BuildLabels()

        Dim sz As Size = Gaugesize

        Me.lblName.Size = New Size(sz.Width - 10, 30)
        Me.lblName.Location = New Point(_Location.X + 1, _Location.Y + 1)
        Me.lblName.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.lblName.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblName.Appearance.ForeColor = System.Drawing.Color.Gray
        Me.lblName.Appearance.Options.UseBackColor = True
        Me.lblName.Appearance.Options.UseFont = True
        Me.lblName.Appearance.Options.UseForeColor = True
        Me.lblName.Appearance.Options.UseTextOptions = True
        Me.lblName.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lblName.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.lblName.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblName.Name = "lblName"
        Me.lblName.TabIndex = 94
        Me.lblName.Text = ""
        ' TabStop lets the labels take focus, which is what drives the label focus handlers
        ' further down.
        Me.lblName.TabStop = True

        Me.lblTempCelcius.Location = New Point(_Location.X + 1, _Location.Y + 31)
        Me.lblTempCelcius.Size = New Size(sz.Width - 10, 16)
        Me.lblTempCelcius.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.lblTempCelcius.Appearance.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempCelcius.Appearance.ForeColor = System.Drawing.Color.Gray
        Me.lblTempCelcius.Appearance.Options.UseBackColor = True
        Me.lblTempCelcius.Appearance.Options.UseFont = True
        Me.lblTempCelcius.Appearance.Options.UseForeColor = True
        Me.lblTempCelcius.Appearance.Options.UseTextOptions = True
        Me.lblTempCelcius.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lblTempCelcius.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.lblTempCelcius.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblTempCelcius.Name = "lblTempCelcius"
        Me.lblTempCelcius.TabIndex = 95
        Me.lblTempCelcius.Text = "Value"
        Me.lblTempCelcius.TabStop = True

    End Sub

    ''' <summary>
    ''' Reads Location, so the position must already be set. For a Location of (100, 50), the gauge
    ''' control lands at (100, 95) with a size of 147 by 255.
    ''' </summary>
    Public Sub InitGauge(ByVal index As Integer) Implements IControl(Of AnaSensor).InitGauge

        _index = index 'this is an index of the gauge within the device
        BuildLabels()

        Me.GaugeControl1.AutoLayout = False
        Me.GaugeControl1.Gauges.AddRange(New DevExpress.XtraGauges.Base.IGauge() {Me.linearGauge3})

        Me.GaugeControl1.Location = New System.Drawing.Point(Me.Location.X, Me.Location.Y + LabelRectHeight)
        Me.GaugeControl1.Name = "GaugeControl1"
        Me.GaugeControl1.Size = New Size(Gaugesize.Width, Gaugesize.Height - LabelRectHeight)
        Me.GaugeControl1.TabIndex = index
        Me.GaugeControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder


        Me.linearGauge3.BackgroundLayers.AddRange(New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleBackgroundLayerComponent() {Me.LinearScaleBackgroundLayerComponent1})
        ' These bounds are in gauge control coordinates and fit inside the 147 by 255 area.
        Me.linearGauge3.Bounds = New System.Drawing.Rectangle(6, 6, 134, 248)
        Me.linearGauge3.Levels.AddRange(New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleLevelComponent() {Me.LinearScaleLevelComponent1})
        Me.linearGauge3.Name = "linearGauge3"
        Me.linearGauge3.OptionsToolTip.TooltipTitleFormat = "{0}"
        Me.linearGauge3.Scales.AddRange(New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent() {Me.LinearScaleComponent1})


        Me.LinearScaleBackgroundLayerComponent1.LinearScale = Me.LinearScaleComponent1
        Me.LinearScaleBackgroundLayerComponent1.Name = "bg1"
        Me.LinearScaleBackgroundLayerComponent1.ScaleStartPos = New PointF2D(0.5!, 0.85!)
        Me.LinearScaleBackgroundLayerComponent1.ShapeType = DevExpress.XtraGauges.Core.Model.BackgroundLayerShapeType.VerticalLevel_Style16
        Me.LinearScaleBackgroundLayerComponent1.ZOrder = 1000
        Me.LinearScaleComponent1.AppearanceMajorTickmark.BorderBrush = CType(New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:White"), DevExpress.XtraGauges.Core.Drawing.BrushObject)

        Me.LinearScaleComponent1.AppearanceMajorTickmark.ContentBrush = CType(New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:White"), DevExpress.XtraGauges.Core.Drawing.BrushObject)
        Me.LinearScaleComponent1.AppearanceMinorTickmark.BorderBrush = CType(New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:White"), DevExpress.XtraGauges.Core.Drawing.BrushObject)
        Me.LinearScaleComponent1.AppearanceMinorTickmark.ContentBrush = CType(New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:White"), DevExpress.XtraGauges.Core.Drawing.BrushObject)
        Me.LinearScaleComponent1.AppearanceTickmarkText.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.LinearScaleComponent1.AppearanceTickmarkText.TextBrush = CType(New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:#484E5A"), DevExpress.XtraGauges.Core.Drawing.BrushObject)
        ' The scale runs from StartPoint at y 212 up to EndPoint at y 38, so higher values are
        ' drawn higher up the gauge.
        Me.LinearScaleComponent1.EndPoint = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 38.0!)
        ' Six major ticks divide the range into five steps: 0 to 100 gives a tick every 20, and a
        ' 0 to 50 range set later by InitAns gives one every 10. F0 prints the values without
        ' decimals.
        Me.LinearScaleComponent1.MajorTickCount = 6
        Me.LinearScaleComponent1.MajorTickmark.FormatString = "{0:F0}"
        Me.LinearScaleComponent1.MajorTickmark.ShapeOffset = -23.0!
        Me.LinearScaleComponent1.MajorTickmark.ShapeType = DevExpress.XtraGauges.Core.Model.TickmarkShapeType.Line_Style11
        Me.LinearScaleComponent1.MajorTickmark.TextOffset = -33.0!
        Me.LinearScaleComponent1.MaxValue = 100.0!
        Me.LinearScaleComponent1.MinorTickCount = 4
        Me.LinearScaleComponent1.MinorTickmark.ShapeOffset = -17.0!
        Me.LinearScaleComponent1.MinorTickmark.ShapeType = DevExpress.XtraGauges.Core.Model.TickmarkShapeType.Line_Style12
        Me.LinearScaleComponent1.Name = "scale1"
        ' InitAns overwrites the start and end values and the colours of these three ranges with
        ' the sensor's limits and the shared brushes.
        Me.LinearScaleRange1.AppearanceRange.ContentBrush = CType(New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:#8CBE5C"), DevExpress.XtraGauges.Core.Drawing.BrushObject)
        Me.LinearScaleRange1.EndThickness = 13.0!
        Me.LinearScaleRange1.EndValue = 33.0!
        Me.LinearScaleRange1.Name = "Range0"
        Me.LinearScaleRange1.ShapeOffset = -23.0!
        Me.LinearScaleRange1.StartThickness = 13.0!
        Me.LinearScaleRange2.AppearanceRange.ContentBrush = CType(New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:#F1C05D"), DevExpress.XtraGauges.Core.Drawing.BrushObject)
        Me.LinearScaleRange2.EndThickness = 13.0!
        Me.LinearScaleRange2.EndValue = 66.0!
        Me.LinearScaleRange2.Name = "Range1"
        Me.LinearScaleRange2.ShapeOffset = -23.0!
        Me.LinearScaleRange2.StartThickness = 13.0!
        Me.LinearScaleRange2.StartValue = 33.0!
        Me.LinearScaleRange3.AppearanceRange.ContentBrush = CType(New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:#ED8D77"), DevExpress.XtraGauges.Core.Drawing.BrushObject)
        Me.LinearScaleRange3.EndThickness = 13.0!
        Me.LinearScaleRange3.EndValue = 100.0!
        Me.LinearScaleRange3.Name = "Range2"
        Me.LinearScaleRange3.ShapeOffset = -23.0!
        Me.LinearScaleRange3.StartThickness = 13.0!
        Me.LinearScaleRange3.StartValue = 66.0!
        Me.LinearScaleComponent1.Ranges.AddRange(New DevExpress.XtraGauges.Core.Model.IRange() {Me.LinearScaleRange1, Me.LinearScaleRange2, Me.LinearScaleRange3})
        Me.LinearScaleComponent1.StartPoint = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 212.0!)
        Me.LinearScaleComponent1.Value = 50.0!
        Me.LinearScaleLevelComponent1.LinearScale = Me.LinearScaleComponent1
        Me.LinearScaleLevelComponent1.Name = "level1"
        Me.LinearScaleLevelComponent1.ShapeType = DevExpress.XtraGauges.Core.Model.LevelShapeSetType.VerticalLevel_Style16
        Me.LinearScaleLevelComponent1.ZOrder = -50

    End Sub

    ''' <summary>
    ''' Closes the initialisation opened in InitLayout, after which the gauge applies everything
    ''' InitGauge set.
    ''' </summary>
    Public Sub EndInit() Implements IControl(Of AnaSensor).EndInit
        CType(Me.linearGauge3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LinearScaleBackgroundLayerComponent1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LinearScaleComponent1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LinearScaleLevelComponent1, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    ''' <summary>
    ''' Copies only the error, level, acknowledge and alarm fields from the incoming sensor onto the
    ''' held one, then recolours the level bar and the value label.
    ''' </summary>
    Public Sub Redraw(ByVal ans As AnaSensor, Optional ByVal ballways As Boolean = False) Implements IControl(Of AnaSensor).Redraw

        _ans.ErrorShort = ans.ErrorShort
        _ans.CurrentLevel = ans.CurrentLevel
        ' A change in acknowledge state raises SelectOrAcknowledge with True only when the gauge
        ' background is navy.
        If _ans.AcknowledgedState <> ans.AcknowledgedState Then
            _ans.AcknowledgedState = ans.AcknowledgedState
            If Me.GaugeControl1.BackColor = System.Drawing.Color.Navy Then
                RaiseEvent SelectOrAcknowledge(Me, True)
            End If


        End If

        _ans.AlarmState = ans.AlarmState
        ' Computed after the copies, so the new alarm and error values decide the colour, while
        ' BatteryLevel and SensorState are read as already held.
        Dim hexstring As String = GetAlarmColour()

        ' The level bar takes the alarm colour as its first style colour.
        Me.LinearScaleLevelComponent1.Shader = New DevExpress.XtraGauges.Core.Drawing.StyleShader("Colors[Style1:" + hexstring + ";Style2:#00FFFFFF]")

        ' Green stays steady. Any other colour alternates per call: when _Blinkon is off and the
        ' sensor is acknowledged, the label gets #00FFFFFF, so an acknowledged alarm alternates
        ' between that value and its colour. An unacknowledged alarm keeps its alarm colour on
        ' every call.
        If hexstring = Greenhex Then

            Me.lblTempCelcius.ForeColor = ColorTranslator.FromHtml(hexstring)

        Else
            If _Blinkon Then
                Me.lblTempCelcius.ForeColor = ColorTranslator.FromHtml(hexstring)
            Else

                If _ans.AcknowledgedState = AcknowlegedState.Acknowledged Then
                    Me.lblTempCelcius.ForeColor = ColorTranslator.FromHtml("#00FFFFFF")
                Else
                    Me.lblTempCelcius.ForeColor = ColorTranslator.FromHtml(hexstring)
                End If

            End If
        End If

        ' Flipped after use, so the first call shows the colour.
        _Blinkon = Not _Blinkon

    End Sub
    ''' <summary>
    ''' Swaps in a new sensor and reapplies its limits to the scale and ranges, leaving bindings and
    ''' brushes as they are. For example, Min 0, LowAlarm 20, HighAlarm 80 and Max 100 give bands of
    ''' 0–20, 20–80 and 80–100.
    ''' </summary>
    Public Sub UpdateAns(ans As AnaSensor)
        _ans = ans
        ans.CurrentLevel = ans.CurrentLevel
        Me.LinearScaleComponent1.MaxValue = ans.MaxValue
        Me.LinearScaleComponent1.MinValue = ans.MinValue
        Me.LinearScaleRange1.EndValue = ans.LowAlarm
        Me.LinearScaleRange1.StartValue = ans.MinValue
        Me.LinearScaleRange2.EndValue = ans.HighAlarm
        Me.LinearScaleRange2.StartValue = ans.LowAlarm
        Me.LinearScaleRange3.EndValue = ans.MaxValue
        Me.LinearScaleRange3.StartValue = ans.HighAlarm

    End Sub
    ''' <summary>
    ''' Binds the scale value to CurrentLevel and the label texts to TempCelcius and SensorName with
    ''' formatting enabled, and sets the limits the same way UpdateAns does.
    ''' </summary>
    Public Sub InitAns(ans As AnaSensor) Implements IControl(Of AnaSensor).InitAns

        _ans = ans

        Me.LinearScaleComponent1.DataBindings.Add(New System.Windows.Forms.Binding("Value", _ans, "CurrentLevel", True))
        ans.CurrentLevel = ans.CurrentLevel
        Me.LinearScaleComponent1.MaxValue = ans.MaxValue
        Me.LinearScaleComponent1.MinValue = ans.MinValue
        Me.LinearScaleRange1.EndValue = ans.LowAlarm
        Me.LinearScaleRange1.StartValue = ans.MinValue
        Me.LinearScaleRange2.EndValue = ans.HighAlarm
        Me.LinearScaleRange2.StartValue = ans.LowAlarm
        Me.LinearScaleRange3.EndValue = ans.MaxValue
        Me.LinearScaleRange3.StartValue = ans.HighAlarm


        ' With these brushes the low band is navy, the middle band green and the high band red.
        Me.LinearScaleRange1.AppearanceRange.ContentBrush = BrushNavy
        Me.LinearScaleRange2.AppearanceRange.ContentBrush = BrushGreen
        Me.LinearScaleRange3.AppearanceRange.ContentBrush = BrushRed
        Me.lblTempCelcius.DataBindings.Add(New System.Windows.Forms.Binding("Text", _ans, "TempCelcius", True))

        Me.lblName.DataBindings.Add(New System.Windows.Forms.Binding("Text", _ans, "SensorName", True))

        ' Needs Contextparent to be set already, because DrawBorder paints on the parent form.
        If _index = 0 Then
            DrawBorder(True)
        End If

    End Sub

    ''' <summary>
    ''' Each part's LostFocus handler hides the border and raises False, and the matching GotFocus
    ''' handler shows it and raises True.
    ''' </summary>
    Private Sub GaugeControl1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles GaugeControl1.LostFocus
        DrawBorder(False)

        RaiseEvent SelectOrAcknowledge(Me, False)
    End Sub


    Private Sub GaugeControl1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles GaugeControl1.GotFocus
        DrawBorder(True)


        RaiseEvent SelectOrAcknowledge(Me, True)
    End Sub
    ''' <summary>
    ''' Focusing the gauge control fires its GotFocus handler, so this draws the border and raises
    ''' SelectOrAcknowledge with True.
    ''' </summary>
    Public Sub Selectme()
        Me.GaugeControl1.Select()

    End Sub
    ''' <summary>
    ''' The logged event is chosen from the state before the toggle: Acknowledged logs UnAcknowledge
    ''' and anything else logs Acknowledge. The state then flips, only that one property is saved,
    ''' and listeners get True.
    ''' </summary>
    Public Sub ToggleAcknowledgeState()
        Dim usr As NMUser = UserStatController.Inst.CurrentUser

        If _ans.AcknowledgedState = NMApp.Sensors.AcknowlegedState.Acknowledged Then
            AppEventManager.Inst.CreateAckEvent(usr, NMApp.Reports.AppEvents.UnAcknowledge, _ans)
        Else
            AppEventManager.Inst.CreateAckEvent(usr, NMApp.Reports.AppEvents.Acknowledge, _ans)
        End If
        _ans.ToggleAcknowledgeState()
        DAL.OBJ.AnaSensor.DB.SaveObjectOneProperty(_ans, DAL.OBJ.AnaSensor.Prop.AcknowledgedState)
        RaiseEvent SelectOrAcknowledge(Me, True)


    End Sub
    ''' <summary>
    ''' The labels are added before the gauge control, so they sit above it in z-order where the
    ''' value label reaches into the gauge area.
    ''' </summary>
    Public Sub AddControls(ByVal frm As Form) Implements IControl(Of AnaSensor).AddControls
        frm.Controls.Add(Me.lblName)
        frm.Controls.Add(Me.lblTempCelcius)


        frm.Controls.Add(Me.GaugeControl1)
    End Sub

    ''' <summary>
    ''' Paints directly onto the parent form's window. The rectangle starts one pixel left of
    ''' _Location and is 148 by 301; hiding it redraws the same rectangle in the form's back colour.
    ''' </summary>
    Public Sub DrawBorder(ByVal vis As Boolean)
        _BorderVis = vis
        Using g As Graphics = System.Drawing.Graphics.FromHwnd(Contextparent.ParentForm.Handle)
            Dim rc As New Rectangle(_Location.X - 1, _Location.Y, Gaugesize.Width + 1, Gaugesize.Height + 1)
            If vis Then
                g.DrawRectangle(Pens.Black, rc)
            Else
                Using p As New System.Drawing.Pen(Contextparent.ParentForm.BackColor)
                    g.DrawRectangle(p, rc)
                End Using
            End If
        End Using
    End Sub


    Private Sub lblName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblName.LostFocus
        DrawBorder(False)

        RaiseEvent SelectOrAcknowledge(Me, False)
    End Sub


    Private Sub lblName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblName.GotFocus
        DrawBorder(True)


        RaiseEvent SelectOrAcknowledge(Me, True)
    End Sub

    Private Sub lblTempCelcius_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTempCelcius.LostFocus
        DrawBorder(False)

        RaiseEvent SelectOrAcknowledge(Me, False)

    End Sub

    Private Sub lblTempCelcius_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTempCelcius.GotFocus
        DrawBorder(True)


        RaiseEvent SelectOrAcknowledge(Me, True)
    End Sub

    ''' <summary>
    ''' Erases the border at the old position before moving and redraws it at the new one only if it
    ''' was visible, so no outline is left behind. The labels and gauge get the same offsets as in
    ''' BuildLabels and InitGauge.
    ''' </summary>
    Public Sub SetLocation(ByVal pt As Point) Implements IControl(Of AnaSensor).SetLocation
        Dim wasVis As Boolean = _BorderVis
        DrawBorder(False)
        _Location = pt

        Dim sz As Size = Gaugesize
        Me.GaugeControl1.Location = New System.Drawing.Point(pt.X, pt.Y + LabelRectHeight)

        Me.lblName.Size = New Size(sz.Width - 10, 30)
        Me.lblName.Location = New Point(_Location.X + 1, _Location.Y + 1)
        Me.lblTempCelcius.Location = New Point(_Location.X + 1, _Location.Y + 31)
        Me.lblTempCelcius.Size = New Size(sz.Width - 10, 16)

        DrawBorder(wasVis)


    End Sub


    Private Sub GaugeControl1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GaugeControl1.MouseClick

    End Sub

    ''' <summary>
    ''' A right click is converted from gauge control coordinates to form coordinates, including the
    ''' label band height. A click at (10, 20) on a tile at (100, 50) gives (110, 115).
    ''' </summary>
    Private Sub GaugeControl1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GaugeControl1.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If Not Contextparent Is Nothing Then

                Dim pt As New Point(e.Location.X + _Location.X, e.Location.Y + _Location.Y + LabelRectHeight)

                Contextparent.ShowcontextMenu(Me, pt)
            End If

        End If

    End Sub
End Class
End Namespace
