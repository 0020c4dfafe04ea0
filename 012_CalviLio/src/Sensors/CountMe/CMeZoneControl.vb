' Shows a CMeZone object as a labelled circular meter and a state-indicator gauge placed straight
' onto a form, and lets the user acknowledge or unacknowledge its alarm. The lifecycle runs in
' order: CreateControls builds the gauge objects and the ZoneSubControl, InitLayout opens their
' initialisation, InitGauge lays them out, EndInit closes it, InitAns fits the meter scale to the
' zone's limits, and AddControls puts the labels and gauges on the form. After that, SetRect moves
' and rescales everything together, and Redraw is called repeatedly to refresh the count, the
' indicator state and the blinking value text. The nested ZoneSubControl holds one small resizer
' per gauge, each scaling that gauge's design rectangle by the same width and height factors.
Imports DevExpress.XtraGauges.Core.Base
Imports DevExpress.XtraGauges.Core.Model
Imports DevExpress.XtraGauges.Win.Gauges.Circular
Imports DevExpress.XtraGauges.Win.Gauges.State
Imports DevExpress.XtraGauges.Win.Base
Imports DevExpress.XtraBars
Imports NMApp.Sensors
Imports DAL
Imports NMApp.Reports
Namespace Sensors.CountMe
Public Class CMeZoneControl
    Inherits cIControlbase
    Implements IControl(Of DAL.OBJ.CMeZone)
    ''' <summary>
    ''' Zone being displayed; set by InitAns, Ans or Redraw and read by every drawing and
    ''' acknowledge method, so those need it set first.
    ''' </summary>
    Private _cme As DAL.OBJ.CMeZone
    ''' <summary>
    ''' Flips on every Redraw call, so the value text of an unacknowledged red alarm alternates
    ''' between two colours from one refresh to the next.
    ''' </summary>
    Private _Blinkon As Boolean
    ''' <summary>
    ''' Created in CreateControls; SetRect uses it, so SetRect must not run before CreateControls.
    ''' </summary>
    Private _ZoneSubControl As ZoneSubControl
    ''' <summary>
    ''' Read only inside InitGauge, so it must be set before that call to have any effect on the
    ''' gauge borders.
    ''' </summary>
    Public ShowInnerborders As Boolean = False


    ''' <summary>
    ''' Scales and moves the four gauge objects as a group. Each one has a fixed design rectangle,
    ''' and the whole set is designed for a 321 by 216 area.
    ''' </summary>
    Private Class ZoneSubControl

        ''' <summary>
        ''' The area currently in use. Only its size and location change; it starts equal to the
        ''' design area.
        ''' </summary>
        Dim _currentRect As New Rectangle(0, 0, 321, 216)
        Dim _originalRect As New Rectangle(0, 0, 321, 216)
        Dim frm As CMeZoneControl
        Dim aggt As ggt
        Dim aggm As ggm
        Dim asim As sim
        Dim asit As sit
        ''' <summary>
        ''' Wraps the parent's gauge controls, so the parent must have created them already;
        ''' CreateControls builds it last for this reason.
        ''' </summary>
        Friend Sub New(parent As CMeZoneControl)
            frm = parent
            aggt = New ggt(frm.ggtraffic)
            aggm = New ggm(frm.ggMeter)
            asim = New sim(frm.siMeter)
            asit = New sit(frm.siTrafffic)
        End Sub
        ''' <summary>
        ''' Scale factors are the requested size over the 321 by 216 design size. For example, 642
        ''' by 432 gives factors of 2.0 and 2.0, and every gauge's design rectangle is multiplied by
        ''' them.
        ''' </summary>
        Public Sub Setsize(sz As Size)
            Dim htperc As Single
            Dim wdperc As Single

            htperc = sz.Height / _originalRect.Height
            wdperc = sz.Width / _originalRect.Width

            ' Each wrapper applies the same factors to its own design rectangle, so the gauges
            ' keep their proportions to one another.
            aggt.setsize(wdperc, htperc)
            aggm.setsize(wdperc, htperc)
            asim.setsize(wdperc, htperc)
            asit.setsize(wdperc, htperc)

            _currentRect.Size = sz
        End Sub

        Public ReadOnly Property currentRec As Rectangle
            Get
                Return _currentRect
            End Get
        End Property

        ''' <summary>
        ''' The location is passed only to the two GaugeControl wrappers. Each of them adds its own
        ''' design offset to that point.
        ''' </summary>
        Public Property Location As Point
            Set(value As Point)
                _currentRect.Location = value
                aggt.Location = value
                aggm.Location = value

            End Set
            Get
                Return _currentRect.Location
            End Get
        End Property

        ''' <summary>
        ''' Base for the per-gauge resizers. setsize computes a new rectangle with Getnewsize and
        ''' applies it with SetObjectRectangle. Subclasses supply the design rectangle through
        ''' Getrect.
        ''' </summary>
        Public MustInherit Class sictl
            Public Sub setsize(wdperc As Single, htperc As Single)
                Dim rc As Rectangle
                rc = Getnewsize(wdperc, htperc)
                SetObjectRectangle(rc)
            End Sub

            ''' <summary>
            ''' Multiplies the design rectangle's height and width by the factors and keeps the
            ''' current location. Assigning the Single results to Integer rounds them.
            ''' </summary>
            Protected Overridable Function Getnewsize(wid As Single, ht As Single) As Rectangle
                Dim nht As Integer
                Dim newwd As Integer

                nht = Getrect.Height * ht
                newwd = Getrect.Width * wid

                Return New Rectangle(Location, New Size(newwd, nht))

            End Function
            Public MustOverride Property Location As Point

            Protected Overridable Sub SetObjectRectangle(cr As Rectangle)
            End Sub
            Protected MustOverride Function Getrect() As Rectangle
        End Class

        ''' <summary>
        ''' Same resize behaviour as ggm, but its design rectangle is the narrow 53 by 210 strip at
        ''' the origin. It is used for the traffic GaugeControl.
        ''' </summary>
        Class ggt
            Inherits ggm

            Sub New(gg As Global.DevExpress.XtraGauges.Win.GaugeControl)
                MyBase.New(gg)
            End Sub

            Protected Overrides Function Getrect() As Rectangle
                Return New Rectangle(0, 0, 53, 210)
            End Function
        End Class

        ''' <summary>
        ''' Resizer for a whole GaugeControl, using a design rectangle of 185 by 210 at X offset 59.
        ''' </summary>
        Class ggm
            Inherits sictl
            Protected gg As Global.DevExpress.XtraGauges.Win.GaugeControl

            Sub New(gg As Global.DevExpress.XtraGauges.Win.GaugeControl)

                Me.gg = gg

            End Sub

            Protected Overrides Function Getrect() As Rectangle
                Return New Rectangle(59, 0, 185, 210)
            End Function

            Protected Overrides Sub SetObjectRectangle(cr As Rectangle)
                gg.Location = cr.Location
                gg.Size = cr.Size
            End Sub

            ''' <summary>
            ''' Widens the control by half of its growth, on top of the scaled width, and keeps the
            ''' control's current location. At factor 2: 185*2 = 370, then 370 + (370-185)/2 =
            ''' 462.5, which rounds to 462 wide; the height becomes 420.
            ''' </summary>
            Protected Overrides Function Getnewsize(wid As Single, ht As Single) As Rectangle
                Dim nht As Integer
                Dim newwd As Integer

                nht = Getrect.Height * ht
                newwd = Getrect.Width * wid

                Return New Rectangle(gg.Location, New Size(newwd + (newwd - Getrect.Width) / 2, nht))

            End Function

            ''' <summary>
            ''' Adds the design offset to the given point. Location (10,30) puts this control at
            ''' (69,30), while the ggt subclass, whose offset is 0, puts its control at (10,30).
            ''' </summary>
            Public Overrides Property Location As Point
                Set(value As Point)
                    Dim rc As Rectangle

                    rc = Getrect()
                    gg.Location = New Point(rc.X + value.X, rc.Y + value.Y)
                End Set
                Get
                    Return gg.Location
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Resizer for the circular gauge inside ggMeter. Its design bounds match the siMeter
        ''' bounds set in InitGauge.
        ''' </summary>
        Class sim
            Inherits sictl
            Private simeter As Global.DevExpress.XtraGauges.Win.Gauges.Circular.CircularGauge

            Protected Overrides Function Getrect() As Rectangle
                Return New Rectangle(3, 1, 174, 199)
            End Function

            Sub New(st As Global.DevExpress.XtraGauges.Win.Gauges.Circular.CircularGauge)
                simeter = st
            End Sub

            Protected Overrides Sub SetObjectRectangle(cr As Rectangle)
                simeter.Bounds = cr
            End Sub

            ''' <summary>
            ''' Keeps the gauge horizontally centred as it widens, and leaves Y at its design value.
            ''' At factor 2: width 348, height 398, X = 3 + (348-174)/2 = 90, giving bounds
            ''' (90,1,348,398).
            ''' </summary>
            Protected Overrides Function Getnewsize(wid As Single, ht As Single) As Rectangle
                Dim nht As Integer
                Dim newwd As Integer

                nht = Getrect.Height * ht
                newwd = Getrect.Width * wid

                Return New Rectangle(Getrect.X + (newwd - Getrect.Width) / 2, Getrect.Y, newwd, nht)

            End Function

            Public Overrides Property Location As Point
                Set(value As Point)
                    simeter.Bounds = New Rectangle(value, simeter.Bounds.Size)
                End Set
                Get
                    Return simeter.Bounds.Location
                End Get
            End Property
        End Class


        ''' <summary>
        ''' Resizer for the state indicator inside ggtraffic. Its design bounds match the siTrafffic
        ''' bounds set in InitGauge.
        ''' </summary>
        Class sit
            Inherits sictl
            Private siTraffic As Global.DevExpress.XtraGauges.Win.Gauges.State.StateIndicatorGauge

            Protected Overrides Function Getrect() As Rectangle
                Return New Rectangle(0, 44, 131, 131)

            End Function

            Sub New(st As Global.DevExpress.XtraGauges.Win.Gauges.State.StateIndicatorGauge)
                siTraffic = st
            End Sub

            Protected Overrides Sub SetObjectRectangle(cr As Rectangle)
                siTraffic.Bounds = cr
            End Sub

            Public Overrides Property Location As Point
                Set(value As Point)
                    siTraffic.Bounds = New Rectangle(value, siTraffic.Bounds.Size)
                End Set
                Get
                    Return siTraffic.Bounds.Location
                End Get
            End Property

            ''' <summary>
            ''' Scales only the size and keeps the design position (0,44). At factor 2 the bounds
            ''' become (0,44,262,262).
            ''' </summary>
            Protected Overrides Function Getnewsize(wid As Single, ht As Single) As Rectangle
                Dim nht As Integer
                Dim newwd As Integer

                nht = Getrect.Height * ht
                newwd = Getrect.Width * wid

                Return New Rectangle(Getrect.Location, New Size(newwd, nht))

            End Function
        End Class


    End Class

    ''' <summary>
    ''' The gauge objects below are created in CreateControls and configured in InitGauge. The
    ''' ranges and indicator states are created with the instance.
    ''' </summary>
    Friend WithEvents ggMeter As DevExpress.XtraGauges.Win.GaugeControl
    Friend WithEvents siMeter As DevExpress.XtraGauges.Win.Gauges.Circular.CircularGauge
    Private WithEvents ArcScaleBackgroundLayerComponent1 As DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleBackgroundLayerComponent
    Private WithEvents ArcScaleComponent1 As DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleComponent
    Private WithEvents ArcScaleNeedleComponent1 As DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleNeedleComponent
    Private WithEvents ArcScaleSpindleCapComponent1 As DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleSpindleCapComponent
    Private ArcScaleRange1 As New DevExpress.XtraGauges.Core.Model.ArcScaleRange()
    Private ArcScaleRange2 As New DevExpress.XtraGauges.Core.Model.ArcScaleRange()
    Private ArcScaleRange3 As New DevExpress.XtraGauges.Core.Model.ArcScaleRange()
    Friend WithEvents ggtraffic As DevExpress.XtraGauges.Win.GaugeControl
    Friend WithEvents siTrafffic As DevExpress.XtraGauges.Win.Gauges.State.StateIndicatorGauge
    Private WithEvents StateIndicatorComponent1 As DevExpress.XtraGauges.Win.Gauges.State.StateIndicatorComponent
    Private IndicatorState1 As New DevExpress.XtraGauges.Core.Model.IndicatorState()
    Private IndicatorState2 As New DevExpress.XtraGauges.Core.Model.IndicatorState()
    Private IndicatorState3 As New DevExpress.XtraGauges.Core.Model.IndicatorState()
    Private IndicatorState4 As New DevExpress.XtraGauges.Core.Model.IndicatorState()

    ''' <summary>
    ''' The label area at the top is excluded from the gauges. For a rect at (100,50) sized 321 by
    ''' 216 + LABEL_AREA_HEIGHT, the gauges start at (100, 50 + LABEL_AREA_HEIGHT) with factor 1.0,
    ''' which gives back their design sizes.
    ''' </summary>
    Public Overrides Sub SetRect(rect As Rectangle)
        MyBase.SetRect(rect)
        Dim sz As Size

        sz = New Size(rect.Width, rect.Height - LABEL_AREA_HEIGHT)
        _ZoneSubControl.Location = New Point(rect.Location.X, rect.Location.Y + LABEL_AREA_HEIGHT)
        _ZoneSubControl.Setsize(sz)

    End Sub

    ''' <summary>
    ''' Draws or erases the selection border. When no Graphics is passed, one is created from the
    ''' parent form's handle and disposed at the end. forceBorderdraw lets the caller choose
    ''' visibility through vis; otherwise the selection flag decides.
    ''' </summary>
    Public Overrides Sub DrawBorder(g As System.Drawing.Graphics, Optional forceBorderdraw As Boolean = False, Optional vis As Boolean = False)
        Dim ownsG As Boolean = (g Is Nothing)
        If g Is Nothing Then
            g = Graphics.FromHwnd(ParentForm.Handle)
        End If
        Dim showBorder As Boolean
        If forceBorderdraw Then
            showBorder = vis
        Else
            showBorder = _IsSelected
        End If


        Dim offset As Integer
        Dim pn As Pen = Nothing
        ' The border is 15% narrower than the control and starts 8 pixels left of it. A 300-wide
        ' rect gives offset 45, so the border is 255 wide.
        offset = _rect.Width * 0.15


        ' A blue pen is used only for an acknowledged alarm. Every other case uses the shared
        ' black pen.
        If _cme.IsAlarm Then
            If _cme.AcknowledgedState = AcknowlegedState.Ack Then
                pn = New Pen(Brushes.Blue)
            Else
                pn = Pens.Black

            End If
        Else
            pn = Pens.Black
        End If
        If showBorder Then
            g.DrawRectangle(pn, New Rectangle(_rect.X - 8, _rect.Y, _rect.Width - offset, _rect.Height))
        Else
            ' Hiding the border means painting over it in the form's background colour.
            Using bp As New Pen(ParentForm.BackColor)
                g.DrawRectangle(bp, New Rectangle(_rect.X - 8, _rect.Y, _rect.Width - offset, _rect.Height))
            End Using
        End If
        ' Only the blue pen created above is disposed. The shared stock black pen must not be
        ' disposed.
        If pn IsNot Pens.Black Then pn.Dispose()
        If ownsG Then g.Dispose()

    End Sub

    ''' <summary>
    ''' Builds the menu caption from the current acknowledge state, for example "Unacknowledge Hall
    ''' Alarm" for an acknowledged zone named Hall. The return value reports whether the zone is in
    ''' alarm, which callers can use to enable the item.
    ''' </summary>
    Public Function EnableAckLogeButton(ByRef ackunack As String) As Boolean
        If _cme.AcknowledgedState = AcknowlegedState.Ack Then
            ackunack = "Unacknowledge"
        Else
            ackunack = "Acknowledge"
        End If
        ackunack &= " " & _cme.ZoneName & " Alarm"

        If _cme.IsAlarm Then

            Return True
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' The setter is empty, so assigning RectSize has no effect; size changes come through SetRect.
    ''' </summary>
    Public Overrides Property RectSize As Size
        Get
            Return MyBase.RectSize
        End Get
        Set(value As Size)
        End Set
    End Property

    Public Overrides Sub SetLocation(pt As Point)
    End Sub

    Public Property Ans As DAL.OBJ.CMeZone Implements IControl(Of DAL.OBJ.CMeZone).Ans
        Get
            Return _cme
        End Get
        Set(value As DAL.OBJ.CMeZone)
            _cme = value
        End Set
    End Property

    Public Property Contextparent As IContextParent Implements IControl(Of DAL.OBJ.CMeZone).Contextparent

    ''' <summary>
    ''' Records the event from the state before the toggle, then toggles it, repaints the border,
    ''' saves only the AcknowledgedState property and raises the ack event. This order keeps the
    ''' logged action in line with the change actually made.
    ''' </summary>
    Public Sub ToggleAcknowledgeState()

        Dim cu As OBJ.NMUser


        cu = UserStatController.Inst.CurrentUser

        If _cme.AcknowledgedState = AcknowlegedState.Unacknowledgedx Then
            ' Only the Unacknowledgedx value logs an acknowledge. Any other state logs an
            ' unacknowledge.
            AppEventManager.Inst.CreateAckEvent(cu, AppEvents.Acknowledge_Alarm, _cme)
        Else
            AppEventManager.Inst.CreateAckEvent(cu, AppEvents.Unacknowledge_Alarm, _cme)
        End If

        _cme.ToggleAcknowledgeState()
        Me.DrawBorder(Nothing)
        _cme.DB.SaveObjectOneProperty(_cme, OBJ.CMeZone.Prop.AcknowledgedState)
        Me.RaiseAckEvent(True)
    End Sub

    ''' <summary>
    ''' Must come first in the lifecycle: InitLayout, InitGauge and EndInit all use the objects
    ''' created here.
    ''' </summary>
    Public Overrides Sub CreateControls() Implements IControl(Of DAL.OBJ.CMeZone).CreateControls
        MyBase.CreateControls()

        Me.ggMeter = New DevExpress.XtraGauges.Win.GaugeControl()
        Me.siMeter = New DevExpress.XtraGauges.Win.Gauges.Circular.CircularGauge()
        Me.ArcScaleBackgroundLayerComponent1 = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleBackgroundLayerComponent()
        Me.ArcScaleComponent1 = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleComponent()
        Me.ArcScaleNeedleComponent1 = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleNeedleComponent()
        Me.ArcScaleSpindleCapComponent1 = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleSpindleCapComponent()
        Me.ggtraffic = New DevExpress.XtraGauges.Win.GaugeControl()
        Me.siTrafffic = New DevExpress.XtraGauges.Win.Gauges.State.StateIndicatorGauge()
        Me.StateIndicatorComponent1 = New DevExpress.XtraGauges.Win.Gauges.State.StateIndicatorComponent()
        ' Built last because its wrappers capture the gauge objects created above.
        _ZoneSubControl = New ZoneSubControl(Me)
    End Sub

    ''' <summary>
    ''' Opens batch initialisation on the gauge components. It has to be matched by EndInit after
    ''' InitGauge has set their properties.
    ''' </summary>
    Public Sub InitLayout() Implements IControl(Of DAL.OBJ.CMeZone).InitLayout


        CType(Me.siMeter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArcScaleBackgroundLayerComponent1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArcScaleComponent1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArcScaleNeedleComponent1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArcScaleSpindleCapComponent1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.siTrafffic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StateIndicatorComponent1, System.ComponentModel.ISupportInitialize).BeginInit()
    End Sub


    ''' <summary>
    ''' Maps an alarm state to a colour string for ColorTranslator. Alarm1 and any unlisted state
    ''' both give Greenhex.
    ''' </summary>
    Private Function GetAlarmColour(state As AlarmState) As String
        Dim col As String

        If state = AlarmState.RedAlarm Then
            col = redhex
        ElseIf state = AlarmState.OrangeAlarm Then
            col = ORANGEHEX
        ElseIf state = AlarmState.Alarm1 Then
            col = Greenhex
        ElseIf state = AlarmState.LowAlarm Then
            col = Navyhex
        ElseIf state = AlarmState.Alarm2 Then
            col = YELLOWHEX

        Else
            col = Greenhex
        End If
        Return col
    End Function

    Private _index As Integer
    ''' <summary>
    ''' Sets the design layout: ggMeter with the circular gauge, and ggtraffic with the state
    ''' indicator. The bounds here match the ZoneSubControl design rectangles, so a later SetRect at
    ''' factor 1 leaves them unchanged. The index is appended to the traffic control names to tell
    ''' instances apart.
    ''' </summary>
    Public Sub InitGauge(index As Integer) Implements IControl(Of DAL.OBJ.CMeZone).InitGauge
        _index = index
        Me.ggMeter.AutoLayout = False

        If ShowInnerborders Then
            Me.ggMeter.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Else
            Me.ggMeter.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        End If
        Me.ggMeter.Gauges.AddRange(New DevExpress.XtraGauges.Base.IGauge() {Me.siMeter})
        Me.ggMeter.Location = New System.Drawing.Point(53, 22)
        Me.ggMeter.Name = "ggMeter"
        Me.ggMeter.Size = New System.Drawing.Size(185, 210)
        Me.ggMeter.TabIndex = 3
        '
        'siMeter
        '
        Me.siMeter.BackgroundLayers.AddRange(New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleBackgroundLayerComponent() {Me.ArcScaleBackgroundLayerComponent1})
        Me.siMeter.Bounds = New System.Drawing.Rectangle(3, 1, 174, 199)
        Me.siMeter.Name = "siMeter"
        Me.siMeter.Needles.AddRange(New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleNeedleComponent() {Me.ArcScaleNeedleComponent1})
        Me.siMeter.Scales.AddRange(New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleComponent() {Me.ArcScaleComponent1})
        Me.siMeter.SpindleCaps.AddRange(New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleSpindleCapComponent() {Me.ArcScaleSpindleCapComponent1})
        '
        'ArcScaleBackgroundLayerComponent1
        '
        Me.ArcScaleBackgroundLayerComponent1.ArcScale = Me.ArcScaleComponent1
        Me.ArcScaleBackgroundLayerComponent1.Name = "bg"
        Me.ArcScaleBackgroundLayerComponent1.ShapeType = CType(45, DevExpress.XtraGauges.Core.Model.BackgroundLayerShapeType)
        Me.ArcScaleBackgroundLayerComponent1.ZOrder = 1000
        '
        'ArcScaleComponent1
        '
        Me.ArcScaleComponent1.AppearanceMajorTickmark.BorderBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:White")
        Me.ArcScaleComponent1.AppearanceMajorTickmark.ContentBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:White")
        Me.ArcScaleComponent1.AppearanceMinorTickmark.BorderBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:White")
        Me.ArcScaleComponent1.AppearanceMinorTickmark.ContentBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:White")
        Me.ArcScaleComponent1.AppearanceTickmarkText.Font = New System.Drawing.Font("Tahoma", 8.5!)
        Me.ArcScaleComponent1.AppearanceTickmarkText.TextBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:#484E5A")
        Me.ArcScaleComponent1.Center = New DevExpress.XtraGauges.Core.Base.PointF2D(125.0!, 125.0!)
        Me.ArcScaleComponent1.EndAngle = 60.0!
        Me.ArcScaleComponent1.MajorTickmark.FormatString = "{0:F0}"
        Me.ArcScaleComponent1.MajorTickmark.ShapeOffset = -14.0!
        Me.ArcScaleComponent1.MajorTickmark.ShapeType = CType(67, DevExpress.XtraGauges.Core.Model.TickmarkShapeType)
        Me.ArcScaleComponent1.MajorTickmark.TextOrientation = CType(3, DevExpress.XtraGauges.Core.Model.LabelOrientation)
        ' The 0 to 100 scale and the fixed range limits below are defaults; InitAns replaces them
        ' with the zone's own limits.
        Me.ArcScaleComponent1.MaxValue = 100.0!
        Me.ArcScaleComponent1.MinorTickCount = 4
        Me.ArcScaleComponent1.MinorTickmark.ShapeOffset = -7.0!
        Me.ArcScaleComponent1.MinorTickmark.ShapeType = CType(68, DevExpress.XtraGauges.Core.Model.TickmarkShapeType)
        Me.ArcScaleComponent1.Name = "scale1"
        '
        'ArcScaleRange1
        '
        Me.ArcScaleRange1.AppearanceRange.ContentBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:#9EC968")
        Me.ArcScaleRange1.EndThickness = 14.0!
        Me.ArcScaleRange1.EndValue = 33.0!
        Me.ArcScaleRange1.Name = "Range0"
        Me.ArcScaleRange1.ShapeOffset = 0.0!
        Me.ArcScaleRange1.StartThickness = 14.0!
        '
        'ArcScaleRange2
        '
        Me.ArcScaleRange2.AppearanceRange.ContentBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:#FED96D")
        Me.ArcScaleRange2.EndThickness = 14.0!
        Me.ArcScaleRange2.EndValue = 66.0!
        Me.ArcScaleRange2.Name = "Range1"
        Me.ArcScaleRange2.ShapeOffset = 0.0!
        Me.ArcScaleRange2.StartThickness = 14.0!
        Me.ArcScaleRange2.StartValue = 33.0!
        '
        'ArcScaleRange3
        '
        Me.ArcScaleRange3.AppearanceRange.ContentBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Color:#EF8C75")
        Me.ArcScaleRange3.EndThickness = 14.0!
        Me.ArcScaleRange3.EndValue = 100.0!
        Me.ArcScaleRange3.Name = "Range2"
        Me.ArcScaleRange3.ShapeOffset = 0.0!
        Me.ArcScaleRange3.StartThickness = 14.0!
        Me.ArcScaleRange3.StartValue = 66.0!
        ' Ranges are drawn in order over the scale; InitAns later binds their edges to MinValue,
        ' HighAlarm, HighHighAlarm and MaxValue.
        Me.ArcScaleComponent1.Ranges.AddRange(New DevExpress.XtraGauges.Core.Model.IRange() {Me.ArcScaleRange1, Me.ArcScaleRange2, Me.ArcScaleRange3})
        Me.ArcScaleComponent1.StartAngle = -240.0!
        Me.ArcScaleComponent1.Value = 80.0!
        '
        'ArcScaleNeedleComponent1
        '
        Me.ArcScaleNeedleComponent1.ArcScale = Me.ArcScaleComponent1
        Me.ArcScaleNeedleComponent1.EndOffset = 5.0!
        Me.ArcScaleNeedleComponent1.Name = "needle"
        Me.ArcScaleNeedleComponent1.ShapeType = CType(16, DevExpress.XtraGauges.Core.Model.NeedleShapeType)
        Me.ArcScaleNeedleComponent1.ZOrder = -50
        '
        'cGauge1_SpindleCap1
        '
        Me.ArcScaleSpindleCapComponent1.ArcScale = Me.ArcScaleComponent1
        Me.ArcScaleSpindleCapComponent1.Name = "cGauge1_SpindleCap1"
        Me.ArcScaleSpindleCapComponent1.ShapeType = CType(7, DevExpress.XtraGauges.Core.Model.SpindleCapShapeType)
        Me.ArcScaleSpindleCapComponent1.Size = New System.Drawing.SizeF(25.0!, 25.0!)
        Me.ArcScaleSpindleCapComponent1.ZOrder = -100
        '
        'ggtraffic
        '
        Me.ggtraffic.AutoLayout = False
        If ShowInnerborders Then
            Me.ggtraffic.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Else
            Me.ggtraffic.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        End If
        Me.ggtraffic.Gauges.AddRange(New DevExpress.XtraGauges.Base.IGauge() {Me.siTrafffic})
        Me.ggtraffic.Location = New System.Drawing.Point(0, 22)
        Me.ggtraffic.Name = "ggtraffic" & index
        Me.ggtraffic.Size = New System.Drawing.Size(57, 210)
        Me.ggtraffic.TabIndex = 4
        '
        'siTrafffic
        '
        Me.siTrafffic.Bounds = New System.Drawing.Rectangle(0, 44, 131, 131)
        Me.siTrafffic.Indicators.AddRange(New DevExpress.XtraGauges.Win.Gauges.State.StateIndicatorComponent() {Me.StateIndicatorComponent1})
        Me.siTrafffic.Name = "siTrafffic" & index
        '
        'StateIndicatorComponent1
        '
        Me.StateIndicatorComponent1.Center = New DevExpress.XtraGauges.Core.Base.PointF2D(50.0!, 100.0!)
        Me.StateIndicatorComponent1.Name = "stateIndicatorComponent4"
        Me.StateIndicatorComponent1.Size = New System.Drawing.SizeF(100.0!, 200.0!)
        ' The index is zero-based into the four states added at the end of this method, so 3
        ' selects IndicatorState4 until Redraw sets it.
        Me.StateIndicatorComponent1.StateIndex = 3
        '
        'IndicatorState1
        '
        Me.IndicatorState1.Name = "State1"
        Me.IndicatorState1.ShapeType = CType(20, DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType)
        '
        'IndicatorState2
        '
        Me.IndicatorState2.Name = "State2"
        Me.IndicatorState2.ShapeType = CType(21, DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType)
        '
        'IndicatorState3
        '
        Me.IndicatorState3.Name = "State3"
        Me.IndicatorState3.ShapeType = CType(22, DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType)
        '
        'IndicatorState4
        '
        Me.IndicatorState4.Name = "State4"
        Me.IndicatorState4.ShapeType = CType(23, DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType)
        ' The order of this array fixes what each StateIndex in Redraw shows: 0 is IndicatorState1
        ' and 3 is IndicatorState4.
        Me.StateIndicatorComponent1.States.AddRange(New DevExpress.XtraGauges.Core.Model.IIndicatorState() {Me.IndicatorState1, Me.IndicatorState2, Me.IndicatorState3, Me.IndicatorState4})

    End Sub

    Public Sub EndInit() Implements IControl(Of DAL.OBJ.CMeZone).EndInit
        CType(Me.siMeter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArcScaleBackgroundLayerComponent1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArcScaleComponent1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArcScaleNeedleComponent1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArcScaleSpindleCapComponent1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.siTrafffic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StateIndicatorComponent1, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    ''' <summary>
    ''' Refreshes the labels, needle and indicator from the given zone and replaces the stored zone
    ''' with it. Any exception in the update is caught and discarded, so the display stays as far as
    ''' the update got.
    ''' </summary>
    Public Sub Redraw(cme As DAL.OBJ.CMeZone, Optional ballways As Boolean = False) Implements IControl(Of DAL.OBJ.CMeZone).Redraw
        Dim al As AlarmState
        Dim col As String

        Try
            _cme = cme
            If _cme.IsAlarm Then
                If _cme.AcknowledgedState = AcknowlegedState.Ack Then
                    ' " - Ack" is added only for a zone that is in alarm and acknowledged.
                    Me.lblName.Text = _cme.ZoneName & " - Ack"
                Else
                    Me.lblName.Text = _cme.ZoneName
                End If
            Else
                Me.lblName.Text = _cme.ZoneName
            End If
            Me.lbValue.Text = cme.CurrentCountMaxString
            Me.ArcScaleComponent1.Value = cme.CurrentCount
            al = cme.GetAlarmState
            ' RedAlarm shows state index 1, OrangeAlarm 2 and Alarm1 3. Every other state,
            ' including LowAlarm and Alarm2, shows index 0.
            Select Case al
                Case AlarmState.RedAlarm
                    StateIndicatorComponent1.StateIndex = 1
                Case AlarmState.OrangeAlarm
                    StateIndicatorComponent1.StateIndex = 2
                Case AlarmState.Alarm1
                    StateIndicatorComponent1.StateIndex = 3
                Case Else
                    StateIndicatorComponent1.StateIndex = 0
            End Select

            col = GetAlarmColour(al)

            ' Only a red alarm is treated specially. Acknowledged, it shows blue. Unacknowledged,
            ' it switches between the alarm colour and "#00FFFFFF" according to _Blinkon, so
            ' successive calls make the text blink.
            If al <> AlarmState.RedAlarm Then
                Me.lbValue.ForeColor = ColorTranslator.FromHtml(col)
            Else
                If cme.AcknowledgedState = AcknowlegedState.Ack Then
                    Me.lbValue.ForeColor = ColorTranslator.FromHtml("Blue")
                ElseIf _Blinkon Then
                    Me.lbValue.ForeColor = ColorTranslator.FromHtml(col)
                Else
                    Me.lbValue.ForeColor = ColorTranslator.FromHtml("#00FFFFFF")
                End If
            End If
            ' Flipped on every call, whatever the state, so blinking continues from wherever it
            ' stood when a red alarm begins.
            _Blinkon = Not _Blinkon
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Picks a major tick count from the scale span, using a coarser step as the span grows. A span
    ''' of 200 falls under 300, so it gives 200/20 + 1 = 11 ticks. The division yields a Double,
    ''' which is rounded on return to Integer.
    ''' </summary>
    Private Function geticCount() As Integer
        Dim di As Integer
        Dim retval As Integer

        di = _cme.MaxValue - _cme.MinValue

        Select Case di
            Case Is < 150
                retval = (di / 10) + 1
            Case Is < 300
                retval = (di / 20) + 1
            Case Is < 400
                retval = (di / 30) + 1
            Case Is < 500
                retval = (di / 40) + 1
            Case Is < 800
                retval = (di / 50) + 1
            Case Is < 1000
                retval = (di / 80) + 1
            Case Else
                retval = (di / 100) + 1

        End Select
        Return retval

    End Function

    ''' <summary>
    ''' Binds the meter to the zone's limits. The three ranges split the scale at HighAlarm and
    ''' HighHighAlarm; for example min 0, HighAlarm 50, HighHighAlarm 80 and max 100 give ranges
    ''' 0–50, 50–80 and 80–100.
    ''' </summary>
    Public Sub InitAns(ans As DAL.OBJ.CMeZone) Implements IControl(Of DAL.OBJ.CMeZone).InitAns
        _cme = ans
        ' Assigns the property to itself, which runs CurrentCount's setter with its current value.
        ans.CurrentCount = ans.CurrentCount
        Me.ArcScaleComponent1.Value = ans.CurrentCount
        Me.ArcScaleComponent1.MaxValue = _cme.MaxValue
        Me.ArcScaleComponent1.MinValue = _cme.MinValue
        Me.ArcScaleComponent1.MajorTickCount = geticCount()
        Me.ArcScaleRange1.StartValue = _cme.MinValue
        Me.ArcScaleRange1.EndValue = _cme.HighAlarm
        Me.ArcScaleRange2.StartValue = _cme.HighAlarm
        Me.ArcScaleRange2.EndValue = _cme.HighHighAlarm
        Me.ArcScaleRange3.StartValue = _cme.HighHighAlarm
        Me.ArcScaleRange3.EndValue = _cme.MaxValue
    End Sub

    ''' <summary>
    ''' The gauges are added to the form directly rather than to a container, which is why SetRect
    ''' positions them in form coordinates.
    ''' </summary>
    Public Sub AddControls(frm As System.Windows.Forms.Form) Implements IControl(Of DAL.OBJ.CMeZone).AddControls
        frm.Controls.Add(lblName)
        frm.Controls.Add(Me.lbValue)
        frm.Controls.Add(Me.ggtraffic)
        frm.Controls.Add(Me.ggMeter)

    End Sub

    ''' <summary>
    ''' Converts the click from gauge coordinates to form coordinates before passing it on. A click
    ''' at (10,5) on ggMeter placed at (53,22) is raised as (63,27).
    ''' </summary>
    Private Sub ggMeter_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ggMeter.MouseClick
        Dim ev As MouseEventArgs = New MouseEventArgs(e.Button, e.Clicks, e.X + ggMeter.Location.X, e.Y + ggMeter.Location.Y, e.Delta)
        Me.raisemouseClick(ev)

    End Sub

    ''' <summary>
    ''' Same conversion as for ggMeter, offset by the traffic gauge's own location.
    ''' </summary>
    Private Sub ggtraffic_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ggtraffic.MouseClick
        Dim ev As MouseEventArgs

        ev = New MouseEventArgs(e.Button, e.Clicks, e.X + ggtraffic.Location.X, e.Y + ggtraffic.Location.Y, e.Delta)
        Me.raisemouseClick(ev)

    End Sub

End Class
End Namespace
