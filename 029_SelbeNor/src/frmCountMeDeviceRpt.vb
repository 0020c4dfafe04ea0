''' <summary>
''' A form that edits or runs a count-me device report whose settings live in a CMDReportInfo. Load
''' resolves that info, prepares the date control, report parts, time grouping and device list, then
''' shows either the Save item or the print, email and start day items, depending on edit mode.
''' Before printing or saving, UpdateSRIfromControls copies the control values back into the info.
''' The device key is also written back each time the device lookup changes, and daily mode hides
''' the time grouping controls.
''' </summary>
Public Class frmCountmeDeviceRpt
    Implements IFormWithLoad

#Region "Private Class - Zone Handler"

    ''' <summary>
    ''' Binds the zone check list of a frmCountMeReport. After a check change or Select All,
    ''' SetCheckBox refreshes the all-zones check box that GetCheckBox supplies.
    ''' </summary>
    Private Class ZoneHandler
        Inherits CheckHandlerBase(Of DAL.OBJ.CMeZone)

        Public Sub New(ByVal frm As frmCountMeReport)
            MyBase.New(frm.cbCMeZone, frm.CMeZoneBindingSource, frm)
        End Sub

        ''' <summary>
        ''' The id is the primary key of the zone's parent, not of the zone itself.
        ''' </summary>
        Protected Overrides Function getIdValue(ByVal objt As DAL.OBJ.CMeZone) As Object
            Return objt.Zone_Parent.PrimaryKey
        End Function

        Public ReadOnly Property Frms() As frmCountMeReport
            Get
                Return DirectCast(_frm, frmCountMeReport)
            End Get
        End Property

        Public Overrides Sub AfterCheckChange()
            SetCheckBox()
        End Sub
        Public Overrides Sub SelectAll()
            Call MyBase.SelectAll()
            ' Runs after the base SelectAll so the all-zones check box reflects the new selection.
            Call AfterCheckChange()
        End Sub

        Protected Overrides Function GetCheckBox() As DevExpress.XtraEditors.CheckEdit
            Return Frms.chkAllCMeZone

        End Function


    End Class
#End Region


    ''' <summary>
    ''' Set to True during Load and exposed through IFormWithLoad.
    ''' </summary>
    Private _loaded As Boolean
    Property IsLoaded() As Boolean Implements IFormWithLoad.IsLoaded
        Get
            Return _loaded
        End Get
        Set(ByVal value As Boolean)
            _loaded = value
        End Set
    End Property

    ''' <summary>
    ''' The report settings this form reads at load and writes back before print or save. It stays
    ''' Nothing until the ReportInfo constructor or Load assigns it.
    ''' </summary>
    Private _cmri As WelneRia.NewStuff.CMDReportInfo

#Region "Constructor"
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Wraps the given report info and sets ShowDaily from its daily flag. Because _cmri is then
    ''' set, Load skips deserialising saved settings.
    ''' </summary>
    Public Sub New(ByVal ri As DAL.OBJ.ReportInfo)
        InitializeComponent()
        _cmri = New WelneRia.NewStuff.CMDReportInfo(ri)

        If _cmri.IsDaily = WelneRia.NewStuff.CMDReportInfo.DailyOrNonDaily.daily Then
            ShowDaily.Checked = True
        Else
            ShowDaily.Checked = False
        End If

    End Sub

#End Region


    Private Sub frmSensorReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call WelneRia.NewStuff.NewReportBuilder.Inst.Refresh(NMApp.Reports.ReportTypes.countMeDevice)
        Me.ControlBox = False
        _loaded = True
        Dim Description As String = ""
        ' Settings are tried in order: the constructor's value, then deserialised saved settings,
        ' then a fresh countMeDevice ReportInfo. Any message placed in Description by
        ' deserialising is shown.
        If _cmri Is Nothing Then
            _cmri = WelneRia.NewStuff.CMDReportInfo.deserialise(Description)
            If Description <> "" Then
                MsgBox(Description)
            End If
        End If
        If _cmri Is Nothing Then
            Dim ri As New DAL.OBJ.ReportInfo
            ri.ReportType = NMApp.Reports.ReportTypes.countMeDevice
            _cmri = New WelneRia.NewStuff.CMDReportInfo(ri)
        End If

        ' The date control must be initialised before GetSET is read from it.
        Call InitDateContol()
        ' In edit mode the saved period is kept. Otherwise the period is taken from the date
        ' control.
        If Not _cmri.Isedit Then
            _cmri.SE = DateControl1.GetSET
        End If
        egbShowParts.BuildFromEnum(Of NMApp.Reports.ReportParts)()
        egbShowParts.EditValue = _cmri.ShowParts
        spTimegrouping.Value = _cmri.TimeGrouping

        'Load data 
        Dim devs As List(Of DAL.OBJ.CMeDevice) = DAL.OBJ.CMeDevice.DB.GetByName()
        ' Sizes the drop-down so every device shows without scrolling.
        Me.cmedeviceLookUpEdit.Properties.DropDownRows = devs.Count
        Me.CMeDeviceBindingSource.DataSource = devs

        ' A DevicePK of 0 means no device was saved, so the first device by name (if any) is
        ' chosen. Setting EditValue raises EditValueChanged, which writes the key back to _cmri.
        If _cmri.DevicePK = 0 Then
            Me.cmedeviceLookUpEdit.EditValue = devs.FirstOrDefault
        Else
            Me.cmedeviceLookUpEdit.EditValue = DAL.OBJ.CMeDevice.DB.GetOneByPk(_cmri.DevicePK)
        End If

        ' Bound only after the device has been chosen and its key written back.
        Me.CMDReportInfoBindingSource.DataSource = _cmri
        setVisibleitems()
        SetTimeGroupingVisible()
    End Sub

    ''' <summary>
    ''' Edit mode shows only Save. Otherwise Save is hidden and email, print and start day are
    ''' shown.
    ''' </summary>
    Private Sub setVisibleitems()
        If _cmri.Isedit Then
            barSave.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            BarEmail.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            BarPrint.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            BarStartDay.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        Else
            barSave.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            BarEmail.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            BarPrint.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            BarStartDay.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        End If
    End Sub

    Private Sub SetTimeGroupingVisible()
        LabelControl1.Visible = Not ShowDaily.Checked
        spTimegrouping.Visible = Not ShowDaily.Checked
    End Sub

    ''' <summary>
    ''' In edit mode the date control is disabled and given a new DevStartEndDates. Otherwise it is
    ''' restored from its own saved state and its period buttons are wired. Both paths then snap to
    ''' the nearest period and refresh the footer.
    ''' </summary>
    Protected Overridable Sub InitDateContol()
        DateControl1.Enabled = Not _cmri.Isedit
        If _cmri.Isedit Then
            Dim se As New DevReports.DevStartEndDates
            Call DateControl1.SetStartend(se)
            DateControl1.SetNearestPeriod()
            DateControl1.SetDateFooter()
        Else
            Call DateControl1.Init()
            DateControl1.desrialise()
            DateControl1.SetNearestPeriod()
            DateControl1.SetDateFooter()
            DateControl1.AddPeriodButtonhandlers()
        End If
    End Sub

    Private Sub BarExit_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BarPrint_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarPrint.ItemClick
        ' Saves the date control state and the report settings first. The period is then read from
        ' the date control before the report is built and shown.
        DateControl1.Serialise(Nothing)
        Dim Description As String = ""
        UpdateSRIfromControls()
        _cmri.Serialise(Description)
        _cmri.SE = DateControl1.GetSET()

        WelneRia.NewStuff.NewReportBuilder.Inst.BuildReportandShow(_cmri)

    End Sub

    Private Sub BarEmail_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarEmail.ItemClick
        ' Edits the underlying ReportInfo directly, so the changes stay on _cmri.RI.
        Dim z As DAL.OBJ.ReportInfo = _cmri.RI
        Dim time As Object = BarPeriodTimes.Tag
        ' With no period stored in the tag, the email dialog is not opened.
        If time Is Nothing Then Exit Sub
        Dim di As Microsoft.VisualBasic.DateInterval = CType(CInt(time), Microsoft.VisualBasic.DateInterval)
        ' A minute period is raised to hours: a tag holding DateInterval.Minute gives ReportPeriod
        ' = Hour.
        If di = Microsoft.VisualBasic.DateInterval.Minute Then
            di = Microsoft.VisualBasic.DateInterval.Hour
        End If
        z.ReportPeriod = di

        z.TimeGrouping = Convert.ToInt32(spTimegrouping.Value)

        Dim frm As New frmEmailReportEdit(z)
        frm.ShowDialog()
    End Sub

    Private Sub barSave_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        UpdateSRIfromControls()
        ' On a modal form, setting DialogResult also closes it.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub UpdateSRIfromControls()
        updatedevicepk()

        _cmri.ShowParts = CType(egbShowParts.EditValue, NMApp.Reports.ReportParts)

        If ShowDaily.Checked Then
            _cmri.IsDaily = WelneRia.NewStuff.CMDReportInfo.DailyOrNonDaily.daily
        Else
            _cmri.IsDaily = WelneRia.NewStuff.CMDReportInfo.DailyOrNonDaily.NonDaily
        End If

        _cmri.TimeGrouping = Convert.ToInt32(spTimegrouping.Value)
    End Sub

    Private Sub cmedeviceLookUpEdit_EditValueChanged(sender As Object, e As EventArgs) Handles cmedeviceLookUpEdit.EditValueChanged
        updatedevicepk()
    End Sub

    ''' <summary>
    ''' Leaves DevicePK unchanged when the lookup is empty or its value is not a CMeDevice.
    ''' </summary>
    Private Sub updatedevicepk()
        Dim de As DAL.OBJ.CMeDevice = TryCast(cmedeviceLookUpEdit.EditValue, DAL.OBJ.CMeDevice)
        If de IsNot Nothing Then
            _cmri.DevicePK = CInt(de.PrimaryKey)
        End If
    End Sub

    ''' <summary>
    ''' Hides the time grouping controls whenever daily is checked.
    ''' </summary>
    Private Sub ShowDaily_CheckedChanged(sender As Object, e As EventArgs) Handles ShowDaily.CheckedChanged
        SetTimeGroupingVisible()
    End Sub

    Private Sub StandaloneBarDockControl1_Click(sender As Object, e As EventArgs) Handles StandaloneBarDockControl1.Click

    End Sub
End Class
