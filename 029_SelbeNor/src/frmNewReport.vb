' Lets the user set up a report's dates, filters, grouping and time grouping, then preview it,
' email it, or save the choices back into an existing report. A private loader object holds the
' report type and drives every control setup. The base loader restores the last settings saved for
' that type from a binary file. The edit loader starts from a ReportInfo handed to the constructor
' and writes changes back into it. The loader must be chosen, through a constructor or SetRT,
' before the Load event runs, because Load delegates to it.
Imports NMServiceFuncs.CustomersUseCase
Imports NMDAL2.AnyContainerCustomers
Imports DAL.OBJ
Imports CommonForms
Imports NMServiceFuncs
Imports NMApp
Imports CalviLio.EmailReport.Builders
Imports NMControls
Imports NMApp.Reports

Public Class frmNewReport

    ''' <summary>
    ''' Every handler goes through this loader, so its runtime type decides whether the form works
    ''' in new-report mode or edit mode.
    ''' </summary>
    Private _FormLoader As FormLoaderBase

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' New reports default to STAT_PLANT until SetRT or ShowControls changes the type.
        _FormLoader = New FormLoaderBase(Me, ReportTypes.STAT_PLANT)
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub New(ri As ReportInfo)


        InitializeComponent()
        _FormLoader = New FormLoaderEdit(Me, ri)

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' This always creates a base loader, so an edit loader is discarded and Save will then fall
    ''' through to "cannot save".
    ''' </summary>
    Public Sub SetRT(rt As ReportTypes)
        _FormLoader = New FormLoaderBase(Me, rt)
    End Sub

    ''' <summary>
    ''' ShowControlsBuild sets the loader's type to rt first, so the base loader's GETRI then reads
    ''' the saved settings for rt rather than for the old type.
    ''' </summary>
    Public Sub ShowControls(rt As ReportTypes)
        _FormLoader.ShowControlsBuild(rt)
        _FormLoader.InitgroupfromRI()

    End Sub

    Public ReadOnly Property ReportType As ReportTypes
        Get
            Return _FormLoader.ReportType

        End Get
    End Property

    Private Sub frmNewReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        _FormLoader.Load()
        ' With the title-bar buttons removed, the bar items are left to close the form.
        ControlBox = False
    End Sub

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Close()

    End Sub


    Private Sub BarPrint_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarPrint.ItemClick


        DateControl1.Serialise(Nothing)

        ' The choices are saved before the report is built, so the next time a base loader opens
        ' this report type, Load restores them.
        Dim rip = _FormLoader.GetReportInfoUdate()
        _FormLoader.SerailiseReportInfo(rip)

        WelneRia.ReportBuilder.Inst.BuildReportandShow(rip)


    End Sub

    Private Sub BarEmail_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarEmail.ItemClick
        Dim rip = _FormLoader.GetReportInfoUdate()


        ' A Minute period is widened to Hour; any other interval is passed on unchanged. Without a
        ' tag, ReportPeriod keeps whatever GetReportInfoUdate gave it.
        Dim per = BarPeriodTimes.Tag
        If Not per Is Nothing Then

            Dim di = CType(per, DateInterval)
            If di = DateInterval.Minute Then
                di = DateInterval.Hour
            End If
            rip.ReportPeriod = di
        End If

        Using frm As New frmEmailReportEdit(rip)
            frm.ShowDialog()
        End Using

    End Sub

    Private Sub barSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick

        ' Only the edit loader can save: it copies the current filters and grouping into the
        ' ReportInfo the caller passed in, and the caller can read that object after
        ' DialogResult.OK.
        Dim fl = TryCast(_FormLoader, FormLoaderEdit)
        If Not fl Is Nothing Then
            fl.CopyReportfilters()
            Me.DialogResult = DialogResult.OK
            Close()
        Else
            MsgBox("cannot save")
        End If
    End Sub

    ''' <summary>
    ''' Fills the form's controls from a report type and saved settings, and reads them back into a
    ''' fresh report info.
    ''' </summary>
    Private Class FormLoaderBase

        Protected _frm As frmNewReport
        Friend _ReportType As ReportTypes

        Public Sub New(frm As frmNewReport, rt As ReportTypes)

            _frm = frm

            _ReportType = rt
            ' The type's name becomes the title, e.g. LOAD_DISTRIBUTION shows as "LOAD
            ' DISTRIBUTION".
            _frm.Text = _ReportType.ToString().Replace("_", " ")

            _frm.barDescription.Caption = _ReportType.ToString.Replace("_", " ")
        End Sub

        Friend ReadOnly Property ReportType As ReportTypes
            Get
                Return _ReportType

            End Get
        End Property

        Protected Overridable Sub InitDateContol()
            _frm.DateControl1.Enabled = True
            _frm.DateControl1.Init()
            _frm.DateControl1.desrialise()
            _frm.DateControl1.SetNearestPeriod()
            _frm.DateControl1.SetDateFooter()
            _frm.DateControl1.AddPeriodButtonhandlers()
        End Sub


        ''' <summary>
        ''' If no settings are found, the controls are left as they are. A non-empty GroupInts
        ''' forces Show Details on, even when ShowDetails is False.
        ''' </summary>
        Friend Overridable Function InitgroupfromRI(Optional ri As ReportInfo = Nothing) As ReportInfo
            'For the Derived class
            If ri Is Nothing Then
                ri = GETRI()
            End If
            If Not ri Is Nothing Then
                _frm.BarTimeGrouping.EditValue = ri.TimeGrouping
                _frm.GroupingControl1.SetItemsChosen(ri)
                _frm.chkShowDetails.Checked = ri.ShowDetails
                If ri.GroupInts <> "" Then
                    _frm.chkShowDetails.Checked = True
                End If

            End If
            Return ri
        End Function

        ''' <summary>
        ''' Controls are rebuilt for the type before the date, grouping and filter values are
        ''' applied, so the builders exist when values are set. The filter control receives the same
        ''' ri as the grouping control.
        ''' </summary>
        Friend Overridable Sub Load()
            _frm.DateControl1.egbGrouping = _frm.GroupingControl1.egbOtherGrouping

            WelneRia.ReportBuilder.Inst.Load()
            Dim ri = GETRI()

            ShowControlsBuild(ReportType)

            InitDateContol()

            InitgroupfromRI(ri)


            _frm.ReportFilter1.Loadme(_ReportType, ri)
            AldaZa.SpinBuilder.BuildDefaultSpinRE(_frm.reTimeGroup, 10, 1)

            SetVisiblityIfEDIT()
        End Sub

        Protected Overridable Function GETRI() As ReportInfo
            Return GetSerialisedRi(_ReportType)
        End Function

        Friend Function ShowControlsBuild(rt As ReportTypes) As ReportInfo
            _ReportType = rt
            _frm.Text = _ReportType.ToString().Replace("_", " ")

            _frm.barDescription.Caption = _ReportType.ToString.Replace("_", " ")

            _frm.ReportFilter1.ShowctlsUpdateBuilders(rt, Nothing)
            _frm.GroupingControl1.ShowctlsUpdateBuilders(rt)

            ' Time grouping is offered only for LOAD_DISTRIBUTION, and the details checkbox only
            ' for EXPORTED_ENERGY_FIELD.
            If rt = ReportTypes.LOAD_DISTRIBUTION Then
                _frm.BarTimeGrouping.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Else
                _frm.BarTimeGrouping.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            End If

            _frm.chkShowDetails.Visible = rt = ReportTypes.EXPORTED_ENERGY_FIELD

        End Function

        Protected Overridable Sub SetVisiblityIfEDIT()
            _frm.BarPeriodTimes.Enabled = True
            _frm.BarStartDay.Enabled = True
            _frm.BarStartingTimes.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            _frm.barSave.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            _frm.BarEmail.Visibility = DevExpress.XtraBars.BarItemVisibility.Always

        End Sub

        Protected Overridable Function GetinternalReportInfo() As WelneRia.ReportInfoRI
            Return New WelneRia.ReportInfoRI
        End Function


        ''' <summary>
        ''' A new report info is built from the live control values each time, and the filter and
        ''' grouping controls add their own choices to it.
        ''' </summary>
        Friend Function GetReportInfoUdate() As WelneRia.ReportInfoRI
            Dim rep = GetinternalReportInfo()
            rep.ReportType = _ReportType
            rep.MDFilter = New DAL.MDReportFilter(rep)
            rep.MDFilter.se = _frm.DateControl1.EditValue

            ' An empty editor value converts to 0.
            rep.TimeGrouping = CInt(_frm.BarTimeGrouping.EditValue)

            _frm.ReportFilter1.GetItemsChosen(rep)
            _frm.GroupingControl1.GetItemsChosen(rep)
            rep.ShowDetails = _frm.chkShowDetails.Checked


            Return rep
        End Function

        Private Function GetSerialName(rt As ReportTypes) As String
            ' One file per type, e.g. STAT_PLANT gives "LastReportSTAT_PLANT.dat".
            Return "LastReport" & rt.ToString & ".dat"
        End Function

        Public Sub SerailiseReportInfo(ri As WelneRia.ReportInfoRI)
            ' Any failure while cloning or writing is swallowed, so the report still builds; its
            ' settings are simply not remembered.
            Try


                Dim dbri = CType(ri.DBCloneMe, DAL.OBJ.ReportInfo)
                Dim LastReport As String = GetSerialName(ri.ReportType)

                Dim Serialiser As New CR.Serialisation.BinarySerialiser(LastReport)
                Serialiser.Serialise(dbri)


            Catch ex As Exception


            End Try
        End Sub

        ''' <summary>
        ''' Reads back what SerailiseReportInfo wrote for the same type. Unlike saving, this has no
        ''' Try, so its errors reach Load.
        ''' </summary>
        Protected Function GetSerialisedRi(rt As ReportTypes) As ReportInfo
            Dim LastReport As String = GetSerialName(rt)
            Dim Serialiser As New CR.Serialisation.BinarySerialiser(LastReport)


            Return Serialiser.DeSerialise(Of ReportInfo)()
        End Function

    End Class

    ''' <summary>
    ''' Edits an existing ReportInfo: its stored filters replace the saved-file settings, and dates
    ''' and period choices are locked.
    ''' </summary>
    Private Class FormLoaderEdit
        Inherits FormLoaderBase

        Friend riPrevious As ReportInfo

        Public Sub New(frm As frmNewReport, ri As ReportInfo)
            ' The base constructor titles the form from the type; the report's own name then
            ' replaces that title.
            MyBase.New(frm, ri.ReportType)
            riPrevious = ri
            frm.Text = ri.ReportName
        End Sub

        Protected Overrides Function GETRI() As ReportInfo
            Return riPrevious
        End Function

        Protected Overrides Sub InitDateContol()

            ' Dates are reset to a new DevStartEndDates and the control is disabled, so a stored
            ' report's dates are not edited here.
            Dim se As New DevReports.DevStartEndDates()

            _frm.DateControl1.SetStartend(se)
            _frm.DateControl1.SetNearestPeriod()
            _frm.DateControl1.SetDateFooter()
            _frm.DateControl1.Enabled = False

        End Sub

        ''' <summary>
        ''' Print and Email are hidden and Save is shown, so in this mode the only way to act on the
        ''' choices is to write them back.
        ''' </summary>
        Protected Overrides Sub SetVisiblityIfEDIT()

            _frm.BarPeriodTimes.Enabled = False
            _frm.BarStartDay.Enabled = False
            _frm.BarStartingTimes.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            _frm.barSave.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            _frm.BarEmail.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            _frm.BarPrint.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End Sub

        Friend Sub CopyReportfilters()
            Dim niw = GetReportInfoUdate()
            ' The changes land in the caller's original object, not in a copy.
            riPrevious.CopyFiltersGrouping(niw)
        End Sub

    End Class
    

End Class
