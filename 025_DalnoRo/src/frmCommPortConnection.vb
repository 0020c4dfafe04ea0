' Lets the user edit an NMConnection in a dialog: a caller passes the object to SetObject, the
' form binds it to its editors, and GetObject returns it. Serial port settings are edited in a
' SerialSettings control inside a popup, and the popup's text and value are read from that
' control. Saving commits the bindings, stores the object through NMConnection.DB and closes with
' OK, while exiting closes with Cancel.
Imports DAL.OBJ
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors

Public Class frmCommPortConnection
    Implements CalviLio.IEditForm(Of NMConnection)

    Public ReadOnly Property form As Form Implements CalviLio.IEditForm(Of NMConnection).form
        Get
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Returns whatever the binding source holds, so pending editor input is only included once
    ''' EndEdit has run, as in barSave.
    ''' </summary>
    Public Function GetObject() As NMConnection Implements CalviLio.IEditForm(Of NMConnection).GetObject
        Return NMConnectionBindingSource.DataSource
    End Function

    Public Sub SetObject(obj As NMConnection) Implements CalviLio.IEditForm(Of NMConnection).SetObject
        NMConnectionBindingSource.DataSource = obj
        ' A connection without serial settings gives the control only the CPSetting type;
        ' otherwise the control edits the existing settings object.
        If obj.CPSetting_Parent Is Nothing Then
            SerialSettings1.DataType = GetType(CPSetting)
        Else
            SerialSettings1.Settings = obj.CPSetting_Parent
        End If
    End Sub

    Private Sub sbExit_Click(sender As Object, e As EventArgs)
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmNMConnectionEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ConTypeEnumBindingSource.DataSource = NMLogic.ConTypeEnum.Getlist
        TargetEnumBindingSource.DataSource = NMLogic.TargetEnum.Getlist

    End Sub

    Private Sub sbExit_Click_1(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' If no SerialSettings control holds settings, e.DisplayText is left as the editor supplied
    ''' it.
    ''' </summary>
    Private Sub PopupContainerEdit1_QueryDisplayText(sender As Object, e As QueryDisplayTextEventArgs) Handles cpPopup.QueryDisplayText
        Dim dispList As New List(Of String)
        For Each ct As Control In PopupContainerControl1.Controls
            Dim ss As NMControls.SerialSettings = TryCast(ct, NMControls.SerialSettings)
            If ss IsNot Nothing Then
                If ss.Settings IsNot Nothing Then

                    e.DisplayText = ss.DisplayString
                End If
            End If
        Next
    End Sub

    Private Sub PopupContainerEdit1_QueryResultValue(sender As Object, e As QueryResultValueEventArgs) Handles cpPopup.QueryResultValue
        Dim dispList As New List(Of String)
        For Each ct As Control In PopupContainerControl1.Controls
            Dim ss As NMControls.SerialSettings = TryCast(ct, NMControls.SerialSettings)
            If ss IsNot Nothing Then
                ' Commits the control's pending input so the value handed back is the edited
                ' settings.
                ss.endedit()
                e.Value = ss.Settings
            End If
        Next
    End Sub

    Private Sub barSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick

        ' Pushes pending field edits into the bound NMConnection before it is saved.
        NMConnectionBindingSource.EndEdit()
        NMConnection.DB.SaveObject(NMConnectionBindingSource.DataSource)
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub barExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
