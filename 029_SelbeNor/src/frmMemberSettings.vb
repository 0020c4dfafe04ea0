' Edits the member settings: loading binds the object from MemberSetting.DB.GetSettings and fills
' the encrypted-columns dropdown with a key-value list of Customer.Columns, while saving validates
' the bound object, stores it and closes, or shows its error and stays open.
Imports CR
Imports DAL.OBJ
Imports DORMERIX.Objects
Imports SQLLib

Public Class frmMemberSettings
    Private Sub barExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        Me.Close()
    End Sub


    Private Sub BarSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSave.ItemClick
        ' This works because Load bound the settings object here, so edits made in the bound
        ' controls are already on it.
        Dim st As MemberSetting = MemberSettingBindingSource.DataSource
        If st.IsValid Then
            MemberSetting.DB.SaveObject(st)
            Me.Close()
        Else
            MsgBox(st.sError)
        End If

    End Sub

    Private Sub frmMemberSettings_Load(sender As Object, e As EventArgs) Handles Me.Load
        MemberSettingBindingSource.DataSource = MemberSetting.DB.GetSettings
        Me.ControlBox = False
        Dim kvList As List(Of KV.KeyValueEnum(Of Customer.Columns)) = Nothing
        kvList = KV.GetEnumListofKVP(Of Customer.Columns)()
        StringWrapperBindingSource.DataSource = kvList
        ' One row per enum value, so every column shows without scrolling.
        EncryptedColumnsTextEdit.Properties.DropDownRows = kvList.Count
    End Sub

    Private Sub EncryptedColumnsTextEdit_EditValueChanged(sender As Object, e As EventArgs) Handles EncryptedColumnsTextEdit.EditValueChanged

    End Sub
End Class
