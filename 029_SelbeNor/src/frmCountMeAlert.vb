' Edits a CountMe alert in a dialog. The constructor loads the stored copy of the given alert or
' builds a new one, binds it to AlertBindingSource and has the nested builder create editors in
' LayoutControlGroup2. Load fills the zone and user group lists. Save checks the bound alert,
' passes the caller's alert to DBCopymeToTarget, stores it and closes with OK, while Exit closes
' with Cancel.
Imports DAL.OBJ
Imports AldaZa
Imports NMApp.MessageParts


Public Class frmCountMeAlert

    Dim _Alert As Alert

    Private Class eb
        Inherits EditorBuilder

        ''' <summary>
        ''' Only ReverseNotType gets its own lookup, which lists the notify events that have the
        ''' service on and shows them by NotName; every other property uses the base builder.
        ''' </summary>
        Protected Overrides Function GetLookUpEditList(Of t)(ByVal sproperty As String, ByVal ph As CodeEx.STypes.TDWrapper) As ListData
            If (sproperty = NotifyEvent.Prop.ReverseNotType.ToString()) Then
                Return New ListData With {.Lst = NotifyEvent.DB.GetNotifyEvents(ServiceONOFF.SERVICE_ON), .DisplayMember = NotifyEvent.Prop.NotName.ToString}
            Else
                Return MyBase.GetLookUpEditList(Of t)(sproperty, ph)
            End If

        End Function

    End Class

    Public Sub New(ByVal alert As Alert)
        MyBase.new()
        InitializeComponent()
        _Alert = alert

        Dim dbalert As Alert = DAL.OBJ.Alert.DB.GetOneAlert(alert)
        ' If no stored alert is found, a new CountMe alert is built from the caller's alert. A
        ' missing parent gets an empty NotifyEvent so the bindings still have an object to use.
        If (dbalert Is Nothing) Then
            dbalert = New Alert
            dbalert.NotifyEvent_Parent = alert.NotifyEvent_Parent
            If (dbalert.NotifyEvent_Parent Is Nothing) Then
                dbalert.NotifyEvent_Parent = New NotifyEvent
            End If

            dbalert.AlertType = NMApp.AlertTypes.CountMe
            dbalert.DisplayName = alert.DisplayName
        End If

        Me.AlertBindingSource.DataSource = dbalert

        Dim eb As New eb
        eb.SetService(DAL.OBJ.Alert.DB)
        eb.BuildEnumLookupandSpins(Of DAL.OBJ.Alert)(Me.LayoutControlGroup2)
        _Alert = alert

        ' A value of zero counts as unset, so the period becomes 30 and the delay 10.
        ' ResetBindings then shows these values, which were set after binding.
        If dbalert.AverCallTimePeriodMinutes = 0 Then dbalert.AverCallTimePeriodMinutes = 30
        If dbalert.PromptDelayInMinutes = 0 Then
            dbalert.PromptDelayInMinutes = 10
        End If
        Me.AlertBindingSource.ResetBindings(False)

    End Sub

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ReadOnly Property Alert() As Alert
        Get
            Return CType(Me.AlertBindingSource.DataSource, Alert)
        End Get
    End Property

    Private Sub barSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        ' EndEdit writes any pending editor value into the alert before the check.
        Me.AlertBindingSource.EndEdit()
        Dim dbObject = Me.Alert

        If (dbObject.IsValid) Then
            If _Alert IsNot Nothing Then
                dbObject.DBCopymeToTarget(_Alert)
            End If

            DAL.OBJ.Alert.DB.SaveObject(dbObject)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            ' If the alert is not valid, the form stays open and shows sError.
            MsgBox(dbObject.sError)
        End If
    End Sub

    Private Sub frmAlertEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim zoneList = Zone.DB.GetLookupList
        ZoneBindingSource.DataSource = zoneList
        ' The drop-down has one row for each zone, so the whole list shows at once.
        ZonePKsTextEdit.Properties.DropDownRows = zoneList.Count


        Dim ugrouplist = UserGroup.DB.Getall()
        Me.UserGroupBindingSource.DataSource = ugrouplist

    End Sub

End Class
