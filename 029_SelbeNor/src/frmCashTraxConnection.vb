''' <summary>
''' Dialog for editing the CashTrax settings of one connection. The constructor keeps the connection
''' and fills two lookups from the CustomPartNumber enum. On load, the form fills three notify-event
''' lookups, sets the connection's target and port, and binds a Traxconnection built from the
''' connection's settings. Save writes that object only when it is valid, then closes with OK; Exit
''' closes with Cancel.
''' </summary>
Public Class frmCashTraxConnection

	Public Sub New(ByVal nmcon As DAL.OBJ.NMConnection)

		Me._nmcon = nmcon
		Me.InitializeComponent()

		AldaZa.EnumLookupBuilder.UpdateLookup(Of DAL.OBJ.NMConTraxSettings.CustomPartNumber)(Me.JackpotCustomPartLookUpEdit)
		AldaZa.EnumLookupBuilder.UpdateLookup(Of DAL.OBJ.NMConTraxSettings.CustomPartNumber)(Me.LevelGameNameCustomPartLookUpEdit)

	End Sub

	Private _nmcon As DAL.OBJ.NMConnection
	Private Sub frmSensorConnection_Load(sender As Object, e As EventArgs) Handles MyBase.Load

		' Each of the three binding sources gets the list from its own call. Setting DropDownRows
		' to the list's count lets each drop-down show every event at once.
		Dim events = DAL.OBJ.NotifyEvent.DB.GetDispatchEvents()
		Me.ControllerNotifyeventBingingSource.DataSource = events
		Me.ControllerJackpotNotifyEvent_ParentLookUpEdit.Properties.DropDownRows = events.Count

		events = DAL.OBJ.NotifyEvent.DB.GetDispatchEvents()
		Me.EGMNotifyEventBindingSource.DataSource = events
		Me.EGMJackpotNotifyEvent_ParentLookUpEdit.Properties.DropDownRows = events.Count

		events = DAL.OBJ.NotifyEvent.DB.GetDispatchEvents()
		Me.MTGMNotifyeventBingingSource.DataSource = events
		Me.MTGMJackpotNotifyEvent_ParentLookUpEdit.Properties.DropDownRows = events.Count

		' The target is set to Server on every load, before the settings are read at the next
		' steps.
		Me._nmcon.Target = NMApp.ConnectionTargets.Server
		' A zero port falls back to 9995, before the edited copy is built from the connection.
		If (Me._nmcon.ListeningPort = 0) Then
			Me._nmcon.ListeningPort = 9995
		End If
		Dim ctxr As DAL.OBJ.NMConTraxSettings = DAL.OBJ.NMConTraxSettings.DB._GetParent(Me._nmcon)
		Dim trxcon As New CalviLio.Connections.Traxconnection(ctxr)
		Me.TraxconnectionBindingSource.DataSource = trxcon
		Me.Text = "Edit CashTrax Connection"

	End Sub

	Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
		Me.DialogResult = DialogResult.Cancel
		Me.Close()
	End Sub

	Private Sub BarSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSave.ItemClick

		Dim uimobj As CalviLio.Connections.Traxconnection = CType(Me.TraxconnectionBindingSource.DataSource, CalviLio.Connections.Traxconnection)
		' If the object is invalid, nothing is saved and the form stays open.
		If (uimobj.IsValid) Then
			uimobj.SaveMe()
			Me.DialogResult = System.Windows.Forms.DialogResult.OK
			Me.Close()
		End If

	End Sub

	Private Sub BarNotifications_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarNotifications.ItemClick
		' The Using block disposes the notifications form once its modal dialog closes.
		Using f As New frmCashTraxNotifications()
			f.ShowDialog()
		End Using
	End Sub
End Class
