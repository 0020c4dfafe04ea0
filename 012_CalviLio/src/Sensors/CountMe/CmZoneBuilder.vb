' Prepares each CMeZoneControl that the base RectBuilder places for a CMeZone, using two hooks
' around positioning. BeforeLocating suspends the form's layout and AfterLocating resumes it, so
' each control's hooks must run as a pair, in that order.
Imports NMDAL2.DAL.OBJ.ModelObj
Imports CalviLio.Gauge
Imports NMDAL2.DAL.FJSQL
Imports NMDAL2.DAL.OBJ
Imports NMApp.Ctrl.SC.Gauge
Imports DORMERIX.SensActions
Imports DORMERIX
Imports AldaZa.framework.View.Forms
Imports AldaZa.framework.View.Forms.Controls
Imports AldaZa.framework.View.Forms.Grids
Imports NMApp
Imports NMApp.Ctrl.SC.Gauge.Inst
Imports LayoutControlExt
Imports DevExpress.XtraEditors
Imports CalviLio.Sensors.CountMe
Imports DORMERIX.DBHelpers.SqlHelpers.FJBulk
Imports DevExpress.XtraEditors.Controls
Imports AldaZa.framework
Imports NMApp.Ctrl.SC.Gauge.Slider
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports CalviLio.Gauge.Kpis.RangedGauge
Imports CalviLio.Gauge.SensGauges.GaugeInst
Imports System.Windows.Forms
Imports DORMERIX.SensActions.RuleExec

Namespace Sensors.CountMe

  Public Class CmZoneBuilder
    Inherits RectBuilder(Of CMeZoneControl, DAL.OBJ.CMeZone)

    Public Sub New(frm As Form)
      _frm = frm
    End Sub
    ''' <summary>
    ''' Shared by every control this builder places.
    ''' </summary>
    Private _frm As Form

    Protected Overrides Sub BeforeLocating(sc As CMeZoneControl, cfobj As DAL.OBJ.CMeZone, index As Integer)
      sc.ParentForm = _frm
      sc.CreateControls()
      sc.InitLayout()
      ' Held suspended across the base class's locating step; AfterLocating resumes it.
      _frm.SuspendLayout()
      sc.InitGauge(index)
    End Sub

    Protected Overrides Sub AfterLocating(sc As CMeZoneControl, cfobj As DAL.OBJ.CMeZone, index As Integer)
      sc.AddControls(_frm)
      sc.EndInit()
      ' False skips forcing a layout pass here, before the zone data is applied.
      _frm.ResumeLayout(False)
      sc.InitAns(cfobj)
      sc.Redraw(cfobj, False)
    End Sub
  End Class
End Namespace
