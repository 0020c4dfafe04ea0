' Lets the user edit one alert in a DevExpress dialog. Load builds enum lookups and spin editors
' for the layout group, fills the sensor category drop-down and binds the alert or a copy of it.
' Save pushes pending edits, validates, copies changes back to the caller's alert and stores it,
' closing with OK. Exit closes with Cancel.
Imports NMLogic
Imports DevExpress.XtraEditors
Imports DORMERIX.Objects
Imports NMApp
Imports CR
Imports NMControls.StickyValueSpinner

Public Class frmSensorAlarm
 
    Private _Alert As DAL.OBJ.Alert
    Public Sub New(ByVal alert As DAL.OBJ.Alert)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        _Alert = alert
        ' The title is set only when an alert is passed, with underscores shown as spaces.
        If _Alert IsNot Nothing Then
             Me.Text =  "Edit " & _Alert.AlertTypeString.ToString.Replace("_", " ")
        End If

    End Sub

    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Returns the bound object, which after Load may be a copy rather than the constructor's
    ''' alert.
    ''' </summary>
    Public ReadOnly Property Alert() As DAL.OBJ.Alert
        Get
            Return AlertBindingSource.DataSource
        End Get
    End Property
    Private Sub barSave_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick

        ' Commits pending editor values into the bound object before validation.
        Me.AlertBindingSource.EndEdit()

        Dim al As DAL.OBJ.Alert = Me.Alert

        If al.IsValid Then
            If _Alert IsNot Nothing Then
                ' Brings the caller's instance up to date with the edited copy.
                al.DBCopymeToTarget(_Alert)
            End If
            DAL.OBJ.Alert.DB.SaveObject(al)

            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MsgBox(al.sError)
        End If

    End Sub

    Private Sub frmAlertEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim edtb As New AlertEditBuilder()

        edtb.SetService(DAL.OBJ.Alert.DB)

        edtb.BuildEnumLookupandSpins(Of DAL.OBJ.Alert)(LayoutControlGroup2)

        Dim alistCategory As List(Of DAL.OBJ.SensorCategory) = DAL.OBJ.SensorCategory.DB.Getall

        SensorCategoryBindingSource.DataSource = alistCategory
        ' One extra row beyond the category count.
        SensorCategoryPKsCB.Properties.DropDownRows = alistCategory.Count + 1

        Dim al As DAL.OBJ.Alert
        ' New alerts are edited in place; existing ones are cloned so Cancel leaves them
        ' unchanged.
        If _Alert.IsNew Then
            al = _Alert
        Else
            _Alert.SetReverseIdentifierParent()
            al = CType(_Alert.DBCloneMe, DAL.OBJ.Alert)
        End If


        AlertBindingSource.DataSource = al

    End Sub
    Private Class AlertEditBuilder
        Inherits AldaZa.EditorBuilder

        ''' <summary>
        ''' Limits AlertType to three choices; other fields use the base list.
        ''' </summary>
        Protected Overrides Function GetEnmumlist(ByVal sfield As String) As System.Collections.IList
            If sfield = DAL.OBJ.Alert.Prop.AlertType.ToString Then
                Return New List(Of NMApp.AlertTypes) From {AlertTypes.Sensor, AlertTypes.Offline_Notification, AlertTypes.Reset_Notification}
            End If
            Return MyBase.GetEnmumlist(sfield)

        End Function
    End Class
 
    
End Class
