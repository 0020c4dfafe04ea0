' Runs a modal edit dialog for one record of type t. The constructor wires the form's Load, Save
' and Exit events. Load fills the lookup and checked-combo editors, then binds a copy of the
' passed record, or a new t when none was passed. Save validates the bound copy, stores it through
' the service and copies it back onto the caller's object, which this code writes to nowhere else.
' Each editor takes its list from the first source that yields one: the GetListData override, then
' enum values, then an entity list, then a CheckComboProperty attribute. A small console class at
' the end prints the results of Type.IsAssignableFrom checks.
Imports System.ComponentModel
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors
Imports CodeEx
Imports SQLLib.Common
Imports SQLLib.Attributes
Imports DevExpress.XtraLayout
Imports AldaZa.Redesign.Grid
Imports CR
Imports GPI
Namespace Redesign.EditForm
''' <summary>
''' The type t must be creatable with New, cloneable, able to validate itself and keyed. The base
''' class repeats these constraints, and the nested CheckedComboBuilder shares them.
''' </summary>
Public Class EditFormBuilder(Of t As {New, IDbCloneable, GPI.IIsValid, GPI.IPK})
    Inherits FormBuilderBase(Of t)
    Protected WithEvents _frm As IEditForm
    ''' <summary>
    ''' Holds the record passed in by the caller, or Nothing when adding. It sets the window title
    ''' and receives the saved values.
    ''' </summary>
    Protected _Oldobj As t
    Protected _ccb As CheckedComboBuilder
    Public Sub New(ByVal listbuider As Serv.IGetAllerbyNamewithParent, ByVal frm As IEditForm, ByVal obj As t)
        MyBase.New(listbuider)
        _frm = frm
        _Oldobj = obj
        frm.SaveBar.CausesValidation = True

        AddHandler frm.Frm.Load, AddressOf frm_Load
        AddHandler frm.SaveBar.ItemClick, AddressOf SaveButton_ItemClick
        AddHandler frm.ExitBar.ItemClick, AddressOf ExitBar_ItemClick
        ' MyBase.New has already filled _tw, so the helper gets the type wrapper. Because
        ' GetCheckedComboBuilder is overridable and called from here, an override runs before a
        ' derived class's own field initializers.
        _ccb = GetCheckedComboBuilder(_tw, listbuider)
    End Sub

    Public Overridable Function GetCheckedComboBuilder(tw As STypes.TDWrapper, listbuider As Serv.IGetAllerByName) As CheckedComboBuilder
        Return New CheckedComboBuilder(tw, listbuider)
    End Function
    Protected Overridable Sub InitDataSource(ByVal obj As t)
        If obj Is Nothing Then
            _frm.BindingSource.DataSource = New t
        Else
            ' The form edits a clone, so the caller's object stays unchanged until a valid save.
            ' The key is set on the copy explicitly so that it matches the original.
            Dim nObj As t = CType(obj.DBcloneMe, t)
            nObj.PrimaryKey = obj.PrimaryKey
            _frm.BindingSource.DataSource = nObj
        End If
    End Sub

    Protected Overridable Sub SaveButton_ItemClick(sender As Object, e As ItemClickEventArgs)
        ' EndEdit pushes any pending edit from the focused control into the bound object, so
        ' IsValid checks what the user actually typed.
        _frm.BindingSource.EndEdit()
        Dim Dest As t = EditObject
        If Dest.IsValid Then
            ' Storing happens only when listbuider also implements IService(Of t). Otherwise
            ' nothing is stored, yet the dialog still copies back and closes with OK.
            Dim nobjServ As Serv.IService(Of t) = TryCast(listbuider, Serv.IService(Of t))
            If Not nobjServ Is Nothing Then
                nobjServ.SaveObject(Dest)
            End If
            ' The saved copy, with the key an insert gave it, is copied back onto the caller's instance.
            If Not _Oldobj Is Nothing Then Dest.DBCopymeToTarget(_Oldobj)
            _frm.Frm.DialogResult = DialogResult.OK
            _frm.Frm.Close()

        Else
            ' When validation fails, the dialog stays open with the user's edits kept, and sError
            ' supplies the message.
            MsgBox(Dest.sError)
        End If
    End Sub
    Protected Overridable Sub ExitBar_ItemClick(sender As Object, e As ItemClickEventArgs)
        ' The bound copy is dropped and _Oldobj stays untouched.
        _frm.Frm.DialogResult = DialogResult.Cancel
        _frm.Frm.Close()
    End Sub
    Protected Overridable Sub frm_Load(ByVal sender As Object, ByVal e As EventArgs)
        ' Lookups are filled before the data source is set, so each editor already has its list
        ' when the bound value arrives. AfterLoad runs last and receives the bound copy.
        BuildLookups()
        InitDataSource(_Oldobj)
        Dim odf As IDisplayFieldObject = TryCast(EditObject, IDisplayFieldObject)
        If Not odf Is Nothing Then
            ' An edit is told apart from an add only by whether a record was passed in. The title
            ' is set only when t implements IDisplayFieldObject.
            If _Oldobj IsNot Nothing Then
                _frm.Frm.Text = "Edit " & odf.DisplayName
            Else
                _frm.Frm.Text = "Add New  " & odf.DisplayName
            End If
        End If
        AfterLoad(EditObject)


    End Sub
    ''' <summary>
    ''' Subclasses can override this hook, which is called once at the end of Load. It is empty
    ''' here.
    ''' </summary>
    Public Overridable Sub AfterLoad(ByVal obj As t)

    End Sub
    ''' <summary>
    ''' Returns the data field bound to the control's EditValue, using the first such binding. It
    ''' returns an empty string when the control has none, and BuildLookups then skips the control.
    ''' </summary>
    Private Function GetEditPropertyName(ByVal ctl As Control) As String
        For Each rel As Binding In ctl.DataBindings
            If rel.PropertyName = "EditValue" Then

                GetEditPropertyName = rel.BindingMemberInfo.BindingField
                Exit Function
            End If
        Next
        Return ""
    End Function

    Private Function GetEditPropertyType(ByVal ctl As Control) As Type
        Dim sprop As String = GetEditPropertyName(ctl)
        Return _tw.PD(sprop).PropertyType
    End Function

    Private Sub SetLookupBindingSource(ByVal rel As LookUpEdit, ByVal ld As ListData)
        If Not ld Is Nothing Then
            Dim bs As New BindingSource
            bs.DataSource = ld.Lst
            rel.Properties.DataSource = bs
            rel.Properties.DisplayMember = ld.DisplayMember
            rel.Properties.Columns.Clear()
            rel.Properties.Columns.AddRange(New LookUpColumnInfo() {New LookUpColumnInfo(ld.DisplayMember, ld.DisplayMember, 5, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)})
            ' The drop-down shows at most 20 rows, for example 7 rows for a 7-item list and 20
            ' rows for a 35-item list.
            rel.Properties.DropDownRows = Math.Min(ld.Lst.Count, 20)

            rel.Properties.ShowFooter = False
            rel.Properties.ShowHeader = False

            ' ValueMember is set only when the list names one, so an empty name leaves the
            ' editor's existing ValueMember in place.
            If ld.ValueMember <> "" Then rel.Properties.ValueMember = ld.ValueMember
        End If
    End Sub


    Public Sub BuildLookups()
        For Each bitm As BaseLayoutItem In _frm.ControlGroup.Items
            ' The check compares exact types, so groups and types derived from LayoutControlItem
            ' are skipped.
            If bitm.GetType Is GetType(LayoutControlItem) Then

                Dim lci As LayoutControlItem = CType(bitm, LayoutControlItem)
                Dim rel As LookUpEdit = TryCast(lci.Control, LookUpEdit)
                Dim cbe As CheckedComboBoxEdit = TryCast(lci.Control, CheckedComboBoxEdit)
                Dim sprop As String = GetEditPropertyName(lci.Control)

                ' A GetListData override takes precedence over every automatic source. When both
                ' casts succeed, the checked combo is preferred over the lookup.
                Dim ld As ListData = GetListData(sprop)
                If ld IsNot Nothing Then
                    If Not cbe Is Nothing Then
                        _ccb.SetCCBindingSource(ld, cbe)
                    ElseIf Not rel Is Nothing Then
                        SetLookupBindingSource(rel, ld)
                    End If
                Else
                    If sprop <> "" Then
                        Dim ptp As Type = _tw.PD(sprop).PropertyType
                        If Not rel Is Nothing Then
                            ' An enum property gets a list of its values shown by DisplayMember
                            ' and stored by ValueMember.
                            If ptp.IsEnum Then
                                ld = New ListData
                                ld.Lst = EnumDisplayValue.GetEnumList(ptp, Nothing)
                                ld.DisplayMember = "DisplayMember"
                                ld.ValueMember = "ValueMember"
                                SetLookupBindingSource(rel, ld)

                            Else
                                ' A non-enum type gets a list only when it implements
                                ' IDisplayFieldObject. Otherwise ld is Nothing and the editor is
                                ' left unfilled.
                                ld = GetListDataForSqlobjCol(ptp, listbuider)
                                If Not ld Is Nothing Then
                                    SetLookupBindingSource(rel, ld)

                                End If
                            End If
                        ElseIf Not cbe Is Nothing Then
                            ' A checked combo with no override list falls back to the
                            ' CheckComboProperty attribute on its string property.
                            _ccb.CreatDatasource(cbe, sprop)
                        End If
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the bound object when it is a t. Otherwise, for example before Load or when nothing
    ''' is bound, it returns a fresh unbound t on each call, so changes made to that object are not
    ''' kept.
    ''' </summary>
    Public ReadOnly Property EditObject As t
        Get
            Dim obj As Object = _frm.BindingSource.DataSource

            If obj Is Nothing Then
                obj = New t
            Else
                If Not GetType(t).IsAssignableFrom(obj.GetType) Then obj = New t
            End If
            Return CType(obj, t)

        End Get
    End Property
    ''' <summary>
    ''' The nested helper fills CheckedComboBoxEdit controls. It uses the outer class's t and its
    ''' own copies of the wrapper and list source.
    ''' </summary>
    Public Class CheckedComboBuilder
        Protected _tw As STypes.TDWrapper
        Protected listbuider As Serv.IGetAllerbyNamewithParent

        Public Sub New(ByVal tw As STypes.TDWrapper, ByVal listbuider As Serv.IGetAllerbyNamewithParent)
            _tw = tw
            Me.listbuider = listbuider
        End Sub
        Public Sub CreatDatasource(ByVal rel As CheckedComboBoxEdit, ByVal sprop As String)
            Dim ld As Object = GetListDataForSqlobjCol(sprop)
            If Not ld Is Nothing Then
                SetCCBindingSource(ld, rel)

            End If
        End Sub
        Private Function GetPropertyDatasourceType(ByVal sprop As String) As Type
            ' An empty or non-string property, or one without the CheckComboProperty attribute,
            ' yields Nothing, so no list is built.
            If sprop = "" Then Return Nothing
            If _tw.PD(sprop).PropertyType Is GetType(String) Then
                Dim chek As CheckComboProperty = _tw.GetAttribute(sprop, GetType(CheckComboProperty))
                If Not chek Is Nothing Then
                    Return chek.sType

                End If
            End If
            Return Nothing
        End Function

        Protected Overridable Function GetListDataForSqlobjCol(ByVal sprop As String) As Object
            Dim stype As Type = GetPropertyDatasourceType(sprop)
            If stype Is Nothing Then Return Nothing
            ' The element type named by the attribute goes through the same entity-list path that
            ' lookups use.
            Return CType(FormBuilderBase(Of t).GetListDataForSqlobjCol(stype, listbuider), ListData)
        End Function
        Public Overridable Sub SetCCBindingSource(ByVal ld As ListData, ByVal rel As CheckedComboBoxEdit)
            Dim bs As New BindingSource
            rel.Properties.DisplayMember = ld.DisplayMember
            ' The row count is one more than the number of items, capped at 20: 4 items give 5
            ' rows, and 25 items give 20.
            rel.Properties.DropDownRows = Math.Min(ld.Lst.Count + 1, 20)
            If ld.ValueMember = "" Then
                ' When the list names no value field, each checked item is identified by its
                ' PrimaryKey.
                rel.Properties.ValueMember = "PrimaryKey"
            Else
                rel.Properties.ValueMember = ld.ValueMember
            End If
            bs.DataSource = ld.Lst
            rel.Properties.DataSource = bs
        End Sub

    End Class

End Class

Friend Class fff
    Public Sub Main()
        Dim objType As Type = GetType(Object)
        Dim stringType As Type = GetType(String)
        Dim intType As Type = GetType(Integer)
        Dim comparableType As Type = GetType(IComparable)

        ' The call reads as target.IsAssignableFrom(source). It is true when a value of the source
        ' type can be stored in a variable of the target type.
        If objType.IsAssignableFrom(stringType) Then
            Console.WriteLine("String can be assigned to Object.")
        Else
            Console.WriteLine("String cannot be assigned to Object.")
        End If

        ' Integer is a value type, yet this is still true because assigning it to Object boxes the
        ' value.
        If objType.IsAssignableFrom(intType) Then
            Console.WriteLine("Integer can be assigned to Object.")
        Else
            Console.WriteLine("Integer cannot be assigned to Object.")
        End If

        If stringType.IsAssignableFrom(objType) Then
            Console.WriteLine("Object can be assigned to String.")
        Else
            Console.WriteLine("Object cannot be assigned to String.")
        End If

        If comparableType.IsAssignableFrom(stringType) Then
            Console.WriteLine("String implements IComparable.")
        Else
            Console.WriteLine("String does not implement IComparable.")
        End If

        Dim parentTyp As Type = GetType(MybaseClass)
        Dim childType As Type = GetType(Mydrivedclass)

        If objType.IsAssignableFrom(childType) Then
            Console.WriteLine("ChildClass can be assigned to ParentClass.")
        Else
            Console.WriteLine("ChildClass cannot be assigned to ParentClass.")
        End If

        Console.ReadLine()
    End Sub

    Public Class MybaseClass

    End Class

    Public Class Mydrivedclass
        Inherits MybaseClass
    End Class
End Class
End Namespace
