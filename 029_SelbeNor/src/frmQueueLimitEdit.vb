' Edits one alert in a dialog, binding the form to the alert itself when it is new or to a
' database clone when it already exists. The constructor builds enum lookups and spin editors,
' then Load fills the zone, user group and reverse-event lookups and sets the binding source.
' Saving validates the bound object, copies its values into the caller's alert, saves it and
' returns OK, while exiting returns Cancel.
Imports System.Windows.Forms
Imports CR.Serv
Imports AldaZa
Imports DevExpress.XtraEditors
Imports DAL
Public Class frmQueueLimitEdit


    ''' <summary>
    ''' The caller's alert; for an existing alert the form edits a clone, so this object only
    ''' changes on a valid save.
    ''' </summary>
    Private _Alert As OBJ.Alert

    Public Sub New(alert As OBJ.Alert)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        'lists
        Dim bldr As New EditorBuilder()
        bldr.SetService(DAL.OBJ.Alert.DB)
        bldr.BuildEnumLookupandSpins(Of OBJ.Alert)(Me.LayoutControlGroup2)
        _Alert = alert

    End Sub

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        'close
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ReadOnly Property Alert As OBJ.Alert
        Get
            Return AlertBindingSource.DataSource
        End Get
    End Property


    Private Sub barSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        'save
        Me.AlertBindingSource.EndEdit()

        Dim item = Me.Alert
        If item.IsValid Then
            If _Alert IsNot Nothing Then item.DBCopymeToTarget(_Alert)
            OBJ.Alert.DB.SaveObject(item)
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MsgBox(item.sError)
        End If

    End Sub

    Private Sub frmAlertEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Zone dropDown
        Dim Zone = DAL.OBJ.Zone.DB.GetLookupList
        Me.ZoneBindingSource.DataSource = Zone
        ' Sizes the dropdown so every zone shows without scrolling.
        Me.ZonePKsTextEdit.Properties.DropDownRows = Zone.Count

        Dim UserGroupLookupList = DAL.OBJ.UserGroup.DB.GetAll
        Me.UserGroupBindingSource.DataSource = UserGroupLookupList

        Dim ReverseNottypelookupbldr = New CalviLio.Events.ReverseEventLookupBuilder(ReverseNotTypeLookupEdit)
        ReverseNottypelookupbldr.Updatelookup()

        If _Alert.IsNew Then 'new
            Me.AlertBindingSource.DataSource = _Alert
        Else
            _Alert.SetReverseIdentifierParent()
            Me.AlertBindingSource.DataSource = _Alert.DBCloneMe
        End If


        SpinBuilder.BuildDefaultSpin(MaxValueSpinEdit, 100, 1)
        SpinBuilder.BuildDefaultSpin(PromptDelayInMinutesSpinEdit, 480, 1)

    End Sub

End Class
