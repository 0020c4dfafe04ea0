' Provides a dialog that sets up an application-event report, either for immediate printing and
' emailing or, when constructed with an existing report info, for editing and saving back into it.
' Load picks which toolbar items show based on whether that report info was given, then creates
' the date handler and form builder that every later handler relies on. Date and time edits
' refresh the date footer through the date handler. Print, email and save each take the current
' report info from the form builder. Exit closes with Cancel and save with OK, so a caller can
' tell whether the passed object was updated.
Imports DevReports
Imports DORMERIX.Utilities
Imports NMApp.Reports
Imports WelneRia

Public Class frmAppEventReports


    Dim _DateHandler As Appevents.DateHandlerBase
    Dim _formBuilder As Appevents.FormBuilder
    Dim _ri As DAL.OBJ.ReportInfo

    ''' <summary>
    ''' The given report info switches the form into edit mode at Load and is the target that save
    ''' writes into.
    ''' </summary>
    Public Sub New(ri as DAL.OBJ.ReportInfo)
        InitializeComponent()
        _ri=ri
        
    End Sub
    Public Sub New()
        InitializeComponent()


    End Sub

    Private Sub frmAppEventReports_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Standalone mode: the layout stays editable, and print, email and the period options are
        ' offered while save is hidden; in edit mode only print and save remain.
        If _ri Is Nothing Then
            barSave.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            BarPrint.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            BarEmail.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            BarPeriodTimes.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            BarStartDay.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            DataLayoutControl1.Enabled = True
        Else
            DataLayoutControl1.Enabled = False
            BarPrint.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            barSave.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            BarEmail.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            BarPeriodTimes.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            BarStartDay.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End If


        ' These fields must exist before the footer calls and before any handler uses them.
        _DateHandler = New Appevents.DateHandlerBase(Me, True)
        _formBuilder = New Appevents.FormBuilder(_ri, ReportTypes.ReportAppEvent, Me)
        _DateHandler.SetDateFooter()
        _DateHandler.SetNearestPeriod()


        _formBuilder.Load()
        ControlBox = False
    End Sub

    Private Sub BarPrint_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarPrint.ItemClick
        ' Date settings are serialised from the form before the report info is built and shown.
        _DateHandler.serialise(Me)
        Dim ri As ReportInfoRI=_formBuilder.GetReportInfo()
        ReportBuilder.Inst.BuildReportandShow(ri)
    End Sub

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.DialogResult=DialogResult.Cancel
        Me.Close
    End Sub

    Private Sub BarEmail_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarEmail.ItemClick
        Dim ri as ReportInfoRI =_formBuilder.GetReportInfo()
        ' The Tag holds the chosen period as a DateInterval; when it is Nothing the report period
        ' is left as built.
        Dim o = BarPeriodTimes.Tag
        if not o is nothing Then
            dim intervalType =CType(o,DateInterval)
            ' Minute is stored as Hour, so a Tag of Minute saves Hour, while any other interval
            ' passes through unchanged.
            if intervalType=dateinterval.Minute then
                intervalType=dateinterval.Hour
            End If
            CType(ri,DAL.OBJ.ReportInfo).ReportPeriod = intervalType
        End If
        Dim nsched = new frmEmailReportEdit(ri)
        nsched.ShowDialog()
    End Sub

    Private Sub barSave_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        ' Copies the freshly built report info into the one passed to the constructor; the OK
        ' result then tells the caller it changed.
        _formBuilder.GetReportInfo().DBCopymeToTarget(_ri)
        Me.DialogResult=DialogResult.OK
        Me.Close
    End Sub

    Private Sub StartDateDateEdit_EditValueChanged(sender As Object, e As EventArgs) Handles StartDateDateEdit.EditValueChanged
        ' Edit-value events can fire before Load has created the date handler, so they are ignored
        ' until then.
        if _DateHandler is nothing Then Exit Sub
        _DateHandler.SetDateFooter()
    End Sub

    Private Sub StartTimeTimeEdit_EditValueChanged(sender As Object, e As EventArgs) Handles StartTimeTimeEdit.EditValueChanged
        if _DateHandler is nothing Then Exit Sub
        _DateHandler.SetDateFooter()
    End Sub

    Private Sub EndDateDateEdit_EditValueChanged(sender As Object, e As EventArgs) Handles EndDateDateEdit.EditValueChanged
        if _DateHandler is nothing Then Exit Sub
        _DateHandler.SetDateFooter()
    End Sub

    Private Sub EndTimeTimeEdit_EditValueChanged(sender As Object, e As EventArgs) Handles EndTimeTimeEdit.EditValueChanged
        if _DateHandler is nothing Then Exit Sub
        _DateHandler.SetDateFooter()
    End Sub
End Class
