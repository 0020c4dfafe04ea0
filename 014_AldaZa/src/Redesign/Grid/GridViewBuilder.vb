' Connects a DevExpress GridView to a data service for one record type t. The constructor wires
' the form's Add and Delete bar buttons, optionally a grid context object, and the type wrapper
' _tw. The caller then runs LoadandbuildLookups, which fills the lookup and checked-combo editors
' of the columns and binds the form's BindingSource to the service's list. Grid events drive the
' rest: a focus change refreshes button captions and raises focusRowChanged, an edited row is
' saved through the service once it is valid, and a delete asks the service first.
' RepCheckedComboBuilder fills checked-combo editors, and EnumDisplayValue and EnumDisplayint turn
' enum values into display/value pairs.
Imports CR.Serv
Imports CodeEx
Imports CodeEx.STypes
Imports SQLLib.Attributes
Imports SQLLib.Common
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors.Controls
Imports DORMERIX.Utilities
Imports CodeEx.Extensions
Imports GPI
Imports System.ComponentModel

Namespace Redesign.Grid
Public Class GridViewBuilder(Of t As {IDbCloneable, IPK, IIsValid, New})
    Inherits FormBuilderBase(Of t)

    ''' <summary>
    ''' Supplies the BindingSource that holds the rows and the bar buttons whose captions this class
    ''' rewrites.
    ''' </summary>
    Protected _IGridForm As IGridViewForm
    Public Event focusRowChanged(obj As t, inameobj As IDisplayFieldObject)

    Private WithEvents _gv As GridView

    Private _ccb As RepCheckedComboBuilder

    ''' <summary>
    ''' Created only when the constructor gets Buildcontext True; Setcaptions checks whether it is
    ''' Nothing before it assigns the delete caption a second time.
    ''' </summary>
    Private _ct As GridUtilities.GridViewcontext(Of t)
    ''' <summary>
    ''' Default source of rows for LoadandbuildLookups; a subclass can override it to supply another
    ''' list.
    ''' </summary>
    Public Overridable Function GetDataSource(listbuider As IService(Of t)) As IList
        Return listbuider.GetAll
    End Function
    Public Sub New(iGridForm As IGridViewForm, gv As GridView,
                   listbuider As IService(Of t), Optional Buildcontext As Boolean = False)
        MyBase.New(listbuider)
        _IGridForm = iGridForm
        ' Seeded with an empty List(Of t), so GetList's cast and the Add button work before
        ' LoadandbuildLookups binds the real data.
        If iGridForm.BindingSource.DataSource Is Nothing Then
            iGridForm.BindingSource.DataSource = New List(Of t)
        End If
        Me.listbuider = listbuider
        ' AddBar and DeleteBar are used here without a check, so the form must provide both.
        AddHandler _IGridForm.AddBar.ItemClick, AddressOf AddButton_ItemClick
        AddHandler _IGridForm.DeleteBar.ItemClick, AddressOf DeleteButton_ItemClick

        _gv = gv

        If Buildcontext Then
            ' Hands the form's Add and Delete buttons to the grid context object.
            _ct = New GridUtilities.GridViewcontext(Of t)(gv)
            If iGridForm.AddBar IsNot Nothing Then
                _ct.AddButtons(False, iGridForm.AddBar, False)
            End If
            If iGridForm.AddBar IsNot Nothing Then
                _ct.AddButtons(True, iGridForm.DeleteBar, True)

            End If
        End If
        _tw = Discover.GetWrapper(Of t)()

        ' A throwaway instance, which the New constraint allows, provides the type's Description
        ' for the Add caption before any row exists.
        Dim obj As t = New t()
        Dim onew As IDisplayFieldObject = TryCast(obj, IDisplayFieldObject)
        If onew IsNot Nothing Then
            _IGridForm.AddBar.Caption = "Add New " & onew.Description
        End If
        _ccb = New RepCheckedComboBuilder(_tw, listbuider, Me)
        ' A subclass that overrides AlllowEdit to return False makes the whole grid read-only;
        ' _gv_CellValueChanged checks the same property.
        If Not AlllowEdit Then
            gv.OptionsBehavior.Editable = False
        End If
    End Sub
    ''' <summary>
    ''' Becomes the NullText of lookup and checked-combo editors, the text they show when a cell has
    ''' no value.
    ''' </summary>
    Protected Overridable ReadOnly Property NullvaluePrompt As String
        Get
            Return ""
        End Get
    End Property
    Protected Overridable ReadOnly Property AlllowEdit As Boolean
        Get
            Return True
        End Get
    End Property
    ''' <summary>
    ''' Builds the column editors first, then replaces the BindingSource contents with the list from
    ''' GetDataSource.
    ''' </summary>
    Public Sub LoadandbuildLookups()
        BuildgridLookups()
        _IGridForm.BindingSource.DataSource = GetDataSource(listbuider)

    End Sub



    ''' <summary>
    ''' For each column, picks an editor source in this order: ListData from GetListData for the
    ''' field name; otherwise the property type from _tw, where an enum gives an EnumDisplayValue
    ''' list and any other type is tried with GetListDataForSqlobjCol. A checked combo that still
    ''' has no source falls back to RepCheckedComboBuilder. Columns whose field has no property
    ''' descriptor are skipped.
    ''' </summary>
    Public Function BuildgridLookups()


        For Each col As GridColumn In _gv.Columns

            Dim rel As RepositoryItemLookUpEdit = TryCast(col.ColumnEdit, RepositoryItemLookUpEdit)
            Dim relc As RepositoryItemCheckedComboBoxEdit = TryCast(col.ColumnEdit, RepositoryItemCheckedComboBoxEdit)

            Dim ld As ListData = GetListData(col.FieldName)

            If ld IsNot Nothing Then
                If relc IsNot Nothing Then
                    _ccb.UpdateCheckCombo(ld, relc)

                Else
                    If rel IsNot Nothing Then
                        SetLookupBindingSource(rel, ld)
                    End If
                End If
            Else
                ' No ListData was found by field name, so the choice falls back to the property's
                ' type.
                Dim itype As Type
                Dim pd As PropertyDescriptor = _tw.GetPD(col.FieldName)
                If pd IsNot Nothing Then
                    itype = pd.PropertyType
                Else
                    Continue For
                End If

                ' An enum column lists every value of the enum, with underscores shown as spaces,
                ' e.g. Not_Set shows as "Not Set"; only a lookup editor takes it, because
                ' SetLookupBindingSource does nothing when rel is Nothing.
                If itype.IsEnum Then
                    ld = New ListData()
                    ld.Lst = EnumDisplayValue.GetEnumList(itype)
                    ld.DisplayMember = "DisplayMember"
                    ld.ValueMember = "ValueMember"
                    SetLookupBindingSource(rel, ld)

                Else

                    ld = GetListDataForSqlobjCol(itype, listbuider)
                    If ld IsNot Nothing Then

                        SetLookupBindingSource(rel, ld)

                    Else
                        ' Only checked-combo editors reach the attribute-based path in
                        ' RepCheckedComboBuilder.
                        If relc IsNot Nothing Then
                            _ccb.CreatDatasource(relc, col)
                        End If
                    End If
                End If

            End If
        Next
    End Function

    ''' <summary>
    ''' Binds the list through a new BindingSource and shows one headerless column for
    ''' DisplayMember. The dropdown is sized to the item count, capped at 20: 7 items give 7 rows,
    ''' 35 give 20. ValueMember is set only when ListData names one (Nothing counts as empty);
    ''' otherwise the editor keeps the ValueMember it already has. A Nothing rel or ld makes the
    ''' call a no-op.
    ''' </summary>
    Protected Sub SetLookupBindingSource(ByVal rel As RepositoryItemLookUpEdit, ByVal ld As ListData)
        If ld Is Nothing OrElse rel Is Nothing Then Return

        Dim bs As New BindingSource()
        bs.DataSource = ld.Lst

        rel.DataSource = bs

        rel.DisplayMember = ld.DisplayMember

        rel.Columns.Clear()


        rel.Columns.AddRange(New LookUpColumnInfo() {New LookUpColumnInfo(ld.DisplayMember, ld.DisplayMember, 5, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)})
        rel.DropDownRows = Math.Min(ld.Lst.Count, 20)
        rel.ShowFooter = False
        rel.ShowHeader = False
        rel.NullText = NullvaluePrompt
        If ld.ValueMember <> "" Then
            rel.ValueMember = ld.ValueMember
        End If

    End Sub
    ''' <summary>
    ''' When the focused row does not implement IDisplayFieldObject, Setcaptions leaves the captions
    ''' as they were, but the event is still raised.
    ''' </summary>
    Private Sub _gv_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles _gv.FocusedRowChanged
        Dim obj As Object = _gv.GetRow(_gv.FocusedRowHandle)
        Dim inameobj As IDisplayFieldObject = TryCast(_gv.GetRow(_gv.FocusedRowHandle), IDisplayFieldObject)

        Setcaptions(obj, inameobj)

        RaiseEvent focusRowChanged(obj, inameobj)
    End Sub

    ''' <summary>
    ''' Captions come from the row's IDisplayFieldObject: Description for Add, DisplayName for
    ''' Delete and, on forms that implement IGVFormWithEdit, for Edit. If obj is not a display
    ''' object, nothing changes and OnCaptionsSet is not called.
    ''' </summary>
    Protected Overridable Sub Setcaptions(obj As Object,
                               Optional inameobj As IDisplayFieldObject = Nothing)
        If inameobj Is Nothing Then
            inameobj = TryCast(obj, IDisplayFieldObject)
        End If
        If inameobj IsNot Nothing Then
            _IGridForm.AddBar.Caption = "Add New " & inameobj.Description

            _IGridForm.DeleteBar.Caption = "Delete " & inameobj.DisplayName
            Dim igv = TryCast(_IGridForm, IGVFormWithEdit)
            If igv IsNot Nothing Then
                igv.EditBar.Caption = "Edit " & inameobj.DisplayName
            End If
            If _ct Is Nothing Then
                Dim idisplay As IDisplayFieldObject = inameobj
                If idisplay IsNot Nothing Then
                    _IGridForm.DeleteBar.Caption = "Delete " & idisplay.DisplayName
                Else
                    _IGridForm.DeleteBar.Caption = "Delete "
                End If
            End If

            ' Hook for subclasses; it runs only after the captions were set from a display object.
            OnCaptionsSet(inameobj)
        End If
    End Sub

    Protected Overridable Sub OnCaptionsSet(obj As IDisplayFieldObject)

    End Sub

    ''' <summary>
    ''' Each cell edit saves the whole row object at once through the service, but only when IsValid
    ''' is True; an invalid row stays unsaved until a later edit makes it valid.
    ''' </summary>
    Protected Overridable Sub _gv_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles _gv.CellValueChanged
        If Not AlllowEdit Then
            Return
        End If

        Dim obj As t = GetFocusObject(e.RowHandle)

        If obj Is Nothing Then Return

        If obj.IsValid Then
            Dim isrv = TryCast(listbuider, IService(Of t))
            If isrv IsNot Nothing Then
                isrv.SaveObject(obj)
            End If

            ' Captions are read again from the row, because the edit may have changed its
            ' DisplayName or Description.
            Dim inameobj As IDisplayFieldObject = TryCast(_gv.GetRow(_gv.FocusedRowHandle), IDisplayFieldObject)

            Setcaptions(obj, inameobj)
        End If
    End Sub


    ''' <summary>
    ''' The code takes the last element of the bound list as the row that AddNewRow just created and
    ''' hands it to OnAddnew so a subclass can initialise it; this method does not save it.
    ''' </summary>
    Protected Overridable Sub AddButton_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)

        _gv.AddNewRow()
        Dim lst = GetList()

        If lst.Count > 0 Then
            Dim nobj As t = lst(lst.Count - 1)

            OnAddnew(nobj)
        End If
    End Sub

    ''' <summary>
    ''' -1 selects the focused row. Returns Nothing when the handle has no row or the row is not of
    ''' type t.
    ''' </summary>
    Public Overridable Function GetFocusObject(Optional rowhandle As Integer = -1) As t

        If rowhandle = -1 Then
            rowhandle = _gv.FocusedRowHandle
        End If
        Dim obj As Object = _gv.GetRow(rowhandle)
        If obj IsNot Nothing AndAlso GetType(t).IsAssignableFrom(obj.GetType) Then
            Return obj
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' When listbuider is not an IService(Of t), a freshly constructed AllowDBDelete is returned,
    ''' so its default Allow value decides.
    ''' </summary>
    Public Overridable Function AllowDelete(obj As t) As DORMERIX.Utilities.AllowDBDelete
        Dim res As New AllowDBDelete
        Dim isrv = TryCast(listbuider, IService(Of t))
        If isrv IsNot Nothing Then
            res = isrv.AllowDelete(obj)
        End If
        Return res
    End Function
    ''' <summary>
    ''' Steps run in order: ask AllowDelete; if the result lets the user choose, confirm with
    ''' OK/Cancel showing Serror; delete in the service only when the object was already stored
    ''' (IsNew False); then remove it from the bound list, refresh, and set captions from the newly
    ''' focused row. When deletion is refused, Serror is shown and nothing changes.
    ''' </summary>
    Private Sub DeleteButton_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim obj As t = GetFocusObject()

        Dim res = AllowDelete(obj)
        If res.Allow Then
            If res.letuserchoose Then
                If MsgBox(res.Serror, MsgBoxStyle.OkCancel, My.Application.Info.AssemblyName) = MsgBoxResult.Cancel Then
                    Return
                End If

            End If

            If Not obj.IsNew Then
                Dim isrv = TryCast(listbuider, IService(Of t))
                If isrv IsNot Nothing Then
                    isrv.Delete(obj)
                End If
            End If
            GetList().Remove(obj)
            _gv.RefreshData()
            Setcaptions(_gv.GetRow(_gv.FocusedRowHandle), Nothing)
        Else
            MsgBox(res.Serror, MsgBoxStyle.OkOnly, My.Application.Info.AssemblyName)
        End If


    End Sub
    Protected Overridable Sub OnAddnew(obj As t)

    End Sub

    ''' <summary>
    ''' The cast throws if the BindingSource holds anything other than a List(Of t), so both the
    ''' constructor's seed and GetDataSource must keep to that type.
    ''' </summary>
    Protected Function GetList() As List(Of t)
        Return CType(_IGridForm.BindingSource.DataSource, List(Of t))
    End Function

    ''' <summary>
    ''' Fills checked-combo editors for string properties that carry a CheckComboProperty attribute;
    ''' the attribute's sType names the type whose list supplies the items.
    ''' </summary>
    Public Class RepCheckedComboBuilder
        Protected _tw As TDWrapper
        Protected listbuider As IService(Of t)
        Private _parent As GridViewBuilder(Of t)
        Public Sub New(tw As TDWrapper, listbuider As IService(Of t), parent As GridViewBuilder(Of t))
            _tw = tw
            Me.listbuider = listbuider
            _parent = parent
        End Sub

        Public Sub CreatDatasource(rel As RepositoryItemCheckedComboBoxEdit, col As GridColumn)
            Dim ld = GetListDataForSqlobjCol(col)

            If ld IsNot Nothing Then
                UpdateCheckCombo(ld, rel)
            End If

        End Sub
        Private Function GetPropertyDatasourceType(col As GridColumn) As Type
            ' Only string properties qualify; any other type, or a string without the attribute,
            ' returns Nothing and leaves the editor unbound.
            If _tw.PD(col.FieldName).PropertyType Is GetType(String) Then
                Dim attr As CheckComboProperty = _tw.GetAttribute(col.FieldName, "CheckComboProperty")
                If attr IsNot Nothing Then
                    Return attr.sType
                End If
            End If
            Return Nothing

        End Function
        Protected Overridable Function GetListDataForSqlobjCol(col As GridColumn) As Object
            Dim itype As Type = GetPropertyDatasourceType(col)
            If itype Is Nothing Then Return Nothing
            Return FormBuilderBase(Of t).GetListDataForSqlobjCol(itype, listbuider)
        End Function
        Public Overridable Sub UpdateCheckCombo(ld As ListData, rel As RepositoryItemCheckedComboBoxEdit)
            Dim bs As New BindingSource()
            bs.DataSource = ld.Lst

            rel.DataSource = bs

            rel.DisplayMember = ld.DisplayMember
            ' Shows one more row than there are items, capped at 20: 5 items give 6 rows, 25 give
            ' 20.
            rel.DropDownRows = Math.Min(ld.Lst.Count + 1, 20)
            rel.NullText = _parent.NullvaluePrompt
            ' When ListData names no value member, the items' PrimaryKey property serves as the
            ' value, so the items must have one.
            If ld.ValueMember = "" Then
                rel.ValueMember = "PrimaryKey"
            Else
                rel.ValueMember = ld.ValueMember
            End If
        End Sub
    End Class

End Class
''' <summary>
''' Wraps an enum value for binding: ValueMember is the value itself and DisplayMember is its name
''' with underscores replaced by spaces.
''' </summary>
Public Class EnumDisplayValue
    Public Property ValueMember As Object
    Public Sub New(valueMember As Object)
        Me.ValueMember = valueMember
    End Sub
    Public ReadOnly Property DisplayMember As String
        Get
            Return _ValueMember.ToString.Replace("_", " ")
        End Get
    End Property
    ''' <summary>
    ''' Lists every value of stype unless evals passes a specific set of values to use instead.
    ''' </summary>
    Public Shared Function GetEnumList(stype As Type, Optional evals As IEnumerable = Nothing) As Object

        Dim lst As List(Of Object) = New List(Of Object)()
        If evals Is Nothing Then
            evals = System.Enum.GetValues(stype)
        End If
        For Each eval In evals
            lst.Add(New EnumDisplayValue(eval))
        Next
        Return lst
    End Function

End Class
''' <summary>
''' Works like EnumDisplayValue, but ValueMember converts the value to Integer; the parameterless
''' constructor gives value 0.
''' </summary>
Public Class EnumDisplayint

    Private Property _eval As Object = 0
    Public Sub New()
        _eval = 0

    End Sub
    Public Sub New(eval As Object)
        _eval = eval
    End Sub
    Public ReadOnly Property ValueMember As Integer

        Get
            ' Implicit conversion from Object; for an enum value this yields its underlying
            ' number, e.g. a member defined as 3 gives 3.
            Return _eval
        End Get
    End Property
    Public ReadOnly Property DisplayMember As String
        Get
            Return _eval.ToString.Replace("_", " ")
        End Get
    End Property
    Public Shared Function GetEnumList(stype As Type, Optional evals As IEnumerable = Nothing) As List(Of EnumDisplayint)

        Dim lst As List(Of EnumDisplayint) = New List(Of EnumDisplayint)()
        If evals Is Nothing Then
            evals = System.Enum.GetValues(stype)
        End If
        For Each eval In evals
            lst.Add(New EnumDisplayint(eval))
        Next
        Return lst
    End Function

End Class
End Namespace
