' Dialog for creating or editing an Alert record. The constructor adds enum lookups and spin
' editors to the layout group and keeps the caller's alert. Load fills the zone, user group and
' member group lookup sources, then binds an alert with Tiers set to a comma-joined list of group
' names. Save commits the bound values, validates them, passes them on to the caller's alert when
' there is one, saves, and closes with OK; Exit closes with Cancel.
Imports DAL
Imports DAL.OBJ
Imports SQLLib
Imports CR.Serv
Imports AldaZa
Public Class frmTierFirstCard
    Private _Alert As DAL.OBJ.Alert

    Public Sub New(alert As DAL.OBJ.Alert)

        ' This call is required by the designer.
        InitializeComponent()
        Dim builder As New AldaZa.EditorBuilder
        builder.SetService(DAL.OBJ.Alert.DB)
        builder.BuildEnumLookupandSpins(Of DAL.OBJ.Alert)(Me.LayoutControlGroup2)
        _Alert = alert
        ' Add any initialization after the InitializeComponent() call.
        If Not _Alert Is Nothing Then
            ' Underscores become spaces, so a type string "A_B" gives the title "Edit A B".
            Me.Text = "Edit " + _Alert.AlertTypeString.ToString.Replace("_", " ")
        End If
    End Sub

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
        Return
    End Sub

    ReadOnly Property Alert As DAL.OBJ.Alert
        Get
            ' Returns whatever Load bound, which holds control edits only after EndEdit has pushed
            ' them in.
            Return DirectCast(AlertBindingSource.DataSource, DAL.OBJ.Alert)
        End Get
    End Property

    Private Sub barSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        ' Must run before IsValid so that values still pending in the editors are checked and
        ' saved.
        AlertBindingSource.EndEdit()
        Dim Alert As DAL.OBJ.Alert
        Alert = Me.Alert
        If Not Alert.IsValid Then
            MsgBox(Alert.sError)
            Return
        End If
        If Not _Alert Is Nothing Then
            ' For a saved alert the bound object is a clone, so this passes the edits to the
            ' caller's instance.
            Alert.DBCopymeToTarget(_Alert)
        End If


        DAL.OBJ.Alert.DB.SaveObject(Alert)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmAlertEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim lZones As List(Of Zone)
        lZones = DAL.OBJ.Zone.DB.GetLookupList()
        ZoneBindingSource.DataSource = lZones
        ' Sizing the dropdown to the list count shows every zone without scrolling.
        ZonePKsTextEdit.Properties.DropDownRows = lZones.Count
        Dim lTiers As List(Of DAL.OBJ.UserGroup)

        lTiers = DAL.OBJ.UserGroup.DB.Getall()
        UserGroupBindingSource.DataSource = lTiers

        Dim lMembers As List(Of DAL.OBJ.MemberGroup)
        lMembers = DAL.OBJ.MemberGroup.DB.Getall()
        MemberGroupBindingSource.DataSource = lMembers
        MemberGroupPKsCheckedComboBoxEdit.Properties.DropDownRows = lMembers.Count

        Dim disAlerts As DAL.OBJ.Alert
        ' A saved alert is edited through a clone, while a new unsaved one is bound directly.
        If _Alert Is Nothing Then
            disAlerts = New DAL.OBJ.Alert()
        ElseIf Not _Alert.IsNew Then
            _Alert.SetReverseIdentifierParent()
            disAlerts = _Alert.DBCloneMe()
        Else
            disAlerts = _Alert
        End If
        Dim sTiers = ""
        Dim iCount As Integer = 0
        ' The first name is assigned without a separator, so groups A and B give "A,B" with no
        ' trailing comma.
        For Each t In DAL.OBJ.MemberGroup.DB.GetTiersFirstCard
            If iCount = 0 Then
                sTiers = t.GroupName
            Else
                sTiers = sTiers + "," + t.GroupName
            End If
            iCount += 1
        Next
        ' Tiers is replaced on every load, whatever value the alert already carried.
        disAlerts.Tiers = sTiers


        AlertBindingSource.DataSource = disAlerts
    End Sub

End Class
