' Collects count-me report options into a CountmeReportInfo and then shows the report, emails it
' or saves it. On Load the form builds the period lookup and loads the zones. It takes its
' settings from the ReportInfo passed to the constructor, or else from deserialise, or else from a
' new instance. The Isedit flag then decides whether the date control is live or fixed, and which
' bar buttons appear. Every action first copies the controls back into _cmri through
' UpdateSRIfromControls, so that call must come before any build, email or save.
Imports CR
Imports DAL.OBJ
Imports WelneRia.NewStuff
Imports DevExpress.XtraBars
Imports msgcomp.PointInfoDB
Imports NMApp.Reports
Imports DevReportSettings
Imports NMApp.Texts
Imports NMLogic.NMSettings

Public Class frmCountMeReport
    Implements IFormWithLoad
    ''' <summary>
    ''' Set to True during Load, just before the zone handler is created.
    ''' </summary>
    Private _loaded As Boolean ' is Form loaded?
    Property IsLoaded() As Boolean Implements IFormWithLoad.IsLoaded
        Get
            Return _loaded
        End Get
        Set(ByVal Value As Boolean)
            _loaded = Value
        End Set
    End Property

    ''' <summary>
    ''' Ties the cbCMeZone check list and CMeZoneBindingSource to the shared check-handler logic;
    ''' the binding source must already hold data when this is constructed.
    ''' </summary>
    Private Class ZoneHandler
        Inherits CheckHandlerBase(Of CMeZone)
        Public Sub New(ByVal frm As frmCountMeReport)
            MyBase.New(frm.cbCMeZone, frm.CMeZoneBindingSource, frm)
        End Sub

        Public ReadOnly Property Frms() As frmCountMeReport
            Get
                Return CType(_frm, frmCountMeReport)
            End Get
        End Property

        Protected Overrides Function getIdValue(ByVal objt As CMeZone) As Object
            ' The id used for each checked item is the key of the parent zone, not of the CMeZone
            ' row itself.
            Return objt.Zone_Parent.PrimaryKey
        End Function

        Public Overrides Sub AfterCheckChange()
            SetCheckBox()
        End Sub


        Public Overrides Sub SelectAll()
            MyBase.SelectAll()
            ' Refreshes the check box after the base selection so both stay in step.
            AfterCheckChange()
        End Sub

        Protected Overrides Function GetCheckBox() As DevExpress.XtraEditors.CheckEdit
            Dim l As DevExpress.XtraEditors.CheckEdit
            Return l
        End Function
    End Class
   
    Private _clsbZone As ZoneHandler
    Private _cmri As WelneRia.NewStuff.CountmeReportInfo
    Private popupMenu1 As DevExpress.XtraBars.PopupMenu
    Private btnMinutes As DevExpress.XtraBars.BarButtonItem
    Private btnDaily As DevExpress.XtraBars.BarButtonItem
    Private btnWeekly As DevExpress.XtraBars.BarButtonItem
    Private btnMonthly As DevExpress.XtraBars.BarButtonItem
   
   
    Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' A form built this way skips the deserialise step in Load, because _cmri is already set.
    ''' </summary>
    Sub New(ByVal ri As ReportInfo)
        InitializeComponent()
        _cmri = New WelneRia.NewStuff.CountmeReportInfo(ri)
    End Sub
    Private Sub frmSensorReports_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        AldaZa.EnumLookupBuilder.UpdateLookup(Of CmeReportperiods)(luPeriod)
        ' Sets the default period, which the deserialised settings may replace further down in
        ' Load.
        If _cmri IsNot Nothing Then
            luPeriod.EditValue = _cmri.SummaryPeriod
        Else
            luPeriod.EditValue = CmeReportperiods.weekends
        End If

        Me.CMeZoneBindingSource.DataSource = CMeZone.DB.getall
       
        NewReportBuilder.Inst.Refresh(ReportTypes.CmeSitesinZones)
        Me.ControlBox = False
        _loaded = True
        _clsbZone = New ZoneHandler(Me)

        Dim msg As String = ""
        ' Runs only when no ReportInfo was supplied; a non-empty msg from deserialise is shown to
        ' the user.
        If _cmri Is Nothing Then
            _cmri = CountmeReportInfo.deserialise(msg)
            If msg <> "" Then MsgBox(msg)
            If _cmri IsNot Nothing Then luPeriod.EditValue = _cmri.SummaryPeriod
        End If
        ' Last fallback, so that the code below can always dereference _cmri.
        If _cmri Is Nothing Then _cmri = New CountmeReportInfo
        InitDateContol()
        ' Outside edit mode the start/end range comes from the date control, so InitDateContol
        ' must run first.
        If (Not _cmri.Isedit) Then
            _cmri.SE = DateControl1.GetSET
        End If
        ' ZonePKs is stored as a string and parsed into integers. Only the first entry preselects
        ' LUZones: if the list starts with 7, the zone with key 7 is selected, and no match leaves
        ' EditValue unchanged.
        Dim lst As List(Of Integer) = PropertyConverter.GetIntlistFromString(_cmri.ZonePKs)

        Dim zones As List(Of Zone) = Zone.DB.GetAllByName()
        With LUZones
            ZoneBindingSource.DataSource = zones
            ' Makes the drop-down tall enough to list every zone without scrolling.
            .Properties.DropDownRows = zones.Count
            If lst.Count > 0 Then
                For Each z As Zone In zones
                    If z.PrimaryKey = lst(0) Then
                        .EditValue = z
                    End If
                Next
            End If

        End With
        egbShowParts.BuildFromEnum(Of ReportParts)()
        egbShowParts.EditValue = _cmri.ShowParts
        spTimegrouping.Value = _cmri.TimeGrouping
        setVisibleitems()
    End Sub

    ''' <summary>
    ''' Edit mode offers only Save; normal mode offers Email, Print and the start-day item instead.
    ''' </summary>
    Private Sub setVisibleitems()
        If _cmri.Isedit Then
            barSave.Visibility = BarItemVisibility.Always
            BarEmail.Visibility = BarItemVisibility.Never
            BarPrint.Visibility = BarItemVisibility.Never
            BarStartDay.Visibility = BarItemVisibility.Never
        Else
            barSave.Visibility = BarItemVisibility.Never
            BarEmail.Visibility = BarItemVisibility.Always
            BarPrint.Visibility = BarItemVisibility.Always
            BarStartDay.Visibility = BarItemVisibility.Always
        End If

    End Sub

    Private Sub SetTimeGroupingVisible(ByVal bool As Boolean)
        LabelControl1.Visible = bool
        spTimegrouping.Visible = bool
    End Sub
   




    ''' <summary>
    ''' When editing, the date control is disabled and given a fresh DevStartEndDates. Otherwise it
    ''' restores its saved state and gets its period button handlers.
    ''' </summary>
    Protected Overridable Sub InitDateContol()
        DateControl1.Enabled = Not _cmri.Isedit
        If (_cmri.Isedit) Then
            Dim ss As New DevReports.DevStartEndDates
            DateControl1.SetStartend(ss)
            DateControl1.SetNearestPeriod()
            DateControl1.SetDateFooter()
        Else
            DateControl1.Init()
            DateControl1.desrialise()
            DateControl1.SetNearestPeriod()
            DateControl1.SetDateFooter()
            DateControl1.AddPeriodButtonhandlers()
        End If

    End Sub

    Private Sub BarExit_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BarPrint_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarPrint.ItemClick
        ' The date control state and the report info are both saved before SE is refreshed and the
        ' report is built.
        DateControl1.Serialise(Nothing)
        Dim msg As String = ""
        UpdateSRIfromControls()
        _cmri.Serialise(msg)
        _cmri.SE = DateControl1.GetSET
        NewReportBuilder.Inst.BuildReportandShow(_cmri)
    End Sub
    ''' <summary>
    ''' Same sequence as printing, but it forces ZonePKs to the given key string after the controls
    ''' have been copied.
    ''' </summary>
    Private Sub BuildReportWithSpecificZone(ByVal ZoneIDPK As String)
        DateControl1.Serialise(Nothing)
        Dim msg As String = ""
        UpdateSRIfromControls()
        _cmri.ZonePKs = ZoneIDPK
        _cmri.Serialise(msg)
        _cmri.SE = DateControl1.GetSET
        NewReportBuilder.Inst.BuildReportandShow(_cmri)
    End Sub

    Private Sub BarEmail_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarEmail.ItemClick

        UpdateSRIfromControls()
        Dim ri = _cmri.GetReportInfo
        ' When set, the Tag holds a DateInterval as an integer. Minute is raised to Hour for
        ' emailed reports, so a Minute tag yields Hour.
        Dim b = BarPeriodTimes.Tag
        If b IsNot Nothing Then
            Dim p As Microsoft.VisualBasic.DateInterval = CInt(b)
            If p = DateInterval.Minute Then
                p = DateInterval.Hour
            End If
            ri.ReportPeriod = p
            ri.TimeGrouping = spTimegrouping.Value
        End If
        Dim frm = New frmEmailReportEdit(ri)
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' Writes the edited options back through UpdateRi and returns OK to the caller.
    ''' </summary>
    Private Sub barSave_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        UpdateSRIfromControls()
        _cmri.UpdateRi()
        Me.DialogResult = DialogResult.OK
    End Sub
    Private Sub UpdateSRIfromControls()
        If LUZones.EditValue IsNot Nothing Then
            ' The lookup holds a Zone, so only that single zone's key replaces ZonePKs.
            _cmri.ZonePKs = LUZones.EditValue.PrimaryKey
        End If
        _cmri.ShowParts = egbShowParts.EditValue
        If _cmri IsNot Nothing Then
            _cmri.SummaryPeriod = luPeriod.EditValue
        End If

        _cmri.TimeGrouping = spTimegrouping.Value

    End Sub

    Private Sub DateControl1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateControl1.Load

    End Sub

    Private Sub cbCMeZone_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub StandaloneBarDockControl1_Click(sender As System.Object, e As System.EventArgs) Handles StandaloneBarDockControl1.Click

    End Sub


    Private Sub luPeriod_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles luPeriod.EditValueChanged

    End Sub

    Private Sub luPeriod_EditValueChanging(sender As System.Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles luPeriod.EditValueChanging
        ' Reading NewValue here updates _cmri before the edit value is committed. The
        ' time-grouping spinner and its label show only for the weekends period.
        Dim nv As CmeReportperiods = e.NewValue
        If _cmri IsNot Nothing Then
            _cmri.SummaryPeriod = nv
        End If
        spTimegrouping.Visible = (nv = CmeReportperiods.weekends)
        LabelControl1.Visible = (nv = CmeReportperiods.weekends)


    End Sub
End Class
