' Edits an hours-and-minutes averaging period in a dialog, either for a LiveAverage control or
' through LiveAverageFuncs; which constructor was used decides where Save writes the result.
Imports NMControls

Public Class frmEditAverage

    Private _ctl As NMControls.LiveAverage
    Private _funcs As LiveAv.LiveAverageFuncs

    Public Sub New(ctl As NMControls.LiveAverage)
        MyBase.New
        InitializeComponent()
        _ctl = ctl

        ' The control's AveragePeriod is only reassigned on save, from the spin values.
        LiveAverage_LivePeriodBindingSource.DataSource = ctl.AveragePeriod.Cloneme
    End Sub

    Public Sub New(funcs As NMControls.LiveAv.LiveAverageFuncs)
        MyBase.New()
        InitializeComponent()
        _funcs = funcs

        LiveAverage_LivePeriodBindingSource.DataSource = funcs.GetLiveaverage
    End Sub

    Private Sub barSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        LiveAverage_LivePeriodBindingSource.EndEdit()

        ' Each constructor sets only one field, so a null _ctl means the form was built from
        ' funcs.
        If _ctl IsNot Nothing Then
            Dim p As LiveAverage.LivePeriod
            p = New LiveAverage.LivePeriod(CInt(HoursSpinEdit.EditValue), CInt(MinutesSpinEdit.EditValue))
            _ctl.AveragePeriod = p
        Else
            _funcs.SetLiveAverageperiod(CInt(HoursSpinEdit.EditValue), CInt(MinutesSpinEdit.EditValue))

        End If

        ' OK here versus Cancel from Exit lets a ShowDialog caller tell saving from quitting.
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub barExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub frmEditAverage_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim b As New AldaZa.EditorBuilder
        ' The LivePeriod editors are generated into LayoutControlGroup2 when the form loads.
        b.BuildEnumLookupandSpins(Of NMControls.LiveAverage.LivePeriod)(LayoutControlGroup2)

    End Sub
End Class
