' Edits one NMConnection together with its PagerConSetting through two binding sources. A caller
' passes the connection to SetObject, which binds it, loads or creates the matching pager setting,
' fills the serial-settings editor and shows only the layout items that fit the connection type.
' Load builds enum lookups and spin editors for both object types inside their layout groups.
' Changing the connection-type lookup re-runs SetVis, and saving flushes all editors, validates
' the connection and then the pager setting, stores both and closes with OK.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.Controls
Imports DORMERIX.Objects
Imports DAL.OBJ
Imports CalviLio

Public Class frmPagerConnectionEdit
    Implements IEditForm(Of DAL.OBJ.NMConnection)

    ''' <summary>
    ''' Supplies the popup editor's text by scanning the popup container for SerialSettings controls
    ''' that hold settings and using their DisplayString. If several match, the last one wins; if
    ''' none match, the text is left unchanged.
    ''' </summary>
    Private Sub PopupContainerEdit1_QueryDisplayText(sender As Object, e As QueryDisplayTextEventArgs) Handles cpPopup.QueryDisplayText
        Dim strList As New List(Of String)
        For Each abc As Control In PopupContainerControl1.Controls()

            Dim ss As NMControls.SerialSettings = TryCast(abc, NMControls.SerialSettings)
            If ss IsNot Nothing Then
                If ss.Settings IsNot Nothing Then

                    e.DisplayText = ss.DisplayString
                End If
            End If

        Next
    End Sub
    ''' <summary>
    ''' When the popup closes, each SerialSettings control in the container first ends its edit so
    ''' pending input is applied, and then its Settings object becomes the editor's value.
    ''' </summary>
    Private Sub PopupContainerEdit1_QueryResultValue(sender As Object, e As QueryResultValueEventArgs) Handles cpPopup.QueryResultValue
        Dim strList As New List(Of String)
        For Each abc As Control In PopupContainerControl1.Controls()

            Dim ss As NMControls.SerialSettings = TryCast(abc, NMControls.SerialSettings)
            If ss IsNot Nothing Then

                ss.endedit()
                e.Value = ss.Settings
            End If

        Next
    End Sub
    Private Sub sbSave_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Closes without setting DialogResult.
    ''' </summary>
    Private Sub sbExit_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Exposes the form itself to callers that work only through IEditForm.
    ''' </summary>
    Public ReadOnly Property form() As Form Implements IEditForm(Of DAL.OBJ.NMConnection).form
        Get
            Return Me

        End Get
    End Property

    ''' <summary>
    ''' Returns the object bound in SetObject, including any changes already pushed into it by the
    ''' bindings.
    ''' </summary>
    Public Function GetObject() As DAL.OBJ.NMConnection Implements IEditForm(Of DAL.OBJ.NMConnection).GetObject

        Return NMConnectionBindingSource.DataSource
    End Function

    ''' <summary>
    ''' The obj argument must not be Nothing, because its properties are read right after binding.
    ''' </summary>
    Public Sub SetObject(obj As DAL.OBJ.NMConnection) Implements IEditForm(Of DAL.OBJ.NMConnection).SetObject
        NMConnectionBindingSource.DataSource = obj
        ' With no parent CPSetting, the serial editor is only given the type to create; otherwise
        ' it edits the existing setting.
        If obj.CPSetting_Parent Is Nothing Then
            SerialSettings1.DataType = GetType(DAL.OBJ.CPSetting)

        Else
            SerialSettings1.Settings = obj.CPSetting_Parent
        End If

        ' When no pager setting is found for this connection, a new one is bound, so the save path
        ' always has an object to cast and validate.
        Dim PagerConSetting As DAL.OBJ.PagerConSetting = DAL.OBJ.PagerConSetting.DB.GetPagerConSetting(obj)
        If PagerConSetting Is Nothing Then
            PagerConSetting = New DAL.OBJ.PagerConSetting
        End If
        PagerConSettingBindingSource.DataSource = PagerConSetting
        ' Applies the field layout for the connection's stored type.
        SetVis(obj.ConnectionType)

    End Sub

    Private Sub frmPagerConnectionEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim eb As New AldaZa.EditorBuilder
        eb.BuildEnumLookupandSpins(Of DAL.OBJ.NMConnection)(LayoutControlGroup4)
        eb.BuildEnumLookupandSpins(Of DAL.OBJ.PagerConSetting)(LayoutControlGroup2)
        Dim nmc As DAL.OBJ.NMConnection = DirectCast(Me.NMConnectionBindingSource.DataSource, DAL.OBJ.NMConnection)
        ' Removes the window's control box, so the form is closed through the bar's save or exit
        ' items.
        Me.ControlBox = False

    End Sub

    Private Sub BarExit_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarExit.ItemClick
        ' Cancel tells a modal caller that nothing was saved.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BarSave_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarSave.ItemClick
        ' The serial editor and both binding sources must commit their pending edits before
        ' validation reads the bound objects.
        SerialSettings1.endedit()
        Me.NMConnectionBindingSource.EndEdit()
        Me.PagerConSettingBindingSource.EndEdit()
        Dim nc As DAL.OBJ.NMConnection = DirectCast(Me.NMConnectionBindingSource.DataSource, DAL.OBJ.NMConnection)
        ' An invalid connection shows its error and keeps the form open, and nothing is stored.
        If nc.IsValid = False Then
            MsgBox(nc.sError)
            Exit Sub
        End If
        Dim pgs As DAL.OBJ.PagerConSetting = DirectCast(Me.PagerConSettingBindingSource.DataSource, DAL.OBJ.PagerConSetting)
        ' Links the pager setting to the connection before it is validated and saved.
        pgs.NMConnection_Parent = nc
        If pgs.IsValid Then
            ' The connection is stored before the pager setting that points to it.
            DAL.OBJ.NMConnection.DB.SaveObject(nc)
            DAL.OBJ.PagerConSetting.DB.SaveObject(pgs)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MsgBox(pgs.sError)
        End If
    End Sub
    ''' <summary>
    ''' Writes the type back to the bound connection and shows only the fields it needs, unless the
    ''' lookup holds DBNull. For example, Client shows the IP address labelled "Remote IP Address"
    ''' with the local and remote ports, while Device shows it as "Local IP Address" with the
    ''' listening port. Server and Serial hide every network field and show only the serial-settings
    ''' item.
    ''' </summary>
    Private Sub SetVis(ByVal contype As NMApp.ConnectionType)

        If Not ConnectionTypeLookUpEdit.EditValue Is DBNull.Value Then
            CType(Me.NMConnectionBindingSource.DataSource, DAL.OBJ.NMConnection).ConnectionType = contype
            Select Case contype

                Case NMApp.ConnectionType.Device
                    ItemForIPAddress.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                    ItemForLocalPort.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                    ItemForRemotePort.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                    ItemForListeningPort.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always

                    ItemForIPAddress.Text = "Local IP Address"

                    ItemForCPSetting_Parent.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Case NMApp.ConnectionType.Server
                    ItemForIPAddress.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never

                    ItemForIPAddress.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                    ItemForLocalPort.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                    ItemForRemotePort.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                    ItemForCPSetting_Parent.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                    ItemForListeningPort.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never

                Case NMApp.ConnectionType.Client
                    ItemForIPAddress.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                    ItemForLocalPort.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                    ItemForRemotePort.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                    ItemForListeningPort.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                    ItemForIPAddress.Text = "Remote IP Address"
                    ItemForCPSetting_Parent.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Case NMApp.ConnectionType.Serial
                    ItemForIPAddress.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                    ItemForIPAddress.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                    ItemForLocalPort.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                    ItemForRemotePort.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                    ItemForListeningPort.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never

                    ItemForCPSetting_Parent.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
            End Select
        End If
            ' Runs even when the lookup is DBNull, so the serial editor stays two pixels narrower
            ' than the popup editor.
            SerialSettings1.Width = cpPopup.Width - 2

    End Sub

    ''' <summary>
    ''' Passes the incoming value, so the layout follows the selection before the lookup's EditValue
    ''' changes.
    ''' </summary>
    Private Sub ConnectionTypeLookUpEdit_EditValueChanging(sender As Object, e As ChangingEventArgs) Handles ConnectionTypeLookUpEdit.EditValueChanging

        SetVis(e.NewValue)

    End Sub

    Private Sub ConnectionTypeLookUpEdit_EditValueChanged(sender As Object, e As EventArgs) Handles ConnectionTypeLookUpEdit.EditValueChanged
        
    End Sub
End Class
