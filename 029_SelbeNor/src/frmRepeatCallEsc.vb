' Edits an escalation in a dialog that works on a copy, so the original object changes only on a
' valid save. SetObject must run before the form is used: it keeps the original, sets the title
' and binds a clone. Save validates the clone, copies it into the original, stores it and returns
' OK. Exit returns Cancel and leaves the original alone.
Imports DAL.OBJ
Imports NMApp
Imports CalviLio

Public Class frmRepeatCallEsc : Implements IEditForm(Of Escalation)


    ''' <summary>
    ''' The caller's object. It is updated only when a save succeeds.
    ''' </summary>
    Private _ogesc As Escalation
    Private _EG As EscalationGroup

    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub barSave_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        ' EndEdit pushes pending editor values into the bound clone, so validation sees the last
        ' edited field.
        EscalationBindingSource.EndEdit()
      
            If getEsc.IsValid Then
                getEsc.DBCopyMeToTarget(_ogesc)
                Escalation.DB.SaveObject(_ogesc)

            Else
                ' On invalid input the error is shown and the form stays open with no result set.
                MsgBox(getEsc.sError)
                Return
            End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    Private ReadOnly Property getEsc() As Escalation
        Get

            Return CType(Me.EscalationBindingSource.DataSource, DAL.OBJ.Escalation)


        End Get
    End Property

    Public ReadOnly Property form() As System.Windows.Forms.Form Implements IEditForm(Of Escalation).form
        Get
            Return Me
        End Get
    End Property

    Function GetObject() As Escalation Implements IEditForm(Of Escalation).GetObject
        Return _ogesc
    End Function

    Sub SetObject(ByVal obj As Escalation) Implements IEditForm(Of Escalation).SetObject
        _ogesc = obj
        ' Only new Repeat_Call or Cancel_Call escalations change the title. Other new types keep
        ' the designer title.
        If (obj.IsNew) Then
            If (obj.EscalationType = EscalationType.Repeat_Call) Then
                Me.Text = "Add Repeat Call Escalation"
            ElseIf (obj.EscalationType = EscalationType.Cancel_Call) Then
                Me.Text = "Add Cancel Call Escalation"
                Me.ItemForColour.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            End If
        Else
            Me.Text = "Edit Escalation"
        End If
        ' Binding a clone lets Cancel discard edits without undoing anything on the original.
        EscalationBindingSource.DataSource = obj.DBCloneMe

    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    Private Sub frmEditEscalation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim olb As New AldaZa.EditorBuilder
        olb.SetService(UserGroup.DB)

        olb.BuildEnumLookupandSpins(Of Escalation)(Me.LayoutControlGroup2)
    End Sub
End Class
