' Edits one alert in a dialog. The constructor binds either the stored copy of the passed alert or
' a new unit alert under the passed alert's parent event. Save commits the edits, validates them,
' hands the passed alert to DBCopymeToTarget and saves the bound alert. Exit cancels, and the
' Alert property exposes the bound object.
Imports CodeEx
Imports CodeEx.STypes
Imports CR
Imports DAL.OBJ
Imports NMApp
Imports AldaZa
Imports SQLLib

Public Class frmBaseUnitAlarm
    Private _Alert As Alert

    Public Sub New(ByVal alert As Alert)
        InitializeComponent()
        _Alert = alert 'link to the original 

        ' The form binds the fetched or newly built alert, not the passed argument.
        Dim dbalert As Alert = Alert.DB.GetOneAlert(alert)
        If dbalert Is Nothing Then
            dbalert = New Alert
            dbalert.NotifyEvent_Parent = alert.NotifyEvent_Parent
            ' Gives a new alert a parent event even when the passed alert has none.
            If dbalert.NotifyEvent_Parent Is Nothing Then
                dbalert.NotifyEvent_Parent = New NotifyEvent
            End If
            dbalert.AlertType = AlertTypes.Unit_Alert
        End If
        ' A stored delay of 0 is shown as 10; any other value is kept.
        If dbalert.PromptDelayInMinutes = 0 Then dbalert.PromptDelayInMinutes = 10
        AlertBindingSource.DataSource = dbalert

        Dim eb As New eb
        eb.SetService(Alert.DB)
        ' Builds lookup and spin editors for Alert inside LayoutControlGroup2, using the eb
        ' override below.
        eb.BuildEnumLookupandSpins(Of Alert)(LayoutControlGroup2)
        _Alert = alert
    End Sub


    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Public ReadOnly Property Alert As Alert
        Get
            Return DirectCast(AlertBindingSource.DataSource, Alert)
        End Get
    End Property

    Private Sub barSave_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        ' Pushes pending editor values into the bound alert before it is validated.
        AlertBindingSource.EndEdit()
        Dim f = Me.Alert

        If f.IsValid Then

            If _Alert IsNot Nothing Then
                f.DBCopymeToTarget(_Alert)
            End If

            DAL.OBJ.Alert.DB.SaveObject(f)

            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            ' An invalid alert keeps the dialog open and shows its error text.
            MsgBox(f.sError)
        End If
    End Sub

    Private Class eb
        Inherits EditorBuilder

        Protected Overrides Function GetLookUpEditList(Of t) _
            (ByVal sproperty As String, ByVal ph As TDWrapper) As ListData


            ' Only ReverseNotType gets the list of events fetched with ServiceONOFF.ON; all other
            ' properties fall through to the base list.
            If sproperty = NotifyEvent.Prop.ReverseNotType.ToString() Then
                Dim l As New ListData

                l.Lst = NotifyEvent.DB.GetNotifyEvents(NMApp.MessageParts.ServiceONOFF.ON)
                l.DisplayMember = NotifyEvent.Prop.NotName.ToString()

                Return l
            End If

            Return MyBase.GetLookUpEditList(Of t)(sproperty, ph)
        End Function

    End Class

    Private Sub frmAlertEdit_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim db = Zone.DB

        Dim l = db.GetLookupList

        ZoneBindingSource.DataSource = l


        Dim d = UserGroup.DB.Getall
        UserGroupBindingSource.DataSource = d
    End Sub

 

End Class
