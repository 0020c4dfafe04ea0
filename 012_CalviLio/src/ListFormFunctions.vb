' Generic controller that wires a DevExpress grid list form to a service for items of type t.
' Assigning ListForm captures the form, grid view, bar buttons and service, and the form's Load
' event then configures the grid, binds the data and disables the buttons until a row is focused.
' Cell edits can be saved at once. Add and delete pass optional login checks from the
' EditingEnables that GetEditing returns, and a delete needs both ExtraAllowDelete and the
' service's AllowDelete. ListFormFunctions adds an Edit button and double-click, opening a dialog
' of type e for add and edit and writing the result back into the bound list.
Imports SQLLib.Serv
Imports System.Collections.Generic
Imports SQLLib
Imports SQLLib.Common
Imports DevExpress.XtraBars
Imports Constants
Imports System.Windows.Forms
Imports DORMERIX.Utilities
Imports GPI
Imports NMApp
Imports AldaZa
Imports AldaZa.GridUtilities

''' <summary>
''' The New constraint lets ShowAdd create blank items, and IsValid decides whether a cell edit is
''' saved.
''' </summary>
Public Class ListFormFuncBase(Of t As {IDbCloneable, IPK, IIsValid, New})
    Protected ifrm As IListFormBase(Of t)

    Protected WithEvents parentForm As Form
    Protected WithEvents gv As DevExpress.XtraGrid.Views.Grid.GridView
    Protected WithEvents BarDelete As BarButtonItem
    Protected WithEvents BarAdd As BarButtonItem

    Protected iserv As CR.Serv.IService(Of t)
    Protected ged As New EditorBuilder
    ''' <summary>
    ''' Only ever set to True in this class, by any cell change or by a delete that passes
    ''' ExtraAllowDelete; owners read it to learn whether the list changed.
    ''' </summary>
    Public BWASEdited As Boolean = False

    Protected Enabling As EditEnabling.EditingEnables

    ''' <summary>
    ''' GetEditing and getEditorBuilder are overridable and called here, so overrides run before a
    ''' subclass's own field initialisers and constructor body; the builder replaces the one from
    ''' the field initialiser.
    ''' </summary>
    Sub New()
        Enabling = GetEditing()
        ged = getEditorBuilder()
    End Sub

    Protected Overridable Function getEditorBuilder() As EditorBuilder
        Return New EditorBuilder
    End Function

    Public Sub SetLookupBuilder(ByVal sprop As String, ByVal lb As EditorBuilder.IListDataBuilder)
        ged.SetLookupBuilder(sprop, lb)
    End Sub

    ''' <summary>
    ''' Must be assigned before the form loads; setting the WithEvents fields attaches the Handles
    ''' subscriptions, and value.BarAdd must exist because its caption is set.
    ''' </summary>
    Public Overridable Property ListForm As IListFormBase(Of t)
        Get
            Return ifrm
        End Get
        Set(value As IListFormBase(Of t))
            ifrm = value

            parentForm = value.form

            BarDelete = value.BarDelete
            BarAdd = value.BarAdd
            BarAdd.Caption = GetAddButtonText()
            iserv = value.ISERV
            gv = value.GV
        End Set
    End Property


    Protected Overridable Function GetAddButtonText() As String
        Return "Add " & ObjectNames.GetName(Of t)
    End Function

    Protected Overridable Sub AtEndOfLoad()

    End Sub


    ''' <summary>
    ''' Re-queries the form and binds a new list instance, so a list obtained earlier from GetList
    ''' is no longer the bound one.
    ''' </summary>
    Public Sub RefreshDatasource()
        ifrm.BS.DataSource = ifrm.GetDatasource()
        gv.RefreshData()
    End Sub


    ''' <summary>
    ''' Grid defaults and lookups are built before data is bound; AtEndOfLoad runs last so
    ''' subclasses see the bound grid.
    ''' </summary>
    Protected Overridable Sub pf_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles parentForm.Load
        ifrm.form.Text = ObjectNames.GetNamePlural(Of t)
        ged.SetGridDefaults(Of t)(gv, False)

        ged.BuildgridLookups(gv, iserv)
        ifrm.BS.DataSource = ifrm.GetDatasource()

        BarDelete.Enabled = False
        ifrm.UpdateButtons(Nothing, False)
        parentForm.ControlBox = False
        AtEndOfLoad()
    End Sub

    Public Overridable Sub BeforeSave(editobject As t)

    End Sub


    ''' <summary>
    ''' Passes Nothing as event args, which the handler never reads; it marks the form edited and,
    ''' with EditOnCellChange, saves the focused row.
    ''' </summary>
    Public Sub Raisecellchange()
        gv_CellValueChanged(gv, Nothing)
    End Sub

    ''' <summary>
    ''' Any change marks the form edited even when EditOnCellChange is off; a save happens only
    ''' after BeforeSave has run and the object reports IsValid.
    ''' </summary>
    Private Sub gv_CellValueChanged(sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles gv.CellValueChanged
        BWASEdited = True
        If ifrm.EditOnCellChange Then
            Dim obj = DirectCast(gv.GetRow(gv.FocusedRowHandle), t)
            If obj Is Nothing Then
                Exit Sub
            Else
                BeforeSave(obj)
                If obj.IsValid Then
                    SaveObject(obj)
                End If

            End If
        End If
    End Sub

    Protected Overridable Sub OnEditObjectChange(editobj As t, name As String, bexists As Boolean)

    End Sub

    Protected Overridable Sub SaveObject(obj As t)
        iserv.SaveObject(obj)
    End Sub


    Protected Overridable Sub gv_FocusedRowChanged(sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles gv.FocusedRowChanged

        If e.FocusedRowHandle = DevExpress.XtraGrid.GridControl.InvalidRowHandle Then
            BarDelete.Enabled = False
            ifrm.UpdateButtons(Nothing, False)
            OnEditObjectChange(Nothing, "", False)
        End If

        Dim obj = DirectCast(gv.GetRow(e.FocusedRowHandle), t)
        Dim s As String = String.Empty
        If obj IsNot Nothing Then
            EnableButton(BarDelete)
            ' Only objects implementing IDisplayFieldObject supply a name for the delete hint and
            ' the hook; others pass an empty string.
            Dim idname = TryCast(obj, IDisplayFieldObject)
            If idname IsNot Nothing Then
                s = idname.DisplayName
                BarDelete.Hint = s
            End If

            OnEditObjectChange(obj, s, True)
            ifrm.UpdateButtons(obj, True)
            Exit Sub
        Else
            BarDelete.Enabled = False
            ifrm.UpdateButtons(obj, False)
            OnEditObjectChange(obj, s, False)
        End If
    End Sub

    Public ReadOnly Property GetCurrent As t
        Get
            Return DirectCast(gv.GetRow(gv.FocusedRowHandle), t)
        End Get

    End Property


    ''' <summary>
    ''' The focused row handle is mapped to its data source index. A negative handle leaves the list
    ''' unchanged.
    ''' </summary>
    Public Overridable Sub SetCurrent(obj As t)
        ' The data source must implement IList. Handles follow the grid's sort and filter order,
        ' so if sorting puts list item 3 at the top, handle 0 writes to index 3.
        Dim lst As IList = ifrm.BS.DataSource

        Dim ffr As Integer = gv.FocusedRowHandle
        If ffr >= 0 Then lst(gv.GetDataSourceRowIndex(ffr)) = obj
    End Sub

    Public Overridable ReadOnly Property GetList As List(Of t)
        Get
            ' Implicit conversion from Object, so the bound source must be a List(Of t); Getlast
            ' uses TryCast instead.
            Return ifrm.BS.DataSource
        End Get
    End Property

    Public ReadOnly Property Getlast As t
        Get
            ' Returns Nothing for an empty or non-List(Of t) source; with three items it returns
            ' index 2.
            Dim lst As List(Of t) = TryCast(ifrm.BS.DataSource, List(Of t))
            If (lst IsNot Nothing) AndAlso (lst.Count > 0) Then
                Return lst(lst.Count - 1)
            End If
            Return Nothing
        End Get
    End Property

    Protected Overridable Sub OnAddClick()
        If Enabling.ShouldCheckUser(EditEnabling.EditCheckType.OnAdd) = True Then
            Dim cr = UserStatController.Inst.CheckUserLogin(Enabling.CheckBeforeEditLevel, ifrm.form())

            If Not cr.ret Then Exit Sub
        End If

        ' The grid appends the new row, and the last list item is taken as that row for
        ' onAddObject; an empty list skips the hook.
        gv.AddNewRow()
        Dim lst = GetList
        If lst.Count > 0 Then
            Dim o = lst(lst.Count - 1)
            onAddObject(o)
        End If
    End Sub

    Protected Overridable Sub onAddObject(OBJ As t)

    End Sub

    Protected Overridable Sub OnDelete(obj As t)

    End Sub

    Private Sub BarDelete_ItemClick(sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarDelete.ItemClick
        ' Order: confirmation, then the optional login check, then a focused row is required.
        If Not NMConfirm.Delete Then
            Exit Sub
        End If
        If Enabling.ShouldCheckUser(EditEnabling.EditCheckType.OnDelete) = True Then
            Dim cr = UserStatController.Inst.CheckUserLogin(Enabling.CheckBeforeEditLevel, ifrm.form())

            If Not cr.ret Then Exit Sub
        End If
        Dim obj = GetCurrent()
        If obj Is Nothing Then Exit Sub
        DeleteObject(obj)
    End Sub

    Protected Overridable Sub DeleteObject(obj As t)
        ' Two gates, each showing its Serror on refusal: the subclass check (an AllowDBDelete
        ' instance by default) and then the service.
        Dim ret = ExtraAllowDelete(obj)
        If Not ret.Allow Then
            MsgBox(ret.Serror)
            Exit Sub
        End If
        BWASEdited = True
        ret = iserv.AllowDelete(obj)
        If ret.Allow Then
            ' After the service delete the source is reloaded, obj is removed from the reloaded
            ' list as well, and OnDelete runs before the grid refreshes.
            iserv.Delete(GetCurrent)
            RefreshDatasource()

            GetList.Remove(obj)

            OnDelete(obj)
            gv.RefreshData()

        Else
            MsgBox(ret.Serror)
        End If
    End Sub


    Protected Overridable Function ExtraAllowDelete(ByVal obj As t) As AllowDBDelete
        Return New AllowDBDelete
    End Function

    Private Sub BarAdd_ItemClick(sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarAdd.ItemClick
        OnAddClick()
    End Sub


    Protected Overridable Function GetLookUpEditList(sproperty As String, ph As CodeEx.STypes.TDWrapper) As Object

    End Function

    Public Overridable Function GetEditing() As EditEnabling.EditingEnables
        Return New EditEnabling.EditingEnables

    End Function

    ''' <summary>
    ''' Returns False only when a check is required for ec and the login check fails; otherwise
    ''' True.
    ''' </summary>
    Public Function CheckEnableing(ByVal ec As EditEnabling.EditCheckType) As Boolean
        If Enabling.ShouldCheckUser(ec) = True Then

            If Not UserStatController.Inst.CheckUserLogin(Enabling.CheckBeforeEditLevel, ifrm.form()).ret Then
                Return False
            End If
            Return True
        End If
        Return True

    End Function


    Protected Sub EnableButton(bt As BarButtonItem)
        ' For example, an editing level of 3 against a user level of 2 enables the button, while 1
        ' against 2 disables it.
        If Enabling.SignonAccessEditingLevel >= UserStatController.Inst.CurrentUserAccessLevel Then
            bt.Enabled = True
        Else
            bt.Enabled = False
        End If
    End Sub

End Class


''' <summary>
''' Activator.CreateInstance needs e to have a public parameterless constructor.
''' </summary>
Public Class ListFormFunctions(Of t As {IDbCloneable, IPK, IIsValid, New}, e As IEditForm(Of t))
    Inherits ListFormFuncBase(Of t)
    Protected WithEvents BarEdit As BarButtonItem

    ''' <summary>
    ''' When True, any add or edit dialog that is not confirmed with OK reloads the data source.
    ''' </summary>
    Private _ReloadOnFailAddEdit As Boolean = False
    Public Property ReloadOnFailAddEdit As Boolean
        Get
            Return _ReloadOnFailAddEdit
        End Get
        Set(value As Boolean)
            _ReloadOnFailAddEdit = value
        End Set
    End Property


    Sub New()

    End Sub
    Sub New(frm As IListForm(Of t), Optional BuildContext As Boolean = False)
        ' ListForm is set first so the grid and bars exist; with BuildContext each bar button
        ' present is registered with a GridViewcontext on the grid, and missing ones are skipped.
        ListForm = frm
        If BuildContext Then
            _ct = New GridViewcontext(Of t)(frm.GV)
            If frm.BarAdd IsNot Nothing Then _ct.AddButtons(False, frm.BarAdd, False)

            If frm.BarDelete IsNot Nothing Then _ct.AddButtons(True, frm.BarDelete, True)

            If frm.BarEdit IsNot Nothing Then _ct.AddButtons(True, frm.BarEdit, False)


        End If
    End Sub

    Private _ct As GridViewcontext(Of t)
    Public Property CT As GridViewcontext(Of t)
        Get
            Return _ct
        End Get
        Set(value As GridViewcontext(Of t))
            _ct = value
        End Set
    End Property


    Public Overrides Property ListForm As IListFormBase(Of t)
        Get
            Return MyBase.ListForm
        End Get
        Set(value As IListFormBase(Of t))
            MyBase.ListForm = value
            ' Requires the form to be an IListForm(Of t); the base setter has already wired the
            ' grid, bars and service.
            Dim ilf = DirectCast(value, IListForm(Of t))
            BarEdit = ilf.BarEdit

        End Set
    End Property


    Protected Overrides Sub pf_Load(sender As Object, args As EventArgs)
        MyBase.pf_Load(sender, args)
        ' Extends the base Load by also disabling Edit until a row is focused.
        BarEdit.Enabled = False
        ifrm.UpdateButtons(Nothing, False)
    End Sub

    Private Sub gv_DoubleClick(sender As Object, args As EventArgs) Handles gv.DoubleClick
        ShowEdit()
    End Sub


    ''' <summary>
    ''' Edit is enabled exactly when a row object is focused; Delete is left to the base handler's
    ''' access check.
    ''' </summary>
    Private Sub gv_FocusedRowChanged(sender As Object, ByVal args As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles gv.FocusedRowChanged
        ' This handler and the base one both run on the same grid event; this one calls
        ' UpdateButtons with True even when no row object is focused.
        Dim lst As t = DirectCast(gv.GetRow(args.FocusedRowHandle), t)
        If BarEdit IsNot Nothing Then BarEdit.Enabled = (lst IsNot Nothing)
        ifrm.UpdateButtons(lst, True)

    End Sub

    ''' <summary>
    ''' On OK the dialog's object replaces the focused row through SetCurrent; on any other result
    ''' OnFailedit runs; the dialog is disposed in both cases.
    ''' </summary>
    Protected Overridable Sub ShowEdit()
        If Enabling.ShouldCheckUser(EditEnabling.EditCheckType.OnEdit) = True Then
            Dim cr = UserStatController.Inst.CheckUserLogin(Enabling.CheckBeforeEditLevel, ifrm.form())

            If Not cr.ret Then Exit Sub
        End If
        Dim editNumber As t = GetCurrent()
        If editNumber Is Nothing Then Exit Sub
        Dim ef = CType(Activator.CreateInstance(GetType(e)), e)
        BeforeEdit(editNumber)
        ef.SetObject(editNumber)
        If ef.form.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            editNumber = ef.GetObject()
            If editNumber IsNot Nothing Then
                SetCurrent(editNumber)
            End If
            gv.RefreshData()
        Else
            OnFailedit()
        End If
        ef.form.Dispose()
    End Sub

    ''' <summary>
    ''' Same dialog flow as ShowEdit but without the login check or a focus test; the result still
    ''' goes to the focused row through SetCurrent.
    ''' </summary>
    Protected Overridable Sub ShowEditFormfromObject(obj As t)
        Dim ef = CType(Activator.CreateInstance(GetType(e)), e)
        BeforeEdit(obj)
        ef.SetObject(obj)
        If ef.form.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            obj = ef.GetObject()
            If obj IsNot Nothing Then
                SetCurrent(obj)
            End If
            gv.RefreshData()
        Else
            OnFailedit()
        End If
        ef.form.Dispose()
    End Sub

    ''' <summary>
    ''' Reloading discards the current bound list, so items still held from GetList are detached.
    ''' </summary>
    Protected Overridable Sub OnFailedit()
        If ReloadOnFailAddEdit Then ifrm.BS.DataSource = ifrm.GetDatasource()
    End Sub

    ''' <summary>
    ''' This path replaces the base OnAddClick; the OnAdd login check runs in OnAddClick before it.
    ''' </summary>
    Protected Overridable Sub ShowAdd()
        Dim ef = CType(Activator.CreateInstance(GetType(e)), e)
        Dim obj As t = New t
        BeforeAdd(obj)
        ef.SetObject(obj)
        If ef.form.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ' The dialog's object is appended to the bound list whatever it is; this method calls
            ' no service method.
            GetList.Add(ef.GetObject())
            gv.RefreshData()

        Else
            OnFailedit()
        End If
        ef.form.Dispose()
    End Sub

    Private Sub BarEdit_ItemClick(sender As Object, ByVal args As DevExpress.XtraBars.ItemClickEventArgs) Handles BarEdit.ItemClick
        ShowEdit()
    End Sub

    Protected Overrides Sub OnAddClick()
        ' Replaces the base grid AddNewRow path with the add dialog.
        If Not CheckEnableing(EditEnabling.EditCheckType.OnAdd) Then Exit Sub
        ShowAdd()
    End Sub


    ''' <summary>
    ''' Runs on the new blank item before it is handed to the dialog.
    ''' </summary>
    Protected Overridable Sub BeforeAdd(obj As t)

    End Sub

    ''' <summary>
    ''' Runs on the item before it is handed to the edit dialog, on both edit paths.
    ''' </summary>
    Protected Overridable Sub BeforeEdit(obj As t)

    End Sub
End Class
