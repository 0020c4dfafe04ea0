' Lists the stored report definitions in a grid and lets the user add, edit, delete, configure and
' test-send them. The form implements IListForm so that the nested lffReportInfo helper can reach
' its grid, binding source, bar buttons and data service. The binding source holds RILogic
' wrappers, so the helper's GetList and SetCurrent overrides convert between those wrappers and
' ReportInfo. UpdateButtons enables the bar items to match the focused report. The details button
' opens a settings dialog chosen by report type, and the test button passes the focused report to
' the report service.
Imports DevExpress.XtraBars
Imports CountMeCommon
Imports DORMERIX
Imports WelneRia
Imports CalviLio
Imports NMApp
Imports NMApp.Reports
Imports CR.Serv
Imports DevReports
Imports WelneRia.OverrideObjects
Imports DAL.OBJ

Public Class frmEmailReports
    Implements IListForm(Of ReportInfo)

    ''' <summary>
    ''' The helper casts this binding source's DataSource to List(Of RILogic) in GetList and to
    ''' IList in SetCurrent.
    ''' </summary>
    Public ReadOnly Property BS() As System.Windows.Forms.BindingSource Implements IListForm(Of ReportInfo).BS
        Get
            Return ReportInfoBindingSource
        End Get
    End Property

    Public ReadOnly Property EditOnCellChange() As Boolean Implements IListForm(Of ReportInfo).EditOnCellChange
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property form() As System.Windows.Forms.Form Implements IListForm(Of ReportInfo).form
        Get
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Builds the grid rows from the report infos and their parents, typed as RILogic. GetList
    ''' depends on this being a List(Of RILogic); any other list type makes it return an empty list.
    ''' </summary>
    Public Function GetDatasource() As System.Collections.IList Implements IListForm(Of ReportInfo).GetDatasource
        Return ReportInfo.DB.GetReportInfosandParents(Of RILogic)()
    End Function

    Public ReadOnly Property GV() As DevExpress.XtraGrid.Views.Grid.GridView Implements IListForm(Of ReportInfo).GV
        Get
            Return GridView1
        End Get
    End Property

    Public ReadOnly Property ISERV() As CR.Serv.IService(Of ReportInfo) Implements IListForm(Of ReportInfo).ISERV
        Get
            Return ReportInfo.DB
        End Get
    End Property

    ''' <summary>
    ''' With no focused report, the caption is cleared and the edit, details and test buttons are
    ''' disabled. Panic and corrective-maintenance reports keep details disabled because
    ''' barEditDetails_ItemClick opens nothing for those types.
    ''' </summary>
    Public Sub UpdateButtons(ByVal editobject As ReportInfo, ByVal benable As Boolean) Implements IListForm(Of ReportInfo).UpdateButtons

        If editobject IsNot Nothing Then
            barName.Caption = editobject.ReportName
            barEditItem.Enabled = True
            barEditDetails.Enabled = True
            BarSendTest.Enabled = True
            ' This test overrides the Enabled value set two lines earlier, so only the report type
            ' decides the details button.
            If editobject.ReportType = ReportTypes.PanicReport Or editobject.ReportType = ReportTypes.CorrectiveMaintenance Then
                barEditDetails.Enabled = False
            Else
                barEditDetails.Enabled = True
            End If
        Else
            barName.Caption = ""
            barEditItem.Enabled = False
            barEditDetails.Enabled = False
            BarSendTest.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' These private implementations hand the helper the designer's Add, Delete and Edit buttons
    ''' under the interface's names. Edit maps to barEditItem.
    ''' </summary>
    Private ReadOnly Property BarAdd1() As DevExpress.XtraBars.BarButtonItem Implements IListForm(Of ReportInfo).BarAdd
        Get
            Return BarAdd
        End Get
    End Property

    Private ReadOnly Property BarDelete1() As DevExpress.XtraBars.BarButtonItem Implements IListForm(Of ReportInfo).BarDelete
        Get
            Return BarDelete
        End Get
    End Property

    Private ReadOnly Property BarEdit1() As DevExpress.XtraBars.BarButtonItem Implements IListForm(Of ReportInfo).BarEdit
        Get
            Return barEditItem
        End Get
    End Property

    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()


    End Sub


    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _lfb.ListForm = Me
    End Sub
    Private _lfb As New lffReportInfo

    Private Class lffReportInfo
        Inherits ListFormFunctions(Of ReportInfo, frmEmailReportEdit)
        Public Sub New()


        End Sub

        Private ReadOnly Property frm() As frmEmailReports
            Get
                Return parentForm
            End Get
        End Property
        ''' <summary>
        ''' Deletion passes two checks in turn: ExtraAllowDelete first, then the service's
        ''' AllowDelete. If either refuses, its Serror text is shown and nothing is deleted. After a
        ''' delete the list is reloaded from the service.
        ''' </summary>
        Protected Overrides Sub DeleteObject(ByVal obj As ReportInfo)
            Dim deleteCheck = ExtraAllowDelete(obj)
            If deleteCheck.Allow Then
                Me.BWASEdited = True
                deleteCheck = iserv.AllowDelete(obj)
                If deleteCheck.Allow Then
                    iserv.Delete(GetCurrent)
                    RefreshDatasource()
                Else
                    MsgBox(deleteCheck.Serror)
                End If

            Else
                MsgBox(deleteCheck.Serror)
            End If

        End Sub

        ''' <summary>
        ''' Copies the RILogic rows into a new List(Of ReportInfo) on every read. The result is
        ''' empty when the binding source holds no List(Of RILogic), for example before the data is
        ''' loaded.
        ''' </summary>
        Public Overrides ReadOnly Property GetList() As System.Collections.Generic.List(Of ReportInfo)
            Get

                Dim list As New List(Of ReportInfo)
                Dim lz = TryCast(ifrm.BS.DataSource, List(Of RILogic))
                If lz IsNot Nothing Then
                    For Each li In lz
                        list.Add(li)
                    Next
                End If
                Return list
            End Get
        End Property
        ' The base adds the new row to GetList's copy only, so the list is read again to show it.
        Protected Overrides Sub ShowAdd()
            MyBase.ShowAdd()
            RefreshDatasource()
        End Sub
        ''' <summary>
        ''' When the enabling settings ask for a check on edit, a failed login ends the edit before
        ''' any dialog opens.
        ''' </summary>
        Protected Overrides Sub ShowEdit()
            If Enabling.ShouldCheckUser(EditEnabling.EditCheckType.CheckOnEdit) Then
                If Not UserStatController.Inst.CheckUserLogin(Enabling.CheckBeforeEditLevel, ifrm.form).ret Then
                    Exit Sub
                End If
            End If
            Dim obj = GetCurrent
            If obj IsNot Nothing Then
                ' OK reloads the whole list from the database, and cancel calls OnFailedit. The
                ' dialog is disposed either way.
                Dim frmRF As frmEmailReportEdit = Activator.CreateInstance(GetType(frmEmailReportEdit))
                Me.BeforeEdit(obj)
                frmRF.SetObject(obj)


                If frmRF.form.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    RefreshDatasource()
                    obj = frmRF.GetObject()

                Else
                    OnFailedit()
                End If
                frmRF.form.Dispose()


            End If
        End Sub

        ''' <summary>
        ''' Grid row handles differ from list positions once the grid is sorted or filtered. For
        ''' example, focused handle 0 may map to list index 3, and that item is then replaced by a
        ''' new RILogic wrapping obj. A negative handle, meaning no data row is focused, leaves the
        ''' list unchanged.
        ''' </summary>
        Public Overrides Sub SetCurrent(ByVal obj As ReportInfo)
            Dim lz = CType(ifrm.BS.DataSource, IList)
            Dim ai = Me.gv.FocusedRowHandle
            If ai >= 0 Then
                lz(Me.gv.GetDataSourceRowIndex(ai)) = New RILogic(obj)
            End If
        End Sub
    End Class

    Private Sub frmReportInfos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The report builder is loaded here, before any report dialog or the test send can use it.
        ReportBuilder.Inst.Load()

        Me.Text = "ReportInfos"
        ' With the control box hidden, the Exit bar button is the only shown way to close the
        ' form.
        ControlBox = False
    End Sub

    Public ReadOnly Property BarEdit() As DevExpress.XtraBars.BarButtonItem
        Get
            Return barEditItem
        End Get
    End Property

    ''' <summary>
    ''' Opens a settings dialog for the focused report, chosen by ReportType. The report object
    ''' itself is passed to the dialog. Some branches reload the list on OK; others save the report
    ''' as it stands after the dialog.
    ''' </summary>
    Protected Overridable Sub barEditDetails_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barEditDetails.ItemClick
        Dim ro = _lfb.GetCurrent
        If ro IsNot Nothing Then

            Select Case ro.ReportType
                ' No settings dialog exists for these two types, matching the disabled details
                ' button in UpdateButtons.
                Case ReportTypes.CorrectiveMaintenance, ReportTypes.PanicReport
                Case ReportTypes.ActivityReports  'ActivityReports
                    Dim frm As New frmMemberVisitsReport(ro)

                    frm.ShowDialog()
                    If frm.DialogResult = Windows.Forms.DialogResult.OK Then
                        ' Activity and attendant reports reload the list on OK instead of saving
                        ' ro here.
                        _lfb.RefreshDatasource()
                    End If
                    frm.Dispose()
                Case ReportTypes.AttendantReports
                    Dim frm As New frmAttendantReport(ro)

                    frm.ShowDialog()
                    If frm.DialogResult = Windows.Forms.DialogResult.OK Then
                        _lfb.RefreshDatasource()
                    End If
                    frm.Dispose()
                Case ReportTypes.ActivityTimeline
                    Dim frm As New frmAppEventReports(ro)

                    frm.ShowDialog()
                    If frm.DialogResult = Windows.Forms.DialogResult.OK Then
                        ' From here on, each type saves ro through ReportInfo.DB on OK without
                        ' reloading the grid.
                        ReportInfo.DB.SaveObject(ro)
                    End If
                    frm.Dispose()
                Case ReportTypes.MainLog
                    Dim frm As New frmNewReport(ro)

                    frm.ShowDialog()
                    If frm.DialogResult = Windows.Forms.DialogResult.OK Then
                        Dim group As String = ro.Grouping
                        ReportInfo.DB.SaveObject(ro)
                    End If
                    frm.Dispose()
                Case ReportTypes.SensorTimeline
                    Dim frm As New frmSensorReports(ro)

                    frm.ShowDialog()
                    If frm.DialogResult = Windows.Forms.DialogResult.OK Then
                        ReportInfo.DB.SaveObject(ro)
                    End If
                    frm.Dispose()
                Case ReportTypes.CounterReport

                    Dim frm As New frmCountMeReport(ro)

                    frm.ShowDialog()
                    If frm.DialogResult = Windows.Forms.DialogResult.OK Then
                        ReportInfo.DB.SaveObject(ro)
                    End If
                    frm.Dispose()
                Case ReportTypes.DeviceReport

                    Dim frm As New frmCountmeDeviceRpt(ro)

                    frm.ShowDialog()
                    If frm.DialogResult = Windows.Forms.DialogResult.OK Then
                        ReportInfo.DB.SaveObject(ro)
                    End If
                    frm.Dispose()
                Case ReportTypes.MsgDetailsReport
                    ' The message-details dialog's result is ignored: nothing is saved or reloaded
                    ' afterwards.
                    Dim frm As New frmCallDetailsReport(ro)
                    frm.ShowDialog()
                    frm.Dispose()
                ' Types not listed get the same dialog and saving as MainLog.
                Case Else
                    Dim frm As New frmNewReport(ro)

                    frm.ShowDialog()
                    If frm.DialogResult = Windows.Forms.DialogResult.OK Then
                        Dim group As String = ro.Grouping
                        ReportInfo.DB.SaveObject(ro)
                    End If
                    frm.Dispose()


            End Select
        End If

    End Sub

    ''' <summary>
    ''' One report-service instance is kept per form for test sends.
    ''' </summary>
    Private service As New NMReportX.ReportServiceFunctionsX
    Private Sub BarSendTest_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarSendTest.ItemClick
        Dim ro = _lfb.GetCurrent
        Dim msg$ = ""
        If ro IsNot Nothing Then
            ' On failure, msg is shown; it starts empty, so a failure that leaves it unset shows a
            ' blank box. With no focused report, nothing happens, though UpdateButtons disables
            ' this button in that case.
            If Not service.SendTestEmail(ro, msg) Then
                MsgBox(msg)
            Else
                MsgBox("Message Sent")
            End If
        End If

    End Sub
End Class
