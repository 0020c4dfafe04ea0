' Hosts a CountMeView that the constructor creates with this form, which it reaches through
' ICMForm for the timer, the reset and acknowledge buttons, the form and a drawing rectangle. Form
' events are forwarded to it: Load starts it, each timer tick refreshes it, resizing resizes it,
' and the bar buttons open a frmCountReset dialog or toggle the acknowledge state.
Imports DalnoRo.CountMeView
Imports DevExpress.XtraBars

Public Class frmCountmeView : Implements ICMForm

    Private _cv As CountMeView

    Private ReadOnly Property ICMForm_Timer1 As Timer Implements ICMForm.Timer1
        Get
            Return Me.Timer1
        End Get
    End Property

    Public ReadOnly Property Form As Form Implements ICMForm.Form
        Get
            Return Me
        End Get
    End Property

    Private ReadOnly Property ICMForm_BarReset As BarButtonItem Implements ICMForm.BarReset
        Get
            Return Me.barReset
        End Get
    End Property

    Public ReadOnly Property BarAcknowledge As BarButtonItem Implements ICMForm.BarAcknowledge
        Get
            Return Me.barAck
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
        ' Created after InitializeComponent so the controls returned by the ICMForm properties
        ' already exist when the form is handed over.
        _cv = New CountMeView(Me)
    End Sub

    Friend Function getrect() As Rectangle
        ' Leaves a 39-pixel strip at the top; an 800 by 600 client area gives a rectangle at (0,
        ' 39) sized 800 by 561.
        Return New Rectangle(0, 39, Me.ClientSize.Width, Me.ClientSize.Height - 39)
    End Function

    Private Function ICMForm_getrect() As Rectangle Implements ICMForm.getrect
        Return Me.getrect()
    End Function

    Private Sub frmSensorView_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        _cv.Load(Nothing)
        Me.Text = "View Zone People Counts"
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If _cv IsNot Nothing Then
            _cv.Refresh()
        End If
    End Sub

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub SelectOrAcknowledge(sender As CalviLio.Sensors.ASControl, isSelected As Boolean)
    End Sub

    Private Sub frmSnsorView_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Resize can be raised while InitializeComponent runs, before _cv is assigned, so the call
        ' is skipped until then.
        If _cv IsNot Nothing Then
            _cv.Resize()
        End If
    End Sub

    Private Sub frmCountmeView_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
    End Sub

    Private Sub barReset_ItemClick(sender As Object, e As ItemClickEventArgs) Handles barReset.ItemClick
        _cv.ShowResetDialog(Of frmCountReset)()
    End Sub

    Private Sub barAck_ItemClick(sender As Object, e As ItemClickEventArgs) Handles barAck.ItemClick
        _cv.ToggleackState()
    End Sub
End Class
