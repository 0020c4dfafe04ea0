' Shows an alert's average-call-time settings in an editor dialog and saves them when they pass
' validation. The constructor fills in defaults and builds the editors; Load binds lookup lists
' and the alert; Save writes the edited alert back to the caller's object and to the database. The
' dialog result tells the caller whether anything was saved.
Imports DAL.OBJ
Imports CR.Serv
Public Class frmAverageCalltimes

    Private _Alert As Alert
    Public Sub New(ByVal alert As Alert)
        MyBase.New()
        InitializeComponent()
        Dim editorBuilder As New AldaZa.EditorBuilder
        editorBuilder.SetService(Alert.DB)
        editorBuilder.BuildEnumLookupandSpins(Of Alert)(Me.LayoutControlGroup2)
        _Alert = alert

        ' A zero is treated as unset and gets a default; this runs before Load binds or clones the
        ' alert, so the defaults show up in the editors.
        If alert.AverCallTimePeriodMinutes = 0 Then
            alert.AverCallTimePeriodMinutes = 30
        End If
        If alert.MaxValue = 0 Then
            alert.MaxValue = 240
        End If
        If alert.PromptDelayInMinutes = 0 Then
            alert.PromptDelayInMinutes = 10
        End If

    End Sub


    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.DialogResult = DialogResult.Cancel

        Me.Close()
    End Sub


    Public ReadOnly Property Alert() As Alert
        Get
            Return CType(Me.AlertBindingSource.DataSource, Alert)
        End Get
    End Property
    Private Sub barSave_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        ' Commits pending control values into the bound alert before it is validated.
        Me.AlertBindingSource.EndEdit()
        Dim editedAlert As Alert = Me.Alert

        If editedAlert.IsValid Then
            ' An existing alert is edited as a clone, so the changes are copied back onto the
            ' caller's object.
            If _Alert IsNot Nothing Then
                editedAlert.DBCopymeToTarget(_Alert)
            End If
            Alert.DB.SaveObject(editedAlert)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MsgBox(editedAlert.sError)
        End If


    End Sub

    Private Sub frmAlertEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim zones As List(Of Zone) = Zone.DB.GetLookupList
        ZoneBindingSource.DataSource = zones
        ZonePKsTextEdit.Properties.DropDownRows = zones.Count
        Dim ugs As List(Of UserGroup) = UserGroup.DB.Getall
        UserGroupBindingSource.DataSource = ugs
        ' An existing alert is bound as a clone, so cancelling leaves the caller's object
        ' unchanged; a new alert is edited directly.
        If Not Me._Alert.IsNew Then
            Me._Alert.SetReverseIdentifierParent()
            Me.AlertBindingSource.DataSource = Me._Alert.DBCloneMe
        Else
            Me.AlertBindingSource.DataSource = Me._Alert
        End If
        ' Sets upper bounds of 999999 and 480 on these spin editors.
        AldaZa.SpinBuilder.BuildDefaultSpin(MaxValueSpinEdit, 999999, 1)
        AldaZa.SpinBuilder.BuildDefaultSpin(AverCallTimePeriodMinutesSpinEdit, 480, 1)

    End Sub

End Class
