' Provides a dialog for editing one alert. The constructor builds enum lookups and spin editors
' into a layout group and keeps the caller's alert. Load fills the zone, member-group and
' user-group lookups, then binds either a clone of an existing alert or the new alert itself. It
' then sets spin ranges and shows the fields for the alert type. Save ends the edit, validates,
' copies the bound values into the caller's alert, persists them and returns OK. Exit returns
' Cancel. Callers read the Alert property afterwards.
Imports SQLLib.Common
Imports CR.Serv
Imports DevExpress.XtraEditors
Imports AldaZa
Imports DevExpress.XtraLayout.Utils


Public Class frmAlertEdit

    ''' <summary>
    ''' The alert handed in by the caller. For an existing alert the form edits a clone, so this
    ''' object only changes when Save succeeds.
    ''' </summary>
    Private _Alert As DAL.OBJ.Alert
    Public Sub New(alert As DAL.OBJ.Alert)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()


        Dim _EditorBuilder As New EditorBuilder

        _EditorBuilder.SetService(CType(DAL.OBJ.Alert.DB, CR.Serv.IGetAllerByName))
        _EditorBuilder.BuildEnumLookupandSpins(Of DAL.OBJ.Alert)(LayoutControlGroup2)

        _Alert = alert


    End Sub


    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Returns whatever is bound. That is the clone for an existing alert and the caller's own
    ''' object for a new one.
    ''' </summary>
    Public ReadOnly Property Alert As DAL.OBJ.Alert
        Get
            Return CType(Me.AlertBindingSource.DataSource, DAL.OBJ.Alert)
        End Get
    End Property


    Private Sub barSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick

        ' Pushes pending control values into the bound object, so validation and save see the
        ' field still being edited.
        Me.AlertBindingSource.EndEdit()

        Dim _Alert As DAL.OBJ.Alert = Me.Alert

        If _Alert.IsValid Then

            ' Copies the edited clone back into the caller's alert. For a new alert both refer to
            ' the same object.
            If Not Me._Alert Is Nothing Then
                _Alert.DBCopymeToTarget(Me._Alert)
            End If
            DAL.OBJ.Alert.DB.SaveObject(_Alert)

            Me.DialogResult = Windows.Forms.DialogResult.OK

            Me.Close()

        Else
            ' When validation fails the dialog stays open and shows the alert's error text.
            MsgBox(_Alert.sError)
        End If

    End Sub


    Private Sub frmAlertEdit_Load(sender As Object, e As System.EventArgs) Handles Me.Load

        Dim zones As List(Of DAL.OBJ.Zone) = DAL.OBJ.Zone.DB.GetLookupList

        Me.ZoneBindingSource.DataSource = zones
        ' Sizing the drop-down to the list count shows every item without scrolling.
        Me.ZonePKsTextEdit.Properties.DropDownRows = zones.Count

        Dim MemberGroups = DAL.OBJ.MemberGroup.DB.Getall

        Me.MemberGroupBindingSource.DataSource = MemberGroups
        Me.MemberGroupPKsCheckedComboBoxEdit.Properties.DropDownRows = MemberGroups.Count

        Dim UserGroups = DAL.OBJ.UserGroup.DB.Getall

        Me.UserGroupBindingSource.DataSource = UserGroups
        Me.UserGroupPKsTextEdit.Properties.DropDownRows = UserGroups.Count

        Dim lookup = New CalviLio.Events.ReverseEventLookupBuilder(ReverseNotTypeLookupEdit)

        lookup.Updatelookup()

        ' Existing alerts are edited through a clone, so Cancel leaves the caller's object
        ' untouched. SetReverseIdentifierParent runs on the original before cloning.
        If Not Me._Alert.IsNew Then
            Me._Alert.SetReverseIdentifierParent()
            Me.AlertBindingSource.DataSource = Me._Alert.DBCloneMe
        Else
            Me.AlertBindingSource.DataSource = Me._Alert
        End If

        SpinBuilder.BuildDefaultSpin(PromptCountSpinEdit, 100, 1)
        ' 604800 seconds is seven days (7 × 24 × 3600).
        SpinBuilder.BuildDefaultSpin(PromptDelaySecondsSpinEdit, 604800, 0)
        SpinBuilder.BuildDefaultSpin(PromptCountSpinEdit, 100, 1)
        SpinBuilder.BuildDefaultSpin(DaysAfterSpinEdit, 7, 0)
        SpinBuilder.BuildDefaultSpin(DaysBeforeSpinEdit, 7, 0)

        ' Must run after binding, because setvis reads the bound Alert.
        setvis()

    End Sub

    Private Sub setvis()

        ' Each branch sets all seven items, so exactly one field set is shown. Prompt alerts get
        ' count, delay, user groups and max value. Other types get member groups and the day
        ' offsets.
        If (Me.Alert.AlertType = NMApp.AlertTypes.kAlert_Prompt) Then
            Me.ItemForPromptCount.Visibility = LayoutVisibility.Always
            Me.ItemForPromptDelayMS.Visibility = LayoutVisibility.Always
            Me.ItemForUserGroupPKs.Visibility = LayoutVisibility.Always
            Me.ItemForMaxValue.Visibility = LayoutVisibility.Always
            Me.ItemForMemberGroupPKs.Visibility = LayoutVisibility.Never
            Me.ItemForDaysAfter.Visibility = LayoutVisibility.Never
            Me.ItemForDaysBefore.Visibility = LayoutVisibility.Never
        Else
            Me.ItemForMaxValue.Visibility = LayoutVisibility.Never
            Me.ItemForPromptCount.Visibility = LayoutVisibility.Never
            Me.ItemForPromptDelayMS.Visibility = LayoutVisibility.Never
            Me.ItemForUserGroupPKs.Visibility = LayoutVisibility.Never
            Me.ItemForMemberGroupPKs.Visibility = LayoutVisibility.Always
            Me.ItemForDaysAfter.Visibility = LayoutVisibility.Always
            Me.ItemForDaysBefore.Visibility = LayoutVisibility.Always
        End If

    End Sub

    Private Sub PromptCountSpinEdit_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles PromptCountSpinEdit.Validating


    End Sub

    Private Sub PromptCountSpinEdit_InvalidValue(sender As Object, e As DevExpress.XtraEditors.Controls.InvalidValueExceptionEventArgs) Handles PromptCountSpinEdit.InvalidValue

    End Sub


End Class
