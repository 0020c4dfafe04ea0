' A WinForms dialog that edits member-visits report settings (tiers and minimum visits) and either
' previews the report or saves the settings. Built with a ReportInfo, it edits that record and
' offers only Save; built without one, it restores the last-used settings and dates and offers
' Print and Schedule Email. Both binding sources hold the shared state, and settierints must run
' before settings are persisted so the checked tiers are copied back into them.
Imports DAL.OBJ
Imports DevDateSelector
Imports DevReports
Imports DevExpress.XtraBars
Imports DevReportSettings
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraEditors


Public Class frmMemberVisitsReport
    ''' <summary>
    ''' Stays Nothing with the parameterless constructor; Load uses that to choose between the
    ''' standalone and record-editing modes.
    ''' </summary>
    Private _rps As EmailReportLogic.ERLX.DataSource.MemberVisits.RVisPersistInfo
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.


    End Sub
    Public Sub New(ByVal ri As ReportInfo)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _rps = New EmailReportLogic.ERLX.DataSource.MemberVisits.RVisPersistInfo(ri)

    End Sub


    Private Sub frmAttendantReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Restores the date selection that barPrint_ItemClick writes to the same file; when
        ' nothing comes back, the control keeps its own dates.
        Dim sd = NMApp.NmAPPX.NmSerialser.Deserialise(Of DORMERIX.Dates.SeriailDates)("rptdates.xml", Me)
        If Not sd Is Nothing Then Me.DevdateControl1.SetSerialDates(sd)

        Dim rps = _rps
        Dim tiers = MemberGroup.DB.GetAlOf(Of EmailReportLogic.ERLX.DataSource.MemberVisits.PresMemberGroup)()

        If rps Is Nothing Then
            ' Standalone mode falls back from settings stored under the form's Name to defaults
            ' built from every tier.
            rps = EmailReportLogic.ERLX.DataSource.MemberVisits.RVisPersistInfo.Deserialise(Me.Name)
            If rps Is Nothing Then
                rps = New EmailReportLogic.ERLX.DataSource.MemberVisits.RVisPersistInfo
                rps.SetDefaults(tiers)
            End If

            barSave.Visibility = BarItemVisibility.Never
        Else
            ' Editing a stored record shows no date, print or schedule controls, so Save is the
            ' only way to commit.
            DevdateControl1.Enabled = False
            BarStartday.Visibility = BarItemVisibility.Never
            BarTimespan.Visibility = BarItemVisibility.Never
            barPrint.Visibility = BarItemVisibility.Never

            barSave.Visibility = BarItemVisibility.Always
            BarScheduleEmail.Visibility = BarItemVisibility.Never
        End If

        ' Pre-checks tiers whose key is in the saved list, e.g. a Tierlist of 2 and 5 marks only
        ' the tiers with keys 2 and 5 as selected.
        Dim cts = rps.Tierlist
        For Each t In tiers
            If cts.Contains(CInt(t.PrimaryKey)) Then
                t.IsSelected = True
                t.DisplaySelected = True
            End If
        Next
        SpinEdit1.EditValue = rps.MinVisits
        CheckedListBoxControl1.DataSource = tiers

        RVisPersistInfoBindingSource.DataSource = rps
        PresMemberGroupBindingSource.DataSource = tiers

        EmailReportLogic.ERLX.DataSource.Messagbuilder.Inst.Init()
        Me.ControlBox = False
    End Sub

    Private Sub barPrint_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barPrint.ItemClick
        Dim rps = TryCast(RVisPersistInfoBindingSource.DataSource, EmailReportLogic.ERLX.DataSource.MemberVisits.RVisPersistInfo)

       
        If rps IsNot Nothing Then

            ' Copies the current tier checks into the settings before they are stored under the
            ' form's Name and handed to the report maker.
            settierints()
            rps.Serialise(Me.Name)
            Dim mk As New WelneRia.NMReportX.MemberVisitReportMaker(rps)
            NMApp.NmAPPX.NmSerialser.Serialise(DevdateControl1.GetserialDates(), "rptdates.xml", Me)
            ' The report periods come from the date control at click time, not from the stored
            ' settings.
            mk.ReportPeriods = DevdateControl1.GetSET()

            Dim rpttoView = New WelneRia.frmPrintPreview(mk)

            rpttoView.WindowState = FormWindowState.Maximized
            ' ShowDialog blocks until the preview closes, after which the preview form is
            ' disposed.
            rpttoView.ShowDialog()
            rpttoView.Dispose()


        End If
    End Sub





    Private Sub BarExit_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles BarExit.ItemClick
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub settierints()
        Dim rps = TryCast(RVisPersistInfoBindingSource.DataSource, EmailReportLogic.ERLX.DataSource.MemberVisits.RVisPersistInfo)
        ' Relies on Load having assigned both data sources; the tier list is read as a List of the
        ' type Load fetched.
        Dim tiers = TryCast(PresMemberGroupBindingSource.DataSource, List(Of EmailReportLogic.ERLX.DataSource.MemberVisits.PresMemberGroup))
        rps.SetierinstFrom(tiers)

    End Sub
    Private Sub barSave_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        ' Commits pending edits from bound controls, such as the minimum visits value, before the
        ' settings object is read.
        RVisPersistInfoBindingSource.EndEdit()
        PresMemberGroupBindingSource.EndEdit()

        Dim rps = TryCast(RVisPersistInfoBindingSource.DataSource, EmailReportLogic.ERLX.DataSource.MemberVisits.RVisPersistInfo)
        settierints()
        If rps IsNot Nothing Then
            settierints()
            rps.SaveMe()

            ' Setting DialogResult on a modal form closes it and reports success to the caller.
            DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
    Private Sub BarScheduleEmail_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarScheduleEmail.ItemClick
        RVisPersistInfoBindingSource.EndEdit()
        PresMemberGroupBindingSource.EndEdit()
        Dim rps = TryCast(RVisPersistInfoBindingSource.DataSource, EmailReportLogic.ERLX.DataSource.MemberVisits.RVisPersistInfo)
        If rps IsNot Nothing Then
            settierints()

            ' The scheduling dialog receives the same settings object, now holding the current
            ' tier selection.
            Dim f As New DalnoRo.frmReportInfoEdit(rps)
            f.ShowDialog()
        End If
    End Sub

End Class
