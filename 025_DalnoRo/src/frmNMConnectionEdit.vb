' Edits a single NMConnection record. SetObject receives the object, reloads it from the database
' when it is not new, binds it to NMConnectionBindingSource and shows or hides layout items to
' match its connection type and target. The two lookup editors re-run that visibility logic
' whenever their values change, and a serial-settings control inside a popup edits the CPSetting
' parent. Saving commits both the binding source and the serial settings, validates, writes the
' connection and any ProdPrinter child, and closes with OK. The exit buttons close with Cancel
' instead.
Imports DAL.OBJ
Imports AldaZa
Imports NMApp
Imports System
Imports NMLogic
Imports CalviLio
Imports SQLLib

Public Class frmNMConnectionEdit
    Implements IEditForm(Of NMConnection)

    ''' <summary>
    ''' Set by SetObject to the object passed in and by a valid save to the saved object; within
    ''' this form it is read only for the HasMinimumLength check in SetObject.
    ''' </summary>
    Private _nmcon As NMConnection

    ''' <summary>
    ''' Fills both lookup editors from their enum lists and sets DropDownRows to each list's count,
    ''' so the whole list opens without scrolling; for example, a Getlist of four entries gives four
    ''' rows.
    ''' </summary>
    Private Sub frmNMConnectionEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim coltypes As IList = ConTypeEnum.Getlist()
        Me.ConTypeEnumBindingSource.DataSource = coltypes
        Me.ConnectionTypeLookUpEdit.Properties.DropDownRows = coltypes.Count

        coltypes = TargetEnum.Getlist()
        Me.TargetEnumBindingSource.DataSource = coltypes
        Me.TargetLookUpEdit.Properties.DropDownRows = coltypes.Count

    End Sub

    ''' <summary>
    ''' Hands the form itself to IEditForm callers, so they can show it and read its DialogResult.
    ''' </summary>
    Public ReadOnly Property form As Form Implements IEditForm(Of NMConnection).form
        Get
            Return Me
        End Get
    End Property



    ''' <summary>
    ''' Returns whatever is bound. For an existing record this is the copy reloaded in SetObject,
    ''' not the object that was passed in; for a new record it is that same object.
    ''' </summary>
    Public Function GetObject() As NMConnection Implements IEditForm(Of NMConnection).GetObject

        Return Me.NMConnectionBindingSource.DataSource
    End Function
    ''' <summary>
    ''' Spin-editor builder that customises the editor for a single field and defers to
    ''' EditorBuilder for every other field.
    ''' </summary>
    Private Class eb
        Inherits EditorBuilder

        Public Overrides Sub Updatespins(spedit As DevExpress.XtraEditors.SpinEdit, fieldname As String)



            ' Matches the field by the name of the enum member. That field gets whole numbers
            ' only, from -1 to 9999999, shown with the "#####0" pattern so that zero still
            ' displays as "0".
            If fieldname = NMConnection.Prop.RegularConnectSeconds.ToString Then


                spedit.Properties.DisplayFormat.FormatString = "#####0"
                spedit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                spedit.Properties.EditFormat.FormatString = "#####0"
                spedit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                spedit.Properties.IsFloatValue = False
                spedit.Properties.Mask.EditMask = "#####0"
                spedit.Properties.MaxValue = 9999999
                spedit.Properties.MinValue = -1


            Else
                ' Any field other than RegularConnectSeconds gets the base class's default spin
                ' setup.
                MyBase.Updatespins(spedit, fieldname)
            End If


        End Sub
    End Class

    Public Sub SetObject(obj As NMConnection) Implements IEditForm(Of NMConnection).SetObject
        Dim itembuilder = New eb

        ' The builder is given the NMConnection data service before it builds the lookups and spin
        ' editors inside LayoutControlGroup2.
        itembuilder.SetService(NMConnection.DB)

        itembuilder.BuildEnumLookupandSpins(Of NMConnection)(Me.LayoutControlGroup2)
        _nmcon = obj
        ' The flag is read from the object passed in, not the reloaded copy. After this, the
        ' checkbox handler keeps the item's visibility in step with the flag.
        If Not _nmcon.HasMinimumLength Then
            ItemForMinActivityMsgLength.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        End If

        Dim nmcon As NMConnection
        ' Existing records are fetched again by primary key together with their parents, so the
        ' form edits a fresh copy and the title uses its DeviceName. New objects are bound as they
        ' are.
        If Not obj.IsNew Then
            nmcon = NMConnection.DB.GetOneNMConnectionbyPkandParents(obj)
            Me.Text = "Edit " & nmcon.DeviceName

        Else
            nmcon = obj
            Me.Text = "Add New " & ObjectNames.GetName(Of NMConnection)()
        End If

        Me.NMConnectionBindingSource.DataSource = nmcon

        ' With no CPSetting parent, the serial-settings control is given only the type to work
        ' with; otherwise it edits the existing parent directly.
        If nmcon.CPSetting_Parent Is Nothing Then

            SerialSettings1.DataType = GetType(CPSetting)
        Else
            SerialSettings1.Settings = nmcon.CPSetting_Parent
        End If

        ' Applies the layout for the starting values. Later changes go through the
        ' EditValueChanging handlers.
        setvisibleContype(nmcon.ConnectionType)
        setVisiblefromTarget(nmcon.Target)

    End Sub

    Private Sub sbExit_Click(sender As Object, e As EventArgs)

        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs after the value is committed and repeats the field visibility from setvisibleContype,
    ''' but it does not touch the reconnect-timing items. Its last case covers only File, whereas
    ''' setvisibleContype uses Case Else.
    ''' </summary>
    Private Sub ConnectionTypeLookUpEdit_EditValueChanged(sender As Object, e As EventArgs) Handles ConnectionTypeLookUpEdit.EditValueChanged

        If ConnectionTypeLookUpEdit.EditValue IsNot DBNull.Value Then

            Select Case CType(ConnectionTypeLookUpEdit.EditValue, ConnectionType)

                Case ConnectionType.Listen

                    ItemForIPAddress.ContentVisible = True
                    cpPopup.Visible = False
                    lblCommPort.Visible = False

                    ItemForLocalPort.ContentVisible = False
                    ItemForRemotePort.ContentVisible = False
                    Me.ItemForListeningPort.ContentVisible = True
                    ItemForIPAddress.Text = "Local IP Address"
                Case ConnectionType.CommPort

                    ItemForIPAddress.ContentVisible = False
                    cpPopup.Visible = True
                    lblCommPort.Visible = True

                    ItemForLocalPort.ContentVisible = False
                    ItemForRemotePort.ContentVisible = False
                    ItemForListeningPort.ContentVisible = False


                Case ConnectionType.Client
                    ItemForIPAddress.ContentVisible = True
                    cpPopup.Visible = False
                    lblCommPort.Visible = False

                    ItemForLocalPort.ContentVisible = True
                    ItemForRemotePort.ContentVisible = True
                    ItemForListeningPort.ContentVisible = False

                    ItemForIPAddress.Text = "Remote IP Address"

                    Me.ItemForListeningPort.ContentVisible = False


                Case ConnectionType.File

                    ItemForIPAddress.ContentVisible = False
                    cpPopup.Visible = False
                    lblCommPort.Visible = False
                    ItemForLocalPort.ContentVisible = False
                    ItemForRemotePort.ContentVisible = False
                    ItemForListeningPort.ContentVisible = False

            End Select


        End If

        ' Keeps the serial-settings control 2 pixels narrower than the popup editor (a 200-pixel
        ' popup gives 198). This runs even when the new value is DBNull.
        Me.SerialSettings1.Width = Me.cpPopup.Width - 2
    End Sub

    Private Sub sbExit_Click_1(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' The popup editor's text comes from a SerialSettings control's DisplayString, but only when
    ''' that control has settings; otherwise the default text stays. If several such controls were
    ''' present, the last one would win.
    ''' </summary>
    Private Sub PopupContainerEdit1_QueryDisplayText(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.QueryDisplayTextEventArgs) Handles cpPopup.QueryDisplayText

        Dim allobjects = New List(Of String)
        For Each ctl As Control In Me.PopupContainerControl1.Controls

            Dim ctl2 = TryCast(ctl, NMControls.SerialSettings)
            If ctl2 IsNot Nothing AndAlso ctl2.Settings IsNot Nothing Then
                e.DisplayText = ctl2.DisplayString
            End If

        Next


    End Sub

    ''' <summary>
    ''' When the popup closes, pending edits in the control are committed first and its Settings
    ''' become the editor's value, even when Settings is Nothing.
    ''' </summary>
    Private Sub PopupContainerEdit1_QueryResultValue(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.QueryResultValueEventArgs) Handles cpPopup.QueryResultValue

        Dim allobjects = New List(Of String)
        For Each ctl As Control In Me.PopupContainerControl1.Controls

            Dim ctl2 = TryCast(ctl, NMControls.SerialSettings)
            If Not ctl2 Is Nothing Then

                ctl2.endedit()
                e.Value = ctl2.Settings

            End If

        Next

    End Sub

    Private Sub barSave_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick

        ' Both EndEdit calls run before validation so that values still being typed reach the
        ' objects that are checked and saved.
        NMConnectionBindingSource.EndEdit()
        SerialSettings1.endedit()
        Dim obj = CType(NMConnectionBindingSource.DataSource, NMConnection)
        ' If validation fails, the form stays open and shows the object's sError text.
        If obj.IsValid Then

            ' The serial settings are attached only after validation, so IsValid sees whichever
            ' parent was there before.
            obj.CPSetting_Parent = CType(SerialSettings1.Settings, CPSetting)
            _nmcon = obj

            If obj.IsNew Then

                ' A new connection whose target is ProdPrinter gets a newly created printer child
                ' and fixed connect behaviour (ConnectEachTime on, WaitforReadONConnect off)
                ' before its first save.
                If obj.Target = ConnectionTargets.ProdPrinter Then

                    obj.CreateNewprodPrinter()
                    obj.ConnectEachTime = True
                    obj.WaitforReadONConnect = False

                End If
            End If


            ' The connection is saved before its printer child.
            NMConnection.DB.SaveObject(obj)

            If obj.ProdPrinter_Child IsNot Nothing Then

                ProdPrinter.DB.SaveObject(obj.ProdPrinter_Child)
            End If

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Else
            MsgBox(obj.sError)
        End If



    End Sub

    Private Sub BarExit_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub TargetLookUpEdit_EditValueChanged(sender As Object, e As EventArgs) Handles TargetLookUpEdit.EditValueChanged

    End Sub

    ''' <summary>
    ''' Opens the pass-through filter dialog modally for the bound connection and disposes it
    ''' afterwards; setVisiblefromTarget shows this button only for the ECS target.
    ''' </summary>
    Private Sub barPassthrough_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barPassthrough.ItemClick

        Dim f = New frmPassThroughFilterEdit(CType(Me.NMConnectionBindingSource.DataSource, NMConnection))

        f.ShowDialog()
        f.Dispose()

    End Sub

    ''' <summary>
    ''' Reacts to the new value before it is committed, so the layout changes while the choice is
    ''' being made; a DBNull value leaves the layout unchanged.
    ''' </summary>
    Private Sub ConnectionTypeLookUpEdit_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles ConnectionTypeLookUpEdit.EditValueChanging

        If e.NewValue IsNot DBNull.Value Then
            Dim connectiontype = CType(e.NewValue, ConnectionType)
            setvisibleContype(connectiontype)
        End If

    End Sub

    ''' <summary>
    ''' Listen and CommPort hide both reconnect-timing items and Client shows them. Case Else (File
    ''' or any other value) leaves those two items as they were and hides every address, port and
    ''' serial field.
    ''' </summary>
    Public Sub setvisibleContype(contype As ConnectionType)

        Select Case contype


            Case ConnectionType.Listen


                Me.ItemForReConnectSeconds.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Me.ItemForRegularConnectSeconds.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never

                ItemForIPAddress.ContentVisible = True
                cpPopup.Visible = False
                lblCommPort.Visible = False

                ItemForLocalPort.ContentVisible = False
                ItemForRemotePort.ContentVisible = False
                Me.ItemForListeningPort.ContentVisible = True
                ItemForIPAddress.Text = "Local IP Address"
            ' Unlike the EditValueChanged handler, this case shows the serial popup but leaves
            ' lblCommPort unchanged.
            Case ConnectionType.CommPort


                Me.ItemForReConnectSeconds.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Me.ItemForRegularConnectSeconds.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Me.ItemForRegularConnectSeconds.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never

                ItemForIPAddress.ContentVisible = False
                cpPopup.Visible = True

                ItemForLocalPort.ContentVisible = False
                ItemForRemotePort.ContentVisible = False
                ItemForListeningPort.ContentVisible = False


            Case ConnectionType.Client

                Me.ItemForReConnectSeconds.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                Me.ItemForRegularConnectSeconds.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always

                ItemForIPAddress.ContentVisible = True
                cpPopup.Visible = False
                lblCommPort.Visible = False

                ItemForLocalPort.ContentVisible = True
                ItemForRemotePort.ContentVisible = True
                ItemForListeningPort.ContentVisible = False

                ItemForIPAddress.Text = "Remote IP Address"

            Case Else

                ItemForIPAddress.ContentVisible = False
                cpPopup.Visible = False
                lblCommPort.Visible = False
                ItemForLocalPort.ContentVisible = False
                ItemForRemotePort.ContentVisible = False
                ItemForListeningPort.ContentVisible = False


        End Select

        Me.SerialSettings1.Width = Me.cpPopup.Width - 2
    End Sub



    ''' <summary>
    ''' Same pattern as the connection-type lookup: the target's layout is applied from the pending
    ''' value, and DBNull is ignored.
    ''' </summary>
    Private Sub TargetLookUpEdit_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles TargetLookUpEdit.EditValueChanging
        If e.NewValue IsNot DBNull.Value Then
            setVisiblefromTarget(CType(e.NewValue, ConnectionTargets))
        End If
    End Sub

    ''' <summary>
    ''' Dect shows the splitter-parent and pass-through-source items. ECS shows only the
    ''' pass-through button. None and every other target show only the DECT protocol-type item.
    ''' </summary>
    Private Sub setVisiblefromTarget(contargettype As ConnectionTargets)


        Select Case contargettype

            Case ConnectionTargets.Dect

                barPassthrough.Visibility = DevExpress.XtraBars.BarItemVisibility.Never

                Me.ItemForSplitter_Parent.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                Me.ItemForIsPassThroughSource.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                Me.ItemForDectProtocolType.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            Case ConnectionTargets.ECS

                Me.ItemForSplitter_Parent.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                barPassthrough.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                Me.ItemForIsPassThroughSource.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Me.ItemForDectProtocolType.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
            Case ConnectionTargets.None

                Me.ItemForSplitter_Parent.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                barPassthrough.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                Me.ItemForIsPassThroughSource.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Me.ItemForDectProtocolType.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always

            Case Else

                Me.ItemForSplitter_Parent.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                barPassthrough.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                Me.ItemForIsPassThroughSource.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Me.ItemForDectProtocolType.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always


        End Select


    End Sub

    ''' <summary>
    ''' Shows the minimum activity message length field only while the checkbox is ticked, matching
    ''' the initial state set in SetObject.
    ''' </summary>
    Private Sub HasMinimumLengthCheckEdit_CheckedChanged(sender As Object, e As EventArgs) Handles HasMinimumLengthCheckEdit.CheckedChanged

        If HasMinimumLengthCheckEdit.Checked = True Then
            Me.ItemForMinActivityMsgLength.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        Else
            Me.ItemForMinActivityMsgLength.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        End If

    End Sub

End Class
