' A form where the user picks sensor categories, analog sensors and a date range, then prints,
' emails or saves a sensor report from those choices. On load it fills both checklists from the
' database, gets a SensorReportInfo (passed in, deserialised or new) and sets up the date control.
' Two nested handlers keep the category and sensor checklists in step with each other. The
' SensorReportInfo is the shared state: UpdateSRIfromControls copies the checked sensors and the
' details flag into it before a print, email or save. In edit mode only Save is shown and the
' dates are disabled.
Imports System.ComponentModel
Imports NMApp.Reports
Imports DevReports
Imports DevReportSettings
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraEditors.Controls
Imports WelneRia.NewStuff

Public Class frmSensorReports
    Implements IFormWithLoad
    Private _clsbCat As CategoryHandler


    Private _clsbAna As AnaHandler
    ''' <summary>
    ''' Set by the ReportInfo constructor; otherwise Load fills it by deserialising, or with a new
    ''' instance.
    ''' </summary>
    Private _sri As SensorReportInfo
#Region "Form Properties"
    Private _IsLoaded As Boolean
    Public Property IsLoaded() As Boolean Implements IFormWithLoad.IsLoaded
        Get
            Return _IsLoaded
        End Get
        Set(ByVal Value As Boolean)
            _IsLoaded = Value
        End Set
    End Property
#End Region

#Region "Initialisation"
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Because _sri is set here, Load skips deserialising saved settings and keeps this report's
    ''' values.
    ''' </summary>
    Public Sub New(ByVal ri As DAL.OBJ.ReportInfo)


        'This call is required by the Windows Form Designer.
        InitializeComponent()
        _sri = New SensorReportInfo(ri)
    End Sub

    Private Sub frmSensorReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SensorCategoryBindingSource.DataSource = DAL.OBJ.SensorCategory.DB.GetallByName
        AnaSensorBindingSource.DataSource = DAL.OBJ.AnaSensor.DB.GetallByNamewithCategory
        NewReportBuilder.Inst.Refresh(NMApp.Reports.ReportTypes.Sensor)


        Me.ControlBox = False
        Me.IsLoaded = True

        ' Both handlers must exist before Initfromstrings below, because
        ' AnaHandler.AfterCheckChange reaches _clsbCat.
        _clsbCat = New CategoryHandler(Me)

        _clsbAna = New AnaHandler(Me)
        ' default sensor report  if (no sensor report set)
        Dim strError As String = ""
        ' deserialise reports problems through strError. The message is shown but loading carries
        ' on, and the next line falls back to a fresh instance if nothing came back.
        If _sri Is Nothing Then _sri = SensorReportInfo.deserialise(strError)
        If strError <> "" Then MsgBox(strError)
        If _sri Is Nothing Then _sri = New SensorReportInfo
        ' Must run before the next line, since GetSET reads the control after it has been restored
        ' and snapped to the nearest period.
        InitDateContol()

        ' In edit mode the stored SE is kept instead of the control's dates.
        If Not _sri.Isedit Then _sri.SE = DateControl1.GetSET
        _clsbAna.Initfromstrings(_sri.AnasensorPKs)

        Me.chkShowData.Checked = _sri.ShowDetails

        setVisibleitems()

    End Sub
    ''' <summary>
    ''' Edit mode offers only Save; otherwise Email, Print and StartDay are shown and Save is
    ''' hidden.
    ''' </summary>
    Private Sub setVisibleitems()
        If _sri.Isedit Then
            Me.barSave.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Me.BarEmail.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Me.BarPrint.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Me.BarStartDay.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        Else
            Me.barSave.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Me.BarEmail.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Me.BarPrint.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Me.BarStartDay.Visibility = DevExpress.XtraBars.BarItemVisibility.Always

        End If

    End Sub
    ''' <summary>
    ''' In edit mode the control is disabled and given new DevStartEndDates rather than its saved
    ''' state. Otherwise it restores its own saved settings and gets its period button handlers.
    ''' </summary>
    Protected Overridable Sub InitDateContol()
        Me.DateControl1.Enabled = Not _sri.Isedit
        If _sri.Isedit Then
            Dim se As New DevStartEndDates
            Me.DateControl1.SetStartend(se)

            DateControl1.SetNearestPeriod()
            DateControl1.SetDateFooter()

        Else
            Me.DateControl1.Init()

            DateControl1.desrialise()
            DateControl1.SetNearestPeriod()
            DateControl1.SetDateFooter()
            DateControl1.AddPeriodButtonhandlers()

        End If
    End Sub

#End Region


#Region "BarClicks"

    Private Sub BarExit_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BarPrint_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarPrint.ItemClick
        ' Saves the date control and the report settings, so the next load without a ReportInfo
        ' restores them.
        Me.DateControl1.Serialise(Nothing)
        Dim st As String = ""
        UpdateSRIfromControls()
        _sri.Serialise(st)
        _sri.SE = DateControl1.GetSET
        NewReportBuilder.Inst.BuildReportandShow(_sri)
    End Sub


    Private Sub BarEmail_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarEmail.ItemClick
        UpdateSRIfromControls()
        Dim RI As DAL.OBJ.ReportInfo = _sri.GetReportInfo()

        ' The Tag holds a DateInterval as an integer. Minute is raised to Hour for emailed
        ' reports, e.g. Tag = DateInterval.Minute gives ReportPeriod = Hour. With no Tag, RI keeps
        ' its own period.
        Dim i = Me.BarPeriodTimes.Tag
        If Not i Is Nothing Then
            Dim intval As Integer = CInt(i)
            Dim Di As DateInterval = CType(intval, DateInterval)
            If Di = DateInterval.Minute Then
                Di = DateInterval.Hour
            End If
            RI.ReportPeriod = Di
        End If

        Dim frm As New SelbeNor.frmEmailReportEdit(RI)
        frm.ShowDialog()
        frm.Dispose()
    End Sub
    Private Sub barSave_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        UpdateSRIfromControls()
        ' Pushes the edited values back into the wrapped ReportInfo before the OK result is set.
        _sri.UpdateRi()
        Me.DialogResult = DialogResult.OK
    End Sub
    Private Sub UpdateSRIfromControls()
        _sri.AnasensorPKs = _clsbAna.GetChosenString
        _sri.ShowDetails = Me.chkShowData.Checked
    End Sub
#End Region
    ''' <summary>
    ''' Binds cbCategory to the category list; checking categories rebuilds the sensor list.
    ''' </summary>
    Private Class CategoryHandler
        Inherits CheckHandlerBase(Of DAL.OBJ.SensorCategory)
        Public ReadOnly Property Frms() As frmSensorReports
            Get
                Return CType(_frm, frmSensorReports)
            End Get
        End Property
        Public Sub New(ByVal frm As frmSensorReports)
            MyBase.New(frm.cbCategory, frm.SensorCategoryBindingSource, frm)
        End Sub

        ''' <summary>
        ''' Checked categories narrow the sensors. For example, categories 3 and 5 checked loads
        ''' only their sensors, and none checked leaves an empty sensor list. Both "all" boxes are
        ''' then refreshed.
        ''' </summary>
        Public Overrides Sub AfterCheckChange()
            ' all analog sensors change depending on category
            Dim pks As List(Of Integer) = Me.GetChosenInts
            If pks.Count <> 0 Then
                Dim ana As List(Of DAL.OBJ.AnaSensor) = CType(DAL.OBJ.AnaSensor.DB.GetAnaSensorsFromCatpks(pks), List(Of DAL.OBJ.AnaSensor))
                Frms._clsbAna.SetDataSource(ana, True)
            Else
                Frms._clsbAna.SetDataSource(New List(Of DAL.OBJ.AnaSensor), True)
            End If

            Frms._clsbAna.SetCheckBox()
            Me.SetCheckBox()

        End Sub


        Public Overrides Sub SelectAll()
            MyBase.SelectAll()
            ' Called explicitly so the sensor list follows a select-all of categories.
            Me.AfterCheckChange()

        End Sub


        Protected Overrides Function GetCheckBox() As DevExpress.XtraEditors.CheckEdit
            Return Frms.chkAllCats
        End Function
    End Class


    ''' <summary>
    ''' Binds cbAnaSensor to the sensor list; checking sensors recomputes which categories are
    ''' ticked.
    ''' </summary>
    Private Class AnaHandler
        Inherits CheckHandlerBase(Of DAL.OBJ.AnaSensor)

        Public ReadOnly Property Frms() As frmSensorReports
            Get
                Return CType(_frm, frmSensorReports)
            End Get
        End Property
        Public Sub New(ByVal frm As frmSensorReports)
            MyBase.New(frm.cbAnaSensor, frm.AnaSensorBindingSource, frm)

        End Sub
        Public Overrides Sub AfterCheckChange()
            ' category changes when a sensor is selected
            Frms._clsbCat.UnSelectAll()
            Dim Ansl As List(Of DAL.OBJ.AnaSensor) = Me.GetChosenList
            For Each ans As DAL.OBJ.AnaSensor In Ansl
                If Not ans.SensorCategory_Parent Is Nothing Then
                    Frms._clsbCat.SetSelected(ans.SensorCategory_Parent, True)
                End If
            Next
            Frms._clsbCat.SetCheckBox()
            Me.SetCheckBox()
        End Sub
        ''' <summary>
        ''' Shadows hides any base member of the same name. It restores the checks from the stored
        ''' key string, then syncs the categories.
        ''' </summary>
        Public Shadows Sub Initfromstrings(ByVal anpks As String)
            Me.SetItemsChosen(anpks)
            AfterCheckChange()
        End Sub
        ''' <summary>
        ''' The "all sensors" checkbox that SetCheckBox updates for this list.
        ''' </summary>
        Protected Overrides Function GetCheckBox() As DevExpress.XtraEditors.CheckEdit
            Return Frms.chkAllSensors
        End Function
    End Class
End Class
