' Maintains a list of custom column names, at most three, in a master grid, and the mappings of
' the focused name in a detail grid. Load binds every stored name to the master grid. Changing the
' focused name reloads that name's mappings from the database. Edited cells are saved as soon as
' the row's IsValid holds. Both delete buttons ask the database first whether deletion is allowed.
' Each grid's binding source holds a List, and the helper functions read and change that List
' directly.
Imports CR.Serv
Imports DAL
Imports DAL.OBJ
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DORMERIX.Objects
Imports DORMERIX.Utilities
Imports AldaZa
Imports CalviLio
Imports SQLLib.Serv

Public Class frmCustomColumnsmapping
    Private Sub frmCustomColNames_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Grid defaults and lookup editors from CustomColName.DB are applied to the names grid
        ' before the full list of names is bound to it.
        GridEditDefaults.Inst.SetDefaults(Of CustomColName)(gvCustomColName, False)
        Dim EB As New EditorBuilder()
        EB.BuildgridLookups(Of CustomColName)(gvCustomColName, CustomColName.DB)
        ' This bound list is the object that CustomColNameGetList returns, so the three-name limit
        ' and deletes work on it directly.
        CustomColNameBindingSource.DataSource = CustomColName.DB.Getall()
        Me.ControlBox = False

    End Sub

    Private Sub barExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        Me.Close()
    End Sub

    Private Sub barAdd_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarAdd.ItemClick

        ' The limit counts rows already in the bound list, saved or not: with three rows present,
        ' Add shows the message instead of adding a fourth.
        If CustomColNameGetList.Count < 3 Then
            gvCustomColName.AddNewRow()
        Else
            MsgBox("Only three custom fields allowed")

        End If

    End Sub

    Private Sub gvCustomColName_CellValueChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles gvCustomColName.CellValueChanged
        Dim colName As CustomColName
        colName = gvCustomColName.GetRow(e.RowHandle)
        ' A row is written to the database only when IsValid holds, so a new name stays unsaved
        ' until its values make IsValid true.
        If colName.IsValid Then
            CustomColName.DB.SaveObject(colName)
        End If
    End Sub


    Private Sub barDelete_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarDelete.ItemClick
        If NMConfirm.Delete() Then
            Dim colName As CustomColName
            colName = gvCustomColName.GetRow(Me.gvCustomColName.FocusedRowHandle)
            Dim deleteCheck As AllowDBDelete
            ' On refusal, the Serror text is shown and the row stays both in the grid and in the
            ' database.
            deleteCheck = CustomColName.DB.AllowDelete(colName)
            If deleteCheck.Allow Then
                CustomColName.DB.Delete(colName)
                ' Removing the name from the bound list as well keeps the grid in step without
                ' reloading every name.
                CustomColNameGetList.Remove(colName)
                Me.gvCustomColName.RefreshData()
            Else
                MsgBox(deleteCheck.Serror)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Returns the names binding source's data source as a list, which is set by Load.
    ''' </summary>
    Private Function CustomColNameGetList() As List(Of CustomColName)

        Return CustomColNameBindingSource.DataSource
    End Function

    Private Sub gvCustomColName_FocusedRowChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles gvCustomColName.FocusedRowChanged
        Dim CCN As CustomColName
        CCN = gvCustomColName.GetRow(e.FocusedRowHandle)
        ' Deleting needs a target, and adding a mapping needs a parent, so both buttons follow
        ' whether a name is focused.
        BarDelete.Enabled = (CCN IsNot Nothing)
        BarAddCustomMapping.Enabled = (CCN IsNot Nothing)

        ' When no row is focused, the mapping grid and caption are cleared.
        If CCN IsNot Nothing Then
            barName.Caption = CCN.ColumnName
            Dim ML As List(Of CustomMapping)
            ' Mappings are fetched again for each newly focused name and replace the detail grid's
            ' list.
            ML = CustomMapping.DB.GetFromColumn(CCN)
            CustomMappingBindingSource.DataSource = ML
            gvCustomMapping.RefreshData()
        Else
            barName.Caption = String.Empty
            CustomMappingBindingSource.DataSource = New List(Of CustomMapping)
            gvCustomMapping.RefreshData()
        End If
    End Sub

    Private Function GetCustomColNameFocusObject() As CustomColName


        Return gvCustomColName.GetRow(gvCustomColName.FocusedRowHandle)

    End Function
    Private Function GetCustomMappingList() As List(Of CustomMapping)

        Return CustomMappingBindingSource.DataSource
    End Function

    ''' <summary>
    ''' Returns the last item of the mappings list, or Nothing when the list is empty. After
    ''' AddNewRow, callers take this item to be the row just added.
    ''' </summary>
    Private Function GetNewCustomMapping() As CustomMapping

        Dim L As List(Of CustomMapping)
        L = CustomMappingBindingSource.DataSource
        If L.Count > 0 Then
            Return L.Item(L.Count - 1)
        Else
            Return Nothing
        End If
    End Function

    Private Function GetCustomMappingFocusObject() As CustomMapping

        Return gvCustomMapping.GetRow(gvCustomMapping.FocusedRowHandle)


    End Function

    Private Sub BarDeleteCustomMapping_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarDeleteCustomMapping.ItemClick

        If NMConfirm.Delete() Then
            Dim mapping As CustomMapping

            mapping = GetCustomMappingFocusObject()
            Dim deleteCheck As AllowDBDelete
            deleteCheck = CustomMapping.DB.AllowDelete(mapping)
            If deleteCheck.Allow Then
                CustomMapping.DB.Delete(mapping)
                ' Removing the mapping from the bound list updates the detail grid without
                ' fetching the mappings again.
                GetCustomMappingList().Remove(mapping)
                gvCustomMapping.RefreshData()
            Else
                MsgBox(deleteCheck.Serror)
            End If

        End If

    End Sub

    Private Sub BarAddCustomMapping_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarAddCustomMapping.ItemClick

        gvCustomMapping.AddNewRow()
        Dim Map As CustomMapping
        Map = GetNewCustomMapping()
        If Map IsNot Nothing Then
            ' The new mapping is tied to the focused name, which is the name whose mappings the
            ' detail grid shows.
            Map.CustomColName_Parent = GetCustomColNameFocusObject()
        End If

    End Sub

    Private Sub gvCustomMapping_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles gvCustomMapping.CellValueChanged
        Dim mapping As CustomMapping

        mapping = gvCustomMapping.GetRow(e.RowHandle)


        ' The check guards against a row handle that maps to no list item.
        If mapping IsNot Nothing Then
            If mapping.IsValid Then
                CustomMapping.DB.SaveObject(mapping)
            End If
        End If

    End Sub

    Private Sub gvCustomMapping_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles gvCustomMapping.FocusedRowChanged
        Dim cm As CustomMapping
        cm = gvCustomMapping.GetRow(e.FocusedRowHandle)
        BarDeleteCustomMapping.Enabled = (cm IsNot Nothing)

        If cm IsNot Nothing Then
            ' The caption shows the focused mapping's CustomIdentifier and is left unchanged when
            ' no mapping row is focused.
            barCustomMappingName.Caption = cm.CustomIdentifier


        End If
    End Sub

End Class
