' Dialog for adding or editing one Escalation, opened through the IEditForm contract. SetObject
' must run before the form is used. It fills the user-group list, keeps the passed object, and
' binds the result of DBCloneMe to the controls. Save validates that bound object, copies its
' values onto the kept object, persists the kept object and closes with OK. Exit closes with
' Cancel.
Imports DAL.OBJ
Imports CodeRepository
Imports AldaZa
Imports CalviLio

Public Class frmEditEscalation
    Implements IEditForm(Of Escalation)
    ''' <summary>
    ''' Object given to SetObject. Save copies the edited values into it, and GetObject returns it
    ''' to the caller.
    ''' </summary>
    Private _ogesc As Escalation
    Private _EG As EscalationGroup
    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub barSave_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        ' Commits any pending control edit to the bound object first, so validation and the copy
        ' see the last field the user changed.
        EscalationBindingSource.EndEdit()
        Dim escToSave = getEsc
        If escToSave.IsValid Then
            ' The original is only written here, after validation has passed.
            escToSave.DBCopymeToTarget(_ogesc)
            Escalation.DB.SaveObject(_ogesc)
        Else
            MsgBox(escToSave.sError)
            ' Leaves the form open with no DialogResult set, so the user can correct the input.
            Return
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private ReadOnly Property getEsc() As Escalation
        Get
            ' The bound object set in SetObject, converted from Object.
            Return Me.EscalationBindingSource.DataSource
        End Get
    End Property

    Public ReadOnly Property form() As System.Windows.Forms.Form Implements IEditForm(Of Escalation).form
        Get
            Return Me
        End Get
    End Property

    Private Sub EscalationLevelSpinEdit_EditValueChanged(sender As Object, e As EventArgs) Handles EscalationLevelSpinEdit.EditValueChanged
        ' Level 0 shows only the ST and ET items and hides the duration, time-type and minutes
        ' items. Any other level shows the hidden set and hides ST and ET.
        If EscalationLevelSpinEdit.EditValue = 0 Then
            Me.ItemForDurationMinutes.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            Me.ItemForDurationSeconds.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            Me.ItemForEndTimeType.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            Me.ItemForStartTimeType.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            Me.ItemforTimeInMinutes.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never

            Me.ItemforET.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            Me.ItemForST.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always

        Else
            Me.ItemForDurationMinutes.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            Me.ItemForDurationSeconds.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            Me.ItemForEndTimeType.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            Me.ItemForStartTimeType.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            Me.ItemforTimeInMinutes.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always

            Me.ItemforET.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            Me.ItemForST.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        End If
    End Sub

    Private Sub frmEditEscalation_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        Dim Ebuilder As New EditorBuilder
        Ebuilder.SetService(UserGroup.DB)
        ' Builds enum lookups and spin editors for Escalation inside LayoutControlGroup2, using
        ' the UserGroup service.
        Ebuilder.BuildEnumLookupandSpins(Of Escalation)(LayoutControlGroup2)

    End Sub

    Public Function GetObject() As Escalation Implements IEditForm(Of Escalation).GetObject
        Return Me._ogesc
    End Function

    Public Sub SetObject(obj As Escalation) Implements IEditForm(Of Escalation).SetObject
        Dim ustoget = UserGroup.DB.GetAllByName()
        UserGroupBindingSource.DataSource = ustoget
        ' One row more than the group count, so 4 groups give 5 rows.
        UserGroupPKsCheckedComboBoxEdit.Properties.DropDownRows = ustoget.Count + 1

        Me._ogesc = obj
        If obj.IsNew Then
            Me.Text = "Add Escalation"
        Else
            Me.Text = "Edit Escalation"
        End If
        ' Controls edit this DBCloneMe result rather than obj.
        Me.EscalationBindingSource.DataSource = obj.DBCloneMe
    End Sub

End Class
