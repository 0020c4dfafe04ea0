' Hosts CountMeView in a ribbon form. The constructor wraps this form in the view, and Load starts
' it with an empty zone list. The timer, resize and reset-button events forward to Refresh, Resize
' and ShowResetDialog, while the ICMForm members hand the view this form, its timer, its reset
' button and the tile area.
Imports DevExpress.XtraEditors
Imports NMControls
Imports SQLLib
Imports CalviLio
Imports CalviLio.NMUI
Imports NMLogic
Imports CalviLio.Sensors
Imports CalviLio.Sensors.CountMe
Imports System.Linq

Public Class frmCountmeClientView
    Implements CountMeView.ICMForm
    Dim _cv As CountMeView
    Public Sub New()
        InitializeComponent()
        ' Created in the constructor because the Load handler below calls into it.
        _cv = New CountMeView(Me)
    End Sub
    Private Sub frmSensorView_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim lst As New List(Of Integer)
        _cv.Load(lst)

        ' Set after _cv.Load, which turns ControlBox off, so this form keeps its control box.
        Me.ControlBox = True
        Me.Text = "View Zone People Counts"
    End Sub

    Private ReadOnly Property ICMForm_Timer1 As Timer Implements CountMeView.ICMForm.Timer1
        Get
            Return Me.Timer1
        End Get
    End Property

    Public ReadOnly Property Form As Form Implements CountMeView.ICMForm.Form
        Get
            Return Me
        End Get
    End Property

    Private ReadOnly Property ICMForm_BarReset As DevExpress.XtraBars.BarButtonItem Implements CountMeView.ICMForm.BarReset
        Get
            Return barReset
        End Get
    End Property

    ''' <summary>
    ''' Returning Nothing makes the view skip every acknowledge caption and enable update on this
    ''' form.
    ''' </summary>
    Public ReadOnly Property BarAcknowledge As DevExpress.XtraBars.BarButtonItem Implements CountMeView.ICMForm.BarAcknowledge
        Get
            Return Nothing
        End Get
    End Property

    Friend Function getrect() As Rectangle Implements CountMeView.ICMForm.getrect
        ' Tiles are laid out below the top 80 pixels, or below the ribbon if it is taller; a
        ' 1593x880 client area with a shorter ribbon gives (0, 80, 1593, 800).
        Dim top As Integer = 80
        Dim ribbon = Me.Controls.OfType(Of DevExpress.XtraBars.Ribbon.RibbonControl)().FirstOrDefault()
        If ribbon IsNot Nothing Then top = Math.Max(top, ribbon.Bottom)
        Return New Rectangle(0, top, Me.ClientSize.Width, Me.ClientSize.Height - top)
    End Function
    ''' <summary>
    ''' Fires once a second once _cv.Load has set the interval and enabled the timer.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If _cv IsNot Nothing Then
            _cv.Refresh()
        End If
    End Sub

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub
    Private Sub SelectOrAcknowledge(sender As ASControl, isSelected As Boolean)

    End Sub

    ''' <summary>
    ''' Resize can fire before the constructor has assigned _cv, hence the check.
    ''' </summary>
    Private Sub frmSnsorView_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If _cv IsNot Nothing Then
            _cv.Resize()
        End If
    End Sub

    ''' <summary>
    ''' Does nothing when no zone is selected.
    ''' </summary>
    Private Sub barReset_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barReset.ItemClick
        _cv.ShowResetDialog(Of frmCountReset)()
    End Sub
End Class
