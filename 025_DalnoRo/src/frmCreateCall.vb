' Collects the details of a scheduled call for one available resource and saves them as a
' current-message update. Load builds a NewCalInfo, binds it and the lookup lists to the form, and
' picks how the machine is entered. SetNmMachnesVis switches between typing a machine number and
' choosing one from a dropdown, and checkenable allows saving only once a zone is set. On save,
' the bound values are copied into a CurMessageUpdate, GetCreateCallResult confirms any warning,
' and the update is stored.
Imports DORMERIX.Objects

Public Class frmCreateCall
    Private _Ua As DAL.OBJ.UserAvailable 'the resource to put on call
    ''' <summary>
    ''' Zone sequences read during Load; whether this list is empty decides which machine entry mode
    ''' is offered.
    ''' </summary>
    Private _lstzs As List(Of DAL.OBJ.ZoneSequence)
    Private _loadFinished As Boolean
    Public Sub New(ByVal ua As DAL.OBJ.UserAvailable)

        ' This call is required by the designer.
        InitializeComponent()
        _Ua = ua
        Me.Text = "Create call for " & ua.AttandantName

    End Sub


    ''' <summary>
    ''' The NewCalInfo must be bound before SetNmMachnesVis and checkenable run, because both read
    ''' it back from NewCalInfoBindingSource.
    ''' </summary>
    Private Sub frmManualNotification_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim nci As New NMLogic.Misc.CallCreation.NewCalInfo
        nci.UserAvailable_Parent = _Ua
        nci.ZSList = DAL.OBJ.ZoneSequence.DB.GetZoneandvenueParents
        _lstzs = nci.ZSList
        Me.NewCalInfoBindingSource.DataSource = nci
        Dim ObjectSource As IList = (DAL.OBJ.NotifyEvent.DB.GetCallEvents)
        Me.NotifyEventBindingSource.DataSource = ObjectSource
        ' Sizing the dropdown to the list count shows every call event without scrolling.
        Me.NotifyEvent_ParentLookUpEdit.Properties.DropDownRows = ObjectSource.Count

        ' The resource's Zones value is parsed as a CSV list of keys, so the zone lookup offers
        ' only zones linked to this resource.
        Dim lstPossiblezonePks As List(Of Integer) = CR.CSV.Converter.Getlist(Me._Ua.Zones)
        ObjectSource = DAL.OBJ.Zone.DB.GetZonesFromPKs(lstPossiblezonePks)
        Me.ZoneBindingSource.DataSource = ObjectSource
        ObjectSource = DAL.OBJ.NMMachine.DB.Getall
        If ObjectSource.Count > 0 Then
            ItemForNMMachine_Parent.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        Else
            ItemForNMMachine_Parent.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        End If
        Me.NMMachineBindingSource.DataSource = ObjectSource
        Me.NMMachine_ParentLookUpEdit.Properties.DropDownRows = ObjectSource.Count

        ' With any zone sequences the form starts in number-entry mode, otherwise in dropdown
        ' mode.
        If _lstzs.Count > 0 Then
            SetNmMachnesVis(True)
        Else
            SetNmMachnesVis(False)
        End If
        checkenable()
        _loadFinished = True
    End Sub
    ''' <summary>
    ''' Passing True selects number entry: MachineNumber is reset to 0, the typed-number field is
    ''' shown, and the switch to the dropdown appears only if any machines were loaded. Passing
    ''' False clears the chosen machine, shows the dropdown, and offers a switch back to number
    ''' entry only when zone sequences exist. Each mode clears the value the other mode uses, so at
    ''' most one kind of machine choice carries into the save.
    ''' </summary>
    Private Sub SetNmMachnesVis(ByVal bshownmmachine As Boolean)
        Dim nci As NMLogic.Misc.CallCreation.NewCalInfo = getnewcall()
        Dim lstmaches As List(Of DAL.OBJ.NMMachine) = Me.NMMachineBindingSource.DataSource
        If bshownmmachine Then
            nci.MachineNumber = 0
            ItemForNMMachine_Parent.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            ItemForMachineNumber.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            intemForchooseByNumber.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            If lstmaches.Count > 0 Then
                ItemforChooseFromDrop.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            Else
                ItemforChooseFromDrop.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            End If

        Else
            nci.NMMachine_Parent = Nothing
            ItemForNMMachine_Parent.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            ItemForMachineNumber.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            ItemforChooseFromDrop.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            If _lstzs.Count > 0 Then
                intemForchooseByNumber.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            Else
                intemForchooseByNumber.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            End If

        End If
    End Sub
    Private Sub barsave_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barsave.ItemClick
        ' EndEdit pushes any pending edit from the bound controls into the NewCalInfo before it is
        ' validated and copied.
        NewCalInfoBindingSource.EndEdit()
        Dim cm As New DAL.OBJ.CurMessageUpdate 'this should be saved to the curmessage
        Dim nci As NMLogic.Misc.CallCreation.NewCalInfo = TryCast(Me.NewCalInfoBindingSource.DataSource, NMLogic.Misc.CallCreation.NewCalInfo)

        ' An invalid call shows the object's own error text and leaves the form open for
        ' correction.
        If Not nci.IsValid Then
            MyMsgBox(NMApp.Messaging.CurrentMessageUpdateType.ScheduledCall, nci.sError, False)
            Exit Sub
        End If

        If Not (nci Is Nothing) Then
            cm.CMUpdateType = NMApp.Messaging.CurrentMessageUpdateType.ScheduledCall 'create a schedule call


            cm.Machine_ID = nci.MachineNumber
            cm.ZoneSequence_Parent = nci.ZoneSequence_parent
            cm.NMMachine_Parent = nci.NMMachine_Parent
            cm.NotifyEvent_Parent = nci.NotifyEvent_Parent
            cm.UserAvailable_Parent = nci.UserAvailable_Parent
            ' The update is saved and the form closed with OK only after the escalation check
            ' accepts; a refusal closes the form with Cancel and saves nothing.
            If GetCreateCallResult(cm, nci.UserAvailable_Parent, NMApp.Messaging.CurrentMessageUpdateType.ScheduledCall) = DialogResult.OK Then
                DAL.OBJ.CurMessageUpdate.DB.SaveObject(cm)
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' cm.NotifyEvent_Parent must already be set, since its key is used to reload the event with
    ''' its escalations. The reloaded event replaces the one on cm even when it is Nothing. If it
    ''' cannot be loaded the user is told and Cancel is returned. Otherwise the resource checks the
    ''' call against the event's escalation group: True returns OK with no prompt, and False fills
    ''' smsg, which is shown with an OK/Cancel question whose answer becomes the result.
    ''' </summary>
    Public Shared Function GetCreateCallResult(ByVal cm As DAL.OBJ.CurMessageUpdate, ByVal ua As DAL.OBJ.UserAvailable, ByVal type As NMApp.Messaging.CurrentMessageUpdateType) As DialogResult
        Dim ne As DAL.OBJ.NotifyEvent = DAL.OBJ.NotifyEvent.DB.GetEventEscalations(cm.NotifyEvent_Parent.PrimaryKey)
        cm.NotifyEvent_Parent = ne
        If ne Is Nothing Then
            Dim smsg As String = "Cannot get escalation information"
            MyMsgBox(type, smsg, False)
            Return DialogResult.Cancel
        Else
            Dim smsg As String = ""
            If ua.GetCreateCallCallWarning(cm, ne.EscalationGroup_Parent, smsg) Then
                Return DialogResult.OK
            Else
                If MyMsgBox(type, smsg & " are you sure you wish to continue ?", True) = MsgBoxResult.Ok Then
                    Return DialogResult.OK
                Else
                    Return DialogResult.Cancel
                End If
            End If

        End If


    End Function
    ''' <summary>
    ''' The exit button closes the form and leaves Cancel as its dialog result.
    ''' </summary>
    Private Sub barExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        Me.Close()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' The chosen machine is written into the NewCalInfo while the change is still pending, so it
    ''' does not depend on the binding to copy it later.
    ''' </summary>
    Private Sub NMMachine_ParentLookUpEdit_EditValueChanging(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles NMMachine_ParentLookUpEdit.EditValueChanging
        Dim nci As NMLogic.Misc.CallCreation.NewCalInfo = TryCast(Me.NewCalInfoBindingSource.DataSource, NMLogic.Misc.CallCreation.NewCalInfo)
        If Not (nci Is Nothing) Then
            nci.NMMachine_Parent = e.NewValue
        End If
    End Sub




    Private Sub Zone_ParentLookUpEdit_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub MachineNumberTextEdit_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MachineNumberTextEdit.EditValueChanged


    End Sub

    ''' <summary>
    ''' The typed number is converted to Integer and stored at once, and the save state is refreshed
    ''' to match.
    ''' </summary>
    Private Sub MachineNumberTextEdit_EditValueChanging(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles MachineNumberTextEdit.EditValueChanging
        Dim nci As NMLogic.Misc.CallCreation.NewCalInfo = TryCast(Me.NewCalInfoBindingSource.DataSource, NMLogic.Misc.CallCreation.NewCalInfo)
        If Not (nci Is Nothing) Then
            nci.MachineNumber = CInt(e.NewValue)
        End If
        checkenable()
    End Sub
    Private Function getnewcall() As NMLogic.Misc.CallCreation.NewCalInfo
        Return TryCast(NewCalInfoBindingSource.DataSource, NMLogic.Misc.CallCreation.NewCalInfo)
    End Function
    ''' <summary>
    ''' Clearing the dropdown choice here means only the typed number describes the machine after
    ''' the switch.
    ''' </summary>
    Private Sub btchooseCHByNum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btchooseCHByNum.Click
        Dim nci As NMLogic.Misc.CallCreation.NewCalInfo = getnewcall()
        If Not (nci Is Nothing) Then
            nci.NMMachine_Parent = Nothing
        End If
        SetNmMachnesVis(True)
    End Sub

    Private Sub btchooseFrmdrop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btchooseFrmdrop.Click
        SetNmMachnesVis(False)
    End Sub
    ''' <summary>
    ''' Shows frmOKCancel modally with the message type and text. Only an OK close maps to
    ''' MsgBoxResult.Ok, and any other way of closing counts as Cancel. bshowcancel decides whether
    ''' a cancel choice is offered.
    ''' </summary>
    Friend Shared Function MyMsgBox(ByVal type As NMApp.Messaging.CurrentMessageUpdateType, ByVal msg As String, ByVal bshowcancel As Boolean) As MsgBoxResult
        Dim frm As New frmOKCancel(type, msg, bshowcancel)
        If frm.ShowDialog = DialogResult.OK Then
            Return MsgBoxResult.Ok
        Else
            Return MsgBoxResult.Cancel
        End If
    End Function


    Private Sub NMMachine_ParentLookUpEdit_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NMMachine_ParentLookUpEdit.EditValueChanged
        checkenable()
    End Sub
    ''' <summary>
    ''' Save is enabled only when the NewCalInfo has a zone. Without a zone, the zone error text is
    ''' shown in the bar. If no NewCalInfo is bound, save stays disabled and the error text is
    ''' hidden.
    ''' </summary>
    Private Sub checkenable()
        Dim nci As NMLogic.Misc.CallCreation.NewCalInfo = TryCast(Me.NewCalInfoBindingSource.DataSource, NMLogic.Misc.CallCreation.NewCalInfo)
        If Not (nci Is Nothing) Then
            barErrorText.Caption = nci.GetZoneError
            If Not (nci.Zone_Parent Is Nothing) Then 'has selected zone
                barsave.Enabled = True
                barErrorText.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Else
                barErrorText.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                barsave.Enabled = False
            End If

        Else
            barErrorText.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            barsave.Enabled = False
        End If
    End Sub
End Class
