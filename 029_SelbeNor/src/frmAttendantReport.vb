' Edits the settings object for an attendant-times report, which is bound through
' RPersistInfoBindingSource, and then previews the report or saves the settings. Load chooses the
' object to edit. If one was passed to the constructor, the form opens in edit-only mode with just
' Save available. Otherwise it uses the last serialised settings, or defaults, and hides Save. The
' chosen report dates are written to rptdates.xml on print and read back on load.
Imports DAL.OBJ

Public Class frmAttendantReport

    ''' <summary>
    ''' Set only by the ReportInfo constructor; when it is Nothing, Load treats the form as a print
    ''' form rather than an edit form.
    ''' </summary>
    Private _rps As EmailReportLogic.ERLX.RPersistInfo

    Sub New(ByVal ri As ReportInfo)
        MyBase.New()
        Me.InitializeComponent()
        _rps = New EmailReportLogic.ERLX.RPersistInfo(ri)

    End Sub
    Sub New()

        ' This call is required by the Windows Form Designer.
        MyBase.New()
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub barPrint_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barPrint.ItemClick
        ' EndEdit pushes any value still held in an editor into the bound object, so that
        ' Serialise and the report maker see it.
        RPersistInfoBindingSource.EndEdit()
        Dim rp As EmailReportLogic.ERLX.RPersistInfo = TryCast(RPersistInfoBindingSource.DataSource, EmailReportLogic.ERLX.RPersistInfo)

        If rp IsNot Nothing Then
            rp.Serialise()
            Dim at As New WelneRia.NMReportX.AttendantTimesRMaker(rp)

            ' Writing the dates here lets the next Load restore the same dates from this file.
            NMApp.NmAPPX.NmSerialser.Serialise(DevdateControl1.GetserialDates, "rptdates.xml", Me)
            at.ReportPeriods = DevdateControl1.GetSET
            Dim frm As Form = New WelneRia.frmPrintPreview(at)
            frm.WindowState = FormWindowState.Maximized
            frm.ShowDialog()
            frm.Dispose()
        End If
    End Sub

    Private Sub frmVisitTestData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim sd As DORMERIX.Dates.SeriailDates
        sd = NMApp.NmAPPX.NmSerialser.Deserialise(Of DORMERIX.Dates.SeriailDates)("rptdates.xml", Me)

        ' When nothing is read back, the date control keeps its own initial values.
        If sd IsNot Nothing Then
            DevdateControl1.SetSerialDates(sd)
        End If

        Dim rq As EmailReportLogic.ERLX.RPersistInfo = _rps
        If rq Is Nothing Then
            ' Fallback order: the settings passed in, then previously serialised settings, then a
            ' new object with SetDefaults applied.
            rq = EmailReportLogic.ERLX.RPersistInfo.Deserialise
            If rq Is Nothing Then
                rq = New EmailReportLogic.ERLX.RPersistInfo
                rq.SetDefaults()
            End If
            barSave.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        Else
            ' Edit-only mode: dates, print and scheduling are hidden, so Save is the only way to
            ' return OK.
            DevdateControl1.Enabled = False
            BarStartday.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            BarTimespan.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            barPrint.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            barSave.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            BarScheduleEmail.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End If

        With New AldaZa.DevUtilsX.CheckCombos.CCLookupBuilder
            .SetEnumDatasource(Of NMApp.SupervisorAlevel)(cceUserLevels)
            .SetDatasourceFromList(Of UserGroup)(ccbeUsergroups, UserGroup.DB())
            .SetEnumDatasource(Of NMApp.NmAPPX.Reports.AttendantResponseGrouping)(GroupingLookup)

        End With

        ' Print, Save and Schedule all read this data source back through TryCast.
        RPersistInfoBindingSource.DataSource = rq
        ''hack to ensure we register table names
        EmailReportLogic.ERLX.DataSource.Messagbuilder.Inst.Init()
        ' With no control box, the form closes only through Exit (Cancel) or Save (OK).
        Me.ControlBox = False


    End Sub

    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ccbeUsergroups_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim rq As Object = RPersistInfoBindingSource.DataSource
    End Sub

    Private Sub GroupingLookup_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim rq As Object = RPersistInfoBindingSource.DataSource

    End Sub

    Private Sub barSave_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        RPersistInfoBindingSource.EndEdit()

        Dim rq As EmailReportLogic.ERLX.RPersistInfo = TryCast(RPersistInfoBindingSource.DataSource, EmailReportLogic.ERLX.RPersistInfo)
        If rq IsNot Nothing Then
            rq.SaveMe()
            DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub BarScheduleEmail_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarScheduleEmail.ItemClick
        Dim rq As EmailReportLogic.ERLX.RPersistInfo = TryCast(RPersistInfoBindingSource.DataSource, EmailReportLogic.ERLX.RPersistInfo)
        If rq IsNot Nothing Then
            ' The scheduling editor receives the same bound instance, so its changes apply to the
            ' settings shown here.
            Dim frm As New DalnoRo.frmReportInfoEdit(rq)
            frm.ShowDialog()
            frm.Dispose()
        End If
    End Sub
End Class
