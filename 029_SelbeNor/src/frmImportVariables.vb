' Edits importer fixed-field settings and a grid of user group matches, then writes them into the
' shared importer data. The constructor binds the form to a clone of the given settings (a new one
' if Nothing) and turns its match list into grid rows. Load builds the editors and fills each
' row's parent group from the database. Only Save writes to Importer.Inst.AllData; Exit closes
' without writing.
Imports NMLogic.Users.Importer
Imports AldaZa

Public Class frmImportVariables
    Sub New(ffd As FixedFieldData)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If ffd Is Nothing Then
            ffd = New FixedFieldData
        End If

        Importer_FixedFieldDataBindingSource.DataSource = ffd.Clone
        UserGroupMatchBindingSource.DataSource = userGroupParentMatch.BuildList(ffd.UGMatchList)


    End Sub


    Private Sub frmImportVariables_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim eb As New EditorBuilder
        eb.BuildEnumLookupandSpins(Of FixedFieldData)(Me.LayoutControlGroup2)

        eb.BuildGrid(Of userGroupParentMatch)(Me.GridView1, DAL.OBJ.UserGroup.DB)

        updateUserGroupParents()
    End Sub

    Private Sub updateUserGroupParents()
        Dim dict As Dictionary(Of Integer, DAL.OBJ.UserGroup) = DAL.OBJ.UserGroup.DB.GetAllDictPK(Of Integer)("", "")

        For Each item In getlist()
            ' Rows whose key has no matching group keep their current parent.
            If (dict.ContainsKey(item.UserGroupPk)) Then
                item.UserGroup_Parent = dict(item.UserGroupPk)
            End If
        Next

    End Sub

    Private Sub BarAddgroup_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarAddgroup.ItemClick
        Me.GridView1.AddNewRow()
    End Sub

    Private Sub barDelete_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barDelete.ItemClick
        If CalviLio.NMConfirm.Delete() Then
            Dim ugm As UserGroupMatch = GridView1.GetRow(GridView1.FocusedRowHandle)
            If ugm IsNot Nothing Then
                UserGroupMatchBindingSource.Remove(ugm)
            End If
        End If
    End Sub

    Private Function getlist() As List(Of userGroupParentMatch)
        ' Expects the data source set in the constructor to be a List of userGroupParentMatch.
        Return UserGroupMatchBindingSource.DataSource
    End Function

    Private Sub BarExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub BarSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarSave.ItemClick
        ' Commits pending editor and grid edits so the values read below include them.
        Me.Importer_FixedFieldDataBindingSource.EndEdit()
        UserGroupMatchBindingSource.EndEdit()
        Dim FixedFieldData As FixedFieldData = Me.Importer_FixedFieldDataBindingSource.DataSource
        NMLogic.Users.Importer.Inst.AllData.FF = FixedFieldData.Clone

        ' Set after the clone so the grid rows replace whatever match list the clone carried.
        NMLogic.Users.Importer.Inst.AllData.FF.UGMatchList = userGroupParentMatch.BuildList(getlist())

        Me.Close()

    End Sub
End Class
