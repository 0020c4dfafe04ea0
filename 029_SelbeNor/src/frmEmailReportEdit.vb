' Edits a ReportInfo email-report schedule and the users who receive it, then writes both back
' through the DB objects. The constructor or SetObject binds the result of DBCloneMe to
' ReportInfoBindingSource, and every handler reads the report back from that binding. Load builds
' the enum lookups, fills the user list and ticks the report's current recipients. It also shows
' only the schedule fields that apply to the chosen period. Save and the test send both rebuild
' the recipient links from the checked list before using the report.
Imports DAL.OBJ
Imports DevReportSettings
Imports AldaZa
Imports CalviLio
Imports SQLLib
Imports DORMERIX.Objects
Imports ADebug
Imports DebugSettings
Imports NMApp.Debugging
Imports DORMERIX

Public Class frmEmailReportEdit
    Inherits DelegateForm
    Implements IEditForm(Of ReportInfo)

    ''' <summary>
    ''' Links the checked list box to ReportInfoUser rows and NMUser items; it is seeded in Load and
    ''' read back by save and by the test send.
    ''' </summary>
    Private chlb As New CheckedListBoxBuilders(Of ReportInfoUser, NMUser)
    Private service As New WelneRia.NMReportX.ReportServiceFunctionsX


    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Any exception here, such as a null ri, is swallowed, leaving the form unbound with its
    ''' default title; a ReportType such as A_B gives the title "A B".
    ''' </summary>
    Public Sub New(ByVal ri As ReportInfo)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Try

            ReportInfoBindingSource.DataSource = ri.DBCloneMe
            Me.Text = ri.ReportType.ToString.Replace("_", " ")
        Catch ex As Exception
        End Try

    End Sub

    Private Sub frmEmailReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'build combos from enum
        Call New EditorBuilder().BuildEnumLookupandSpins(Of ReportInfo)(LayoutControlGroup2)
        Dim lu As List(Of NMUser) = NMUser.DB.GetEmailUsers
        NMUserBindingSource.DataSource = lu
        ControlBox = False


        ' Must follow loading lu, since the ticks come from matching each link's NMUser_Parent
        ' against the users in that list.
        chlb.InitSelectedFromTarget(clbUsers, GetRI.ReportInfoUser_list, lu, ReportInfoUser.Prop.NMUser_Parent.ToString)



        AldaZa.SpinBuilder.BuildDefaultSpin(DayofMonthSpinEdit, 31, 1)


        Dim ri As ReportInfo = GetRI()
        setVisible(ri)
        Dim siteInfo As SiteInfo = SiteInfo.DB.GetSiteInfo
        ' Only a new report takes the site opening time as its default send time; an existing
        ' report keeps its saved time.
        If ri.IsNew Then
            ri.TimeofDay = siteInfo.TimeSiteOpen
        End If

        ServerDebugger.This.DelegateForm = Me
        ' Logging stays on while the form is open; both save and exit turn it off before closing.
        AllowLog = True


    End Sub

    Private Function GetRI() As ReportInfo
        Return DirectCast(ReportInfoBindingSource.DataSource, ReportInfo)
    End Function

    Private Sub BarSave_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSave.ItemClick
        ' Pushes any pending control edits into the bound report before it is read.
        ReportInfoBindingSource.EndEdit()
        Dim ri As ReportInfo = GetRI()
        ri.ToString()
        ri.ReportPeriod = CType(ReportPeriodLookUpEdit.EditValue, ReportPeriods)


        Dim deleteList As New List(Of ReportInfoUser)

        ' Replaces the link list with one built from the ticked users and fills deleteList with
        ' the links to be removed.
        ri.ReportInfoUser_list = chlb.GetSaveListSetDeletes(ri, ReportInfoUser.Prop.ReportInfo_Parent.ToString, deleteList)

        If ri.IsValid Then

            Dim existing As ReportInfo = ReportInfo.DB.FindExistingRI(ri.ReportName)
            ' A name clash counts only when the match is a different record, so re-saving the same
            ' report raises no prompt.
            If existing IsNot Nothing AndAlso existing.PrimaryKey <> GetRI.PrimaryKey Then 'then inform user
                If MsgBox("Email Report Name already exists. Do you wish to replace it", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    ' Taking the existing key makes the save overwrite that record instead of
                    ' creating a second one with the same name.
                    ri.PrimaryKey = existing.PrimaryKey
                    For Each giUser As ReportInfoUser In existing.ReportInfoUser_list 'must have this part or doesnt save - sql error on ri keys. Same as CGroupxUser.
                        ReportInfoUser.DB.Delete(giUser)
                    Next
                Else
                    Exit Sub
                End If
            End If

            ' The report is saved before its links, so each link's ReportInfo_Parent points at the
            ' stored report.
            ReportInfo.DB.SaveObject(ri)

            For Each v As ReportInfoUser In ri.ReportInfoUser_list
                v.ReportInfo_Parent = ri
                ReportInfoUser.DB.SaveObject(v)

            Next
            ' Removals run only after the save succeeds; a cancelled replace or an invalid report
            ' deletes nothing.
            For Each v As ReportInfoUser In deleteList
                ReportInfoUser.DB.Delete(v)
            Next

            AllowLog = False
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
            Exit Sub

        Else
            ' An invalid report shows its error and leaves the form open for correction.
            MsgBox(ri.sError)
        End If

    End Sub

    Private Sub Barexit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles Barexit.ItemClick
        AllowLog = False
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ReportPeriodLookUpEdit_EditValueChanging(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles ReportPeriodLookUpEdit.EditValueChanging
        Dim ri As ReportInfo = GetRI()
        ' Uses e.NewValue because EditValue still holds the old period while this event runs.
        ri.ReportPeriod = CType(e.NewValue, ReportPeriods)
        setVisible(ri)
    End Sub


    ''' <summary>
    ''' Each schedule field is shown only if IsApplicable is true for the current period; the test
    ''' button is hidden until the report has been saved.
    ''' </summary>
    Private Sub setVisible(ByVal ri As ReportInfo)
        If ri.IsApplicable(ReportInfo.Prop.DayOfWeek) Then
            ItemForDayOfWeek.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        Else
            ItemForDayOfWeek.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        End If
        If ri.IsApplicable(ReportInfo.Prop.TimeofDay) Then
            ItemForTimeofDay.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        Else
            ItemForTimeofDay.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        End If
        If ri.IsApplicable(ReportInfo.Prop.DayofMonth) Then
            ItemForDayofMonth.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        Else
            ItemForDayofMonth.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        End If
        If ri.IsApplicable(ReportInfo.Prop.MonthOfYear) Then
            ItemForMonthOfYear.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        Else
            ItemForMonthOfYear.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        End If

        If ri.IsNew Then
            BarSendTestToAll.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        Else
            BarSendTestToAll.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        End If

    End Sub

    Public ReadOnly Property form As System.Windows.Forms.Form Implements IEditForm(Of ReportInfo).form
        Get
            Return Me
        End Get
    End Property

    Public Function GetObject() As ReportInfo Implements IEditForm(Of ReportInfo).GetObject
        Return DirectCast(Me.ReportInfoBindingSource.DataSource, ReportInfo)
    End Function

    Public Sub SetObject(ByVal obj As ReportInfo) Implements IEditForm(Of ReportInfo).SetObject
        ' EndEdit commits the new binding right away, so GetObject returns it at once.
        Me.ReportInfoBindingSource.DataSource = obj.DBCloneMe
        Me.ReportInfoBindingSource.EndEdit()
    End Sub

    ''' <summary>
    ''' The test uses the current unsaved edits and rebuilds the recipients the same way as save,
    ''' but writes nothing to the database.
    ''' </summary>
    Private Sub BarSendTestToAll_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSendTestToAll.ItemClick
        ReportInfoBindingSource.EndEdit()
        Dim ri As ReportInfo = GetRI()


        Dim deleteList As New List(Of ReportInfoUser)
        ri.ReportInfoUser_list = chlb.GetSaveListSetDeletes(ri, ReportInfoUser.Prop.ReportInfo_Parent.ToString, deleteList)


        Dim exMsg As String
        If ri IsNot Nothing Then
            service.SendTestEmail(ri, exMsg)
        End If

    End Sub

    ''' <summary>
    ''' Messages are appended to ListBox1, so they build up while the form stays open.
    ''' </summary>
    Protected Overrides Sub ShowMessage(msg As String)
        ListBox1.Items.Add(msg)
    End Sub

End Class
