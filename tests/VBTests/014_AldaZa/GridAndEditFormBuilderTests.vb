Imports AldaZa.Redesign
Imports AldaZa.Redesign.EditForm
Imports AldaZa.Redesign.Grid
Imports DAL.OBJ
Imports DevExpress.XtraBars
Imports Xunit

''' <summary>
''' AldaZa's list and edit controllers as the back-office forms join them: a grid of records with
''' Add and Delete bars (GridViewBuilder) and a modal edit dialog with Save and Exit bars
''' (EditFormBuilder), on EscalationGroup rows in the SQL Server stand-in.
''' </summary>
<Collection("DAL database")>
Public Class GridAndEditFormBuilderTests

    ''' <summary>
    ''' Hosts a grid with one DisplayName column bound to a BindingSource, and hands GridViewBuilder
    ''' its Add and Delete bars and that BindingSource.
    ''' </summary>
    Private Class ListForm
        Inherits Form
        Implements IGridViewForm
        Public ReadOnly Grid As New DevExpress.XtraGrid.GridControl
        Public ReadOnly View As New DevExpress.XtraGrid.Views.Grid.GridView
        ''' <summary>
        ''' FieldName binds the column to EscalationGroup.DisplayName; the test edits cells through
        ''' this column.
        ''' </summary>
        Public ReadOnly NameCol As New DevExpress.XtraGrid.Columns.GridColumn With {.FieldName = "DisplayName", .Visible = True}
        Private ReadOnly _bs As New BindingSource
        Private ReadOnly _add As New BarButtonItem With {.Caption = "Add"}
        Private ReadOnly _del As New BarButtonItem With {.Caption = "Delete"}
        ''' <summary>
        ''' The column is added before the view is attached, and the grid's data comes from the
        ''' BindingSource that the builder fills.
        ''' </summary>
        Public Sub New()
            View.Columns.Add(NameCol)
            View.GridControl = Grid
            Grid.MainView = View
            Grid.DataSource = _bs
            Controls.Add(Grid)
        End Sub
        Public ReadOnly Property AddBar As BarButtonItem Implements IGridViewForm.AddBar
            Get
                Return _add
            End Get
        End Property
        Public ReadOnly Property DeleteBar As BarButtonItem Implements IGridViewForm.DeleteBar
            Get
                Return _del
            End Get
        End Property
        Public ReadOnly Property BindingSource As BindingSource Implements IGridViewForm.BindingSource
            Get
                Return _bs
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Hands EditFormBuilder the form, its Save and Exit bars, a BindingSource and an empty layout
    ''' group.
    ''' </summary>
    Private Class EditDialog
        Inherits Form
        Implements IEditForm
        Private ReadOnly _bs As New BindingSource
        Private ReadOnly _save As New BarButtonItem With {.Caption = "Save"}
        Private ReadOnly _exit As New BarButtonItem With {.Caption = "Exit"}
        Private ReadOnly _group As New DevExpress.XtraLayout.LayoutControlGroup
        Public ReadOnly Property Frm As Form Implements IEditForm.Frm
            Get
                Return Me
            End Get
        End Property
        Public ReadOnly Property SaveBar As BarButtonItem Implements IEditForm.SaveBar
            Get
                Return _save
            End Get
        End Property
        Public ReadOnly Property ExitBar As BarButtonItem Implements IEditForm.ExitBar
            Get
                Return _exit
            End Get
        End Property
        Public ReadOnly Property BindingSource As BindingSource Implements IEditForm.BindingSource
            Get
                Return _bs
            End Get
        End Property
        Public ReadOnly Property ControlGroup As DevExpress.XtraLayout.LayoutControlGroup Implements IEditForm.ControlGroup
            Get
                Return _group
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Each group is saved at once, with the save asserted, so every test starts from rows already
    ''' in the database.
    ''' </summary>
    Private Shared Function SavedGroup(name As String) As EscalationGroup
        Dim v As New EscalationGroup With {.DisplayName = name}
        Assert.True(EscalationGroup.DB.SaveObject(v))
        Return v
    End Function

    <Fact>
    Public Sub GridViewBuilder_ListsSavesEditedCellsAndDeletesTheFocusedRow()
        Dim keep = SavedGroup("Grid Keep " & Guid.NewGuid.ToString("N").Substring(0, 6))
        Dim gone = SavedGroup("Grid Gone " & Guid.NewGuid.ToString("N").Substring(0, 6))
        Using frm As New ListForm()
            Dim gb As New GridViewBuilder(Of EscalationGroup)(frm, frm.View, EscalationGroup.DB)
            frm.Show()
            ' After loading, the BindingSource's data is the List(Of EscalationGroup) the builder
            ' read; CType fails if it is anything else.
            gb.LoadandbuildLookups()
            Dim rows = CType(frm.BindingSource.DataSource, List(Of EscalationGroup))
            ' Rows are found by primary key because other tests' groups are listed too. The list
            ' index is then used as the grid row handle, which matches while the view is neither
            ' sorted nor filtered.
            Dim hkeep = rows.FindIndex(Function(v) v.PrimaryKey = keep.PrimaryKey)
            Dim hgone = rows.FindIndex(Function(v) v.PrimaryKey = gone.PrimaryKey)
            Assert.True(hkeep >= 0 AndAlso hgone >= 0)

            ' A changed cell of a valid row is saved at once.
            frm.View.FocusedRowHandle = hkeep
            frm.View.SetRowCellValue(hkeep, frm.NameCol, "Grid Renamed")
            ' Read back from the database, so the cell change was saved and not just held in the
            ' list.
            Assert.Equal("Grid Renamed", EscalationGroup.DB.GetOneByPk(keep.PrimaryKey).DisplayName)
            ' The Delete caption follows the focused row's DisplayName: "Delete " plus the name.
            Assert.Equal("Delete Grid Renamed", frm.DeleteBar.Caption)

            frm.View.FocusedRowHandle = hgone
            Assert.Equal("Delete " & gone.DisplayName, frm.DeleteBar.Caption)
            ' PerformClick raises the bar's click as a user would. The focused row goes from both
            ' the list and the database, while the other row stays.
            frm.DeleteBar.PerformClick()
            Assert.DoesNotContain(rows, Function(v) v.PrimaryKey = gone.PrimaryKey)
            Assert.DoesNotContain(EscalationGroup.DB.GetAll(), Function(v) v.PrimaryKey = gone.PrimaryKey)
            Assert.Contains(EscalationGroup.DB.GetAll(), Function(v) v.PrimaryKey = keep.PrimaryKey)

            ' Add puts a new, unsaved row at the end of the list.
            Dim n = rows.Count
            frm.AddBar.PerformClick()
            Assert.Equal(n + 1, rows.Count)
            ' The new row sits at index n, the old count, and IsNew shows it has not been saved.
            Assert.True(rows(n).IsNew)
        End Using
    End Sub

    <Fact>
    Public Sub EditFormBuilder_SaveWritesTheEditedCopyAndExitLeavesTheRecord()
        Dim v = SavedGroup("Edit Before " & Guid.NewGuid.ToString("N").Substring(0, 6))
        Dim before = v.DisplayName
        Using dlg As New EditDialog()
            Dim eb As New EditFormBuilder(Of EscalationGroup)(EscalationGroup.DB, dlg, v)
            dlg.Show()
            ' The caption is "Edit " plus the record's DisplayName.
            Assert.Equal("Edit " & before, dlg.Text)
            ' The dialog edits a copy.
            eb.EditObject.DisplayName = "Edit After"
            ' Changing EditObject leaves v untouched, so the builder works on a separate object.
            Assert.Equal(before, v.DisplayName)
            dlg.ExitBar.PerformClick()
            Assert.Equal(DialogResult.Cancel, dlg.DialogResult)
            ' After Exit, v and its database row both keep the old name.
            Assert.Equal(before, v.DisplayName)
            Assert.Equal(before, EscalationGroup.DB.GetOneByPk(v.PrimaryKey).DisplayName)
        End Using

        ' A second dialog on the same v, which still has the old name.
        Using dlg As New EditDialog()
            Dim eb As New EditFormBuilder(Of EscalationGroup)(EscalationGroup.DB, dlg, v)
            dlg.Show()
            eb.EditObject.DisplayName = "Edit After"
            dlg.SaveBar.PerformClick()
            Assert.Equal(DialogResult.OK, dlg.DialogResult)
            ' Save writes the copy's change back into v and into the database row.
            Assert.Equal("Edit After", v.DisplayName)
            Assert.Equal("Edit After", EscalationGroup.DB.GetOneByPk(v.PrimaryKey).DisplayName)
        End Using
    End Sub

    <Fact>
    Public Sub EditFormBuilder_WithNoRecordAddsANewOne()
        Dim name = "Edit Added " & Guid.NewGuid.ToString("N").Substring(0, 6)
        Using dlg As New EditDialog()
            ' Passing Nothing makes the builder create a new record, shown with a caption starting
            ' "Add New".
            Dim eb As New EditFormBuilder(Of EscalationGroup)(EscalationGroup.DB, dlg, Nothing)
            dlg.Show()
            Assert.StartsWith("Add New", dlg.Text)
            eb.EditObject.DisplayName = name
            dlg.SaveBar.PerformClick()
            Assert.Equal(DialogResult.OK, dlg.DialogResult)
        End Using
        ' Found by its unique name after the dialog is gone, so the save reached the database.
        Assert.Contains(EscalationGroup.DB.GetAll(), Function(x) x.DisplayName = name)
    End Sub

    ''' <summary>
    ''' Returns an empty list for any object and offers nothing beyond IGetAllerByName.
    ''' </summary>
    Private Class PlainLister
        Implements CR.Serv.IGetAllerByName
        Public Function GetAllByOrderFromObj(obj As GPI.IDisplayFieldObject) As IList Implements CR.Serv.IGetAllerByName.GetAllByOrderFromObj
            Return New ArrayList
        End Function
    End Class

    <Fact>
    Public Sub EditorBuilder_BuildGrid_ZoneCheckedComboWithAServiceWithoutParentLists()
        ' Zones have a parent, so a service without parent lists leaves the combo's list unset.
        Dim chk As New DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit
        Dim view As New DevExpress.XtraGrid.Views.Grid.GridView
        view.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.FieldName = "ZonePKs", .ColumnEdit = chk})
        ' Call is needed because a VB statement cannot start with New.
        Call New AldaZa.EditorBuilder().BuildGrid(Of Alert)(view, New PlainLister)
        ' ValueMember is still set to PrimaryKey even though no list was given.
        Assert.Equal("PrimaryKey", chk.ValueMember)
    End Sub

    <Fact>
    Public Sub EditorBuilder_BuildGrid_LookupOnAStringPropertyIsLeftWithoutAList()
        Dim rle As New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
        Dim view As New DevExpress.XtraGrid.Views.Grid.GridView
        ' SMachineID is a string property of Alert, so its lookup editor gets no DataSource.
        view.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn With {.FieldName = "SMachineID", .ColumnEdit = rle})
        Call New AldaZa.EditorBuilder().BuildGrid(Of Alert)(view, New PlainLister)
        Assert.Null(rle.DataSource)
    End Sub

End Class
