' Edits an alert in a form bound through AlertBindingSource. On load, an existing alert is bound
' as a clone so the controls change the copy, while a new alert is bound directly. Save commits
' pending control edits, validates, passes the edited object to DBCopymeToTarget with the alert
' given to the constructor, saves it and closes with OK, or shows the validation error. Exit
' closes with Cancel.
Imports AldaZa
Public Class frmPersonsOfInterest
    Private _Alert As DAL.OBJ.Alert
    Sub New(alert As DAL.OBJ.Alert)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim EB As New EditorBuilder
        EB.SetService(DAL.OBJ.Alert.DB)
        EB.BuildEnumLookupandSpins(Of DAL.OBJ.Alert)(LayoutControlGroup2)
        _Alert = alert

        If _Alert IsNot Nothing Then
            Text = "Edit " & _Alert.AlertTypeString.ToString.Replace("_", " ")
        End If

    End Sub

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Public ReadOnly Property Alert As DAL.OBJ.Alert
        Get
            ' Returns whatever the load handler bound: the clone for an existing alert, the
            ' constructor's alert for a new one.
            Return AlertBindingSource.DataSource
        End Get
    End Property

    Private Sub barSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick

        ' Pushes values still held in the editors into the bound object, so validation and saving
        ' see the latest input.
        AlertBindingSource.EndEdit()

        Dim oAlert = Alert

        If oAlert.IsValid Then

            If _Alert IsNot Nothing Then
                oAlert.DBCopymeToTarget(_Alert)
            End If

            DAL.OBJ.Alert.DB.SaveObject(oAlert)

            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        Else
            MsgBox(oAlert.sError)
        End If


    End Sub

    Private Sub frmAlertEdit_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim zonelist = DAL.OBJ.Zone.DB.GetLookupList

        ZoneBindingSource.DataSource = zonelist
        ' Sizes the dropdown one row larger than the zone count.
        ZonePKCheckCombo.Properties.DropDownRows = zonelist.Count + 1

        Dim usergroupList = DAL.OBJ.UserGroup.DB.Getall

        UserGroupBindingSource.DataSource = usergroupList

        If (Not _Alert.IsNew) Then

            _Alert.SetReverseIdentifierParent()

            ' Binding a clone keeps the caller's alert unchanged if the form is cancelled.
            AlertBindingSource.DataSource = _Alert.DBCloneMe

        Else

            AlertBindingSource.DataSource = _Alert

        End If

    End Sub
End Class
