' Configures DevExpress grid columns, form editors and layout controls so that lookup, checked
' combo, radio group and spin editors get their data sources, formats and limits from the
' properties of a bound type t. For each column or control, the code finds the bound property name
' from the column's FieldName or from the EditValue data binding. It reads that property's type
' through the TDWrapper from Discover.GetWrapper and picks a ListData: enum values as Key/Value
' pairs, a builder registered with SetLookupBuilder, or items fetched from a service for an
' IDisplayFieldObject type. ListData carries the list and the display and value member names into
' UpdateGridLookup, UpdateLookup or UpdateCheckCombo, which bind it through a BindingSource.
' Overridable hooks such as GetListData, GetLookUpListNew, GetListofIname and GetSpinMINMax let
' subclasses supply lists or limits before the defaults apply, and the layout entry point stores
' fields that updatePropertyControl reads later, so it must run first.
Imports CR
Imports CR.Serv
Imports CR.KV
Imports GPI
Imports SQLLib.Attributes
Imports SQLLib.Common
Imports CodeEx
Imports CodeEx.STypes
Public Class EditorBuilder
    ''' <summary>
    ''' Passes Me so the nested builder is tied to this instance; BuildGrid and BuildgridLookups use
    ''' it to fill checked combo editors.
    ''' </summary>
    Dim _CheckedComboBuilder As New CheckedComboBuilder(Me)
    ''' <summary>
    ''' Handles columns whose editor is a checked combo box, where the property is a String and the
    ''' item type comes from a CheckComboProperty attribute rather than from the property type.
    ''' </summary>
    Public Class CheckedComboBuilder
        Dim _parent As EditorBuilder
        Public Sub New()
        End Sub
        Public Sub New(parent As EditorBuilder)
            _parent = parent
        End Sub
        ''' <summary>
        ''' Returns the attribute's sType only when the column's property is a String that carries
        ''' CheckComboProperty; any other property, or a String without the attribute, gives
        ''' Nothing, and callers then skip the column.
        ''' </summary>
        Friend Shared Function GetPropertyDatasourceType(ph As CodeEx.STypes.TDWrapper, col As DevExpress.XtraGrid.Columns.GridColumn) As Type

            If ph.PD(col.FieldName).PropertyType Is GetType(String) Then
                Dim cbp = CType(ph.GetAttribute(col.FieldName, "CheckComboProperty"), CheckComboProperty)
                If Not cbp Is Nothing Then
                    Return cbp.sType

                End If
            End If
            Return Nothing
        End Function
        ''' <summary>
        ''' Resolves the list in this order: the eb.GetLookUpListNew hook, then the type named by
        ''' the attribute, with "PrimaryKey" as the value member. With eb Nothing and an
        ''' IDisplayFieldObject type, a bare ListData comes back with no list and no member names; a
        ''' type that is not IDisplayFieldObject gives Nothing.
        ''' </summary>
        Public Shared Function GetListDataForSqlobjCol(Of t As {IDbCloneable, IPK, IIsValid, New})(
                            col As DevExpress.XtraGrid.Columns.GridColumn,
                            ph As CodeEx.STypes.TDWrapper,
                       listbuider As IService(Of t),
                      Optional eb As EditorBuilder = Nothing) As Object
            Dim lD As ListData = Nothing
            If Not eb Is Nothing Then lD = eb.GetLookUpListNew(Of t)(col.FieldName, ph)
            If lD Is Nothing Then
                Dim stype = GetPropertyDatasourceType(ph, col)
                If stype Is Nothing Then Return Nothing
                If GetType(IDisplayFieldObject).IsAssignableFrom(stype) Then
                    lD = New ListData
                    ' Activator.CreateInstance needs a public parameterless constructor on the
                    ' attribute type; the instance only serves to give its DisplayField and to
                    ' query the service.
                    Dim displayobj = DirectCast(Activator.CreateInstance(stype), IDisplayFieldObject)
                    'get list
                    Dim objwithParent = TryCast(displayobj, IDisplayFieldObjwithParent)
                    If Not eb Is Nothing Then
                        ' A non-Nothing list from the GetListofIname override wins; the service is
                        ' asked only when it returns Nothing.
                        lD.Lst = eb.GetListofIname(col.FieldName)
                        If lD.Lst Is Nothing Then


                            ' If the item type has a parent but listbuider does not implement
                            ' IGetAllerbyNamewithParent, Lst stays Nothing.
                            If Not objwithParent Is Nothing Then
                                Dim listParent = TryCast(listbuider, IGetAllerbyNamewithParent)
                                If Not listParent Is Nothing Then
                                    lD.Lst = listParent.GetAllandParentOrderFromObj(objwithParent)
                                End If
                            Else
                                lD.Lst = listbuider.GetAllByOrderFromObj(displayobj)
                            End If
                        End If
                        lD.DisplayMember = displayobj.DisplayField
                        lD.ValueMember = "PrimaryKey"

                    End If
                End If
            End If
            Return lD
        End Function
        ''' <summary>
        ''' Binds through a new BindingSource on each call, replacing whatever data source the
        ''' repository item had.
        ''' </summary>
        Friend Sub UpdateCheckCombo(rel As DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit, ld As ListData)

            Dim Bs As New BindingSource
            Bs.DataSource = ld.Lst
            rel.DataSource = Bs
            rel.DisplayMember = ld.DisplayMember
            ' One row more than the item count, capped at 20. For example, 5 items give 6 rows and
            ' 30 items give 20. A Nothing Lst leaves DropDownRows unchanged.
            If Not ld.Lst Is Nothing Then
                rel.DropDownRows = Math.Min(ld.Lst.Count + 1, 20)
            End If
            ' Both "" and Nothing compare equal to "" in Visual Basic, so a ListData built without
            ' a value member binds on PrimaryKey.
            If ld.ValueMember = "" Then
                rel.ValueMember = "PrimaryKey"
            Else
                rel.ValueMember = ld.ValueMember
            End If

        End Sub

    End Class

    ''' <summary>
    ''' Plain holder for the spin editor limits that SetSpinMaxMin applies.
    ''' </summary>
    Public Class MinMax
        Public Sub New(min As Integer, max As Integer)
            Me.min = min
            Me.max = max
        End Sub

        Public min As Integer
        Public max As Integer
    End Class

    ''' <summary>
    ''' Hook for grid spin limits; the editor is passed so an override can vary limits per column.
    ''' The default range is 0 to 999999.
    ''' </summary>
    Protected Overridable ReadOnly Property GetSpinMINMax(spedit As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit) As MinMax
        Get
            Return New MinMax(0, 999999)
        End Get
    End Property
    ''' <summary>
    ''' Hook consulted first by both generic GetListDataForSqlobjCol versions; a non-Nothing result
    ''' is used as is and skips the type-based lookup.
    ''' </summary>
    Protected Overridable Function GetLookUpListNew(Of t)(sproperty As String, ph As CodeEx.STypes.TDWrapper) As ListData

        Return Nothing
    End Function

    ''' <summary>
    ''' Service used by GetLookUpEditList; it is set with SetService or copied from a template.
    ''' </summary>
    Private _service As IGetAllerByName
    Private _gb As New RadioGroupBuilder
    ''' <summary>
    ''' Lookup builders keyed by property name; an entry here takes precedence over the automatic
    ''' list for lookups and radio groups with that name.
    ''' </summary>
    Private _DictLB As New Dictionary(Of String, IListDataBuilder)

    ''' <summary>
    ''' A shared builder that new builders can start from.
    ''' </summary>
    Public Shared ReadOnly Property TheInstance As New EditorBuilder

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Starts with the service and the lookup builders registered on template.
    ''' </summary>
    Public Sub New(template As EditorBuilder)
        _service = template._service
        For Each pair In template._DictLB
            _DictLB(pair.Key) = pair.Value
        Next
    End Sub
    ''' <summary>
    ''' Set by LocalBuildEnumLookupandSpins and read by updatePropertyControl along with _ph.
    ''' </summary>
    Private _lcgParent As DevExpress.XtraLayout.LayoutControlGroup
    Dim _ph As CodeEx.STypes.TDWrapper
    Public Sub SetService(service As IGetAllerByName)
        _service = service
    End Sub
    ''' <summary>
    ''' Date columns get the short date format "d" and no filter; every other column goes to
    ''' UpdateGridSpinDefault, which changes only spin editors. allowaddrows chooses between a new
    ''' item row at the bottom and none.
    ''' </summary>
    Public Sub SetGridDefaults(Of t)(gv As DevExpress.XtraGrid.Views.Grid.GridView, Optional allowaddrows As Boolean = True)
        Dim ph = Discover.GetWrapper(Of t)()
        gv.GridControl.ShowOnlyPredefinedDetails = True
        For Each descol As DevExpress.XtraGrid.Columns.GridColumn In gv.Columns

            If ph.IsPropertyType(Of Date)(descol.FieldName) Then

                descol.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                descol.DisplayFormat.FormatString = "d"
                descol.OptionsFilter.AllowFilter = False


            Else
                UpdateGridSpinDefault(descol)
            End If
            descol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near

            descol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Next
        gv.OptionsView.ShowGroupPanel = False
        If allowaddrows = True Then
            gv.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.True
            gv.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Else
            gv.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.False
            gv.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.None

        End If

        gv.OptionsDetail.SmartDetailExpand = True
        gv.OptionsDetail.AllowExpandEmptyDetails = True
        gv.OptionsView.ShowViewCaption = False


    End Sub

    ''' <summary>
    ''' Makes a grid spin editor integer only: whole number display and edit formats and no floating
    ''' values, then the limits from GetSpinMINMax through SetSpinMaxMin.
    ''' </summary>
    Private Sub UpdateGridSpinDefault(col As DevExpress.XtraGrid.Columns.GridColumn)
        Dim edit = TryCast(col.ColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit)
        If Not edit Is Nothing Then
            edit.DisplayFormat.FormatString = "0"
            edit.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            edit.EditFormat.FormatString = "0"
            edit.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric

            edit.IsFloatValue = False
            edit.Mask.EditMask = "0#########"
            SetSpinMaxMin(edit)

        End If
    End Sub
    ''' <summary>
    ''' Overridable so a subclass can apply limits differently; the default reads GetSpinMINMax,
    ''' e.g. 0 and 999999.
    ''' </summary>
    Protected Overridable Sub SetSpinMaxMin(spedit As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit)
        Dim minmax = GetSpinMINMax(spedit)
        spedit.MaxValue = minmax.max
        spedit.MinValue = minmax.min

    End Sub
    ''' <summary>
    ''' Adds or replaces, so registering the same name twice keeps the last builder.
    ''' </summary>
    Public Sub SetLookupBuilder(sprop As String, value As IListDataBuilder)
        If _DictLB.ContainsKey(sprop) Then
            _DictLB(sprop) = value
        Else
            _DictLB.Add(sprop, value)
        End If
    End Sub

    ''' <summary>
    ''' The list for each lookup column comes, in order, from: enum values when the property is an
    ''' enum; the registered builder for the field name; otherwise the Type overload of
    ''' GetListDataForSqlobjCol, and if that gives Nothing, GetLookUpEditList. Checked combo columns
    ''' use the attribute type instead of the property type. Columns without an editor are left
    ''' alone.
    ''' </summary>
    Public Sub BuildGrid(Of t)(cv As DevExpress.XtraGrid.Views.Base.ColumnView, listbuider As IGetAllerByName)
        Dim ph = Discover.GetWrapper(Of t)()
        Dim ld As ListData
        For Each descol As DevExpress.XtraGrid.Columns.GridColumn In cv.Columns
            If Not descol.ColumnEdit Is Nothing Then
                ' ph.PD is indexed with the column's FieldName, so every column with an editor
                ' needs a matching property on t.
                Dim pt = ph.PD(descol.FieldName).PropertyType
                Dim rle = TryCast(descol.ColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit)
                If Not rle Is Nothing Then
                    If pt.IsEnum Then

                        ld = CreateEnumLD(pt, descol.FieldName)
                        UpdateGridLookup(rle, ld)
                    Else
                        If Not _DictLB.ContainsKey(descol.FieldName) Then

                            ld = GetListDataForSqlobjCol(descol, pt, listbuider, Me)
                            If Not ld Is Nothing Then
                                UpdateGridLookup(rle, ld)
                            Else
                                ' GetLookUpEditList may itself return Nothing; UpdateGridLookup
                                ' then leaves the editor unchanged.
                                ld = GetLookUpEditList(Of t)(descol.FieldName, ph)
                                UpdateGridLookup(rle, ld)
                            End If
                        Else

                            ld = _DictLB(descol.FieldName).BuildListData(Of t)(descol.FieldName)
                            UpdateGridLookup(rle, ld)
                        End If
                    End If
                Else
                    Dim rchk = TryCast(descol.ColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit)
                    If Not rchk Is Nothing Then
                        pt = CheckedComboBuilder.GetPropertyDatasourceType(ph, descol)
                        If Not pt Is Nothing Then
                            ld = GetListDataForSqlobjCol(descol, pt, listbuider, Me)
                            If Not ld Is Nothing Then _CheckedComboBuilder.UpdateCheckCombo(rchk, ld)

                        End If
                    End If
                End If

            End If
        Next
    End Sub
    ''' <summary>
    ''' Hook for a prebuilt list for one property; the default Nothing makes UpdateListsource do
    ''' nothing and makes BuildgridLookups fall back to its other sources.
    ''' </summary>
    Protected Overridable Function GetListData(sproperty As String) As ListData
        Return Nothing
    End Function
    ''' <summary>
    ''' Rebinds only the lookup columns whose FieldName equals sproperty, e.g. after the list for
    ''' that property has changed.
    ''' </summary>
    Public Sub UpdateListsource(sproperty As String, cv As DevExpress.XtraGrid.Views.Base.ColumnView)
        Dim ld = GetListData(sproperty)

        If Not ld Is Nothing Then
            For Each descol As DevExpress.XtraGrid.Columns.GridColumn In cv.Columns

                If descol.FieldName = sproperty Then
                    Dim rle = TryCast(descol.ColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit)
                    If Not rle Is Nothing Then
                        UpdateGridLookup(rle, ld)
                    End If

                End If

            Next
        End If

    End Sub
    ''' <summary>
    ''' Follows the same order as BuildGrid, except that a non-Nothing GetListData result for the
    ''' field is used before any other source. Object lists come from the generic
    ''' GetListDataForSqlobjCol, which needs an EditorBuilder to return a list. Checked combos go
    ''' through CheckedComboBuilder's generic version.
    ''' </summary>
    Public Function BuildgridLookups(Of t As {IDbCloneable, IPK, IIsValid, New})(
                                 cv As DevExpress.XtraGrid.Views.Base.ColumnView,
                                 listbuider As IService(Of t))

        Dim ph = Discover.GetWrapper(Of t)()
        For Each descol As DevExpress.XtraGrid.Columns.GridColumn In cv.Columns
            If Not descol.ColumnEdit Is Nothing Then
                Dim rle = TryCast(descol.ColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit)
                If Not rle Is Nothing Then

                    Dim pt = ph.PD(descol.FieldName).PropertyType
                    Dim ld = GetListData(descol.FieldName)
                    If ld Is Nothing Then
                        If pt.IsEnum Then
                            ld = CreateEnumLD(pt, descol.FieldName)
                            UpdateGridLookup(rle, ld)
                        Else
                            If Not _DictLB.ContainsKey(descol.FieldName) Then
                                ' Passing ph selects the generic overload declared on
                                ' EditorBuilder, whose ValueMember is "" so the editor keeps its
                                ' own value member.
                                ld = GetListDataForSqlobjCol(descol, ph, listbuider, Me)
                                If Not ld Is Nothing Then
                                    UpdateGridLookup(rle, ld)
                                Else
                                    ld = GetLookUpEditList(Of t)(descol.FieldName, ph)
                                    UpdateGridLookup(rle, ld)
                                End If
                            Else
                                ld = _DictLB(descol.FieldName).BuildListData(Of t)(descol.FieldName)
                                UpdateGridLookup(rle, ld)
                            End If
                        End If
                    Else
                        UpdateGridLookup(rle, ld)
                    End If
                Else
                    Dim rchk = TryCast(descol.ColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit)
                    If Not rchk Is Nothing Then
                        Dim ld As ListData = CheckedComboBuilder.GetListDataForSqlobjCol(descol, ph, listbuider, Me)
                        If Not ld Is Nothing Then
                            _CheckedComboBuilder.UpdateCheckCombo(rchk, ld)
                        End If

                    End If

                End If

            End If
        Next
    End Function
    ''' <summary>
    ''' A Nothing ld is ignored. The dropdown shows one row per item up to 20: 5 items give 5 rows,
    ''' 30 give 20, and a Nothing Lst leaves DropDownRows unchanged. An empty ValueMember leaves the
    ''' editor's existing value member in place.
    ''' </summary>
    Private Sub UpdateGridLookup(rel As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit, ld As ListData)
        If Not ld Is Nothing Then

            Dim Bs As New BindingSource
            Bs.DataSource = ld.Lst
            rel.DataSource = Bs
            rel.DisplayMember = ld.DisplayMember
            rel.Columns.Clear()
            ' Replaces the columns with a single column for the display member, so the dropdown
            ' shows only that field.
            rel.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(ld.DisplayMember, ld.DisplayMember, 5, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)})
            If Not ld.Lst Is Nothing Then
                rel.DropDownRows = Math.Min(ld.Lst.Count, 20)
            End If
            rel.ShowFooter = False
            rel.ShowHeader = False
            If ld.ValueMember <> "" Then
                rel.ValueMember = ld.ValueMember
            End If

        End If
    End Sub
    ''' <summary>
    ''' Needs BuildEnumLookupandSpins to have run first, since it reads _lcgParent and _ph. It
    ''' searches only the direct items of that group and rebuilds the control bound to sproperty.
    ''' </summary>
    Public Sub updatePropertyControl(Of t)(sproperty As String)
        Dim item As DevExpress.XtraLayout.LayoutControlItem
        For Each ctl As DevExpress.XtraLayout.BaseLayoutItem In _lcgParent.Items
            ' Uses an exact type comparison, so items of derived layout item types are skipped.
            If ctl.[GetType]() Is GetType(DevExpress.XtraLayout.LayoutControlItem) Then
                item = CType(ctl, DevExpress.XtraLayout.LayoutControlItem)
                Dim boundfield As String = GetEditPropertyName(item.Control)
                If boundfield = sproperty Then BuildSpinorLOOKUP(Of t)(item.Control, _ph)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Visits only the direct children of parentctl; controls inside nested containers are not
    ''' visited.
    ''' </summary>
    Public Sub BuildFormSpinsandLookups(Of t)(parentctl As Control)
        Dim ph = Discover.GetWrapper(Of t)()
        For Each ctl As Control In parentctl.Controls
            BuildSpinorLOOKUP(Of t)(ctl, ph)
        Next
    End Sub
    Private Enum nums
        one = 1
        two = 2
    End Enum
    ''' <summary>
    ''' The exact control type decides the handling, so subclasses of LookUpEdit, SpinEdit or
    ''' RadioGroup are not matched. Controls with no EditValue binding are skipped.
    ''' </summary>
    Private Sub BuildSpinorLOOKUP(Of t)(ctl As Control, ph As CodeEx.STypes.TDWrapper)
        Dim boundfield As String = GetEditPropertyName(ctl)
        If boundfield = "" Then Exit Sub


        If ctl.[GetType]() Is GetType(DevExpress.XtraEditors.LookUpEdit) Then
            UpdateLE(Of t)(ph, DirectCast(ctl, DevExpress.XtraEditors.LookUpEdit), boundfield)
        ElseIf ctl.[GetType]() Is GetType(DevExpress.XtraEditors.SpinEdit) Then
            Updatespins(DirectCast(ctl, DevExpress.XtraEditors.SpinEdit), boundfield)
        ElseIf ctl.[GetType]() Is GetType(DevExpress.XtraEditors.RadioGroup) Then


            ' With no registered builder, the radio group builder fills the group from ph;
            ' otherwise the registered builder's list goes to BuildFromEnumList.
            If Not _DictLB.ContainsKey(boundfield) Then

                _gb.BuildBoundGroupBox(Of t)(DirectCast(ctl, DevExpress.XtraEditors.RadioGroup), ph)
            Else

                Dim ld = _DictLB(boundfield).BuildListData(Of t)(boundfield)
                RadioGroupBuilder.BuildFromEnumList(ph, boundfield, ld.Lst, DirectCast(ctl, DevExpress.XtraEditors.RadioGroup))
            End If
        End If
    End Sub
    Public Sub BuildEnumLookupandSpins(Of t)(lcgParent As DevExpress.XtraLayout.LayoutControlGroup)
        LocalBuildEnumLookupandSpins(Of t)(lcgParent)
    End Sub
    ''' <summary>
    ''' Walks the layout tree recursively. Each call, including each one for a nested group,
    ''' overwrites _lcgParent and _ph, so after a layout with nested groups _lcgParent holds the
    ''' last group entered.
    ''' </summary>
    Private Sub LocalBuildEnumLookupandSpins(Of t)(lcgParent As DevExpress.XtraLayout.LayoutControlGroup)
        _lcgParent = lcgParent
        _ph = Discover.GetWrapper(Of t)()

        For Each ctl As DevExpress.XtraLayout.BaseLayoutItem In lcgParent.Items
            If ctl.[GetType]() Is GetType(DevExpress.XtraLayout.LayoutControlItem) Then

                Dim item = CType(ctl, DevExpress.XtraLayout.LayoutControlItem)
                BuildSpinorLOOKUP(Of t)(item.Control, _ph)

            ElseIf ctl.[GetType]() Is GetType(DevExpress.XtraLayout.LayoutControlGroup) Then
                Dim group = CType(ctl, DevExpress.XtraLayout.LayoutControlGroup)
                LocalBuildEnumLookupandSpins(Of t)(group)

            End If
        Next

    End Sub

    ''' <summary>
    ''' Properties not found on ph are skipped. Enum properties always get a list; other types are
    ''' bound only when GetLookUpEditList returns one.
    ''' </summary>
    Private Sub UpdateLE(Of t)(ph As CodeEx.STypes.TDWrapper, le As DevExpress.XtraEditors.LookUpEdit, boundfield As String)
        If ph.Containsproperty(boundfield) Then
            Dim pt = ph.PD(boundfield).PropertyType
            Dim ld As ListData
            If pt.IsEnum Then

                ld = CreateEnumLD(pt, boundfield)
                UpdateLookup(le, ld)
            Else
                ld = GetLookUpEditList(Of t)(boundfield, ph)
                If Not ld Is Nothing Then
                    UpdateLookup(le, ld)
                End If
            End If
        End If


    End Sub
    ''' <summary>
    ''' Makes a form spin editor integer only, with a maximum of 9999999. The minimum is not changed
    ''' here, unlike the grid path, which uses GetSpinMINMax.
    ''' </summary>
    Public Overridable Sub Updatespins(spedit As DevExpress.XtraEditors.SpinEdit, fieldname As String)
        spedit.Properties.DisplayFormat.FormatString = "#####0"
        spedit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        spedit.Properties.EditFormat.FormatString = "#####0"
        spedit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric

        spedit.Properties.IsFloatValue = False
        spedit.Properties.Mask.EditMask = "#####0"
        spedit.Properties.MaxValue = 9999999

    End Sub

    ''' <summary>
    ''' Form counterpart of UpdateGridLookup. ld and ld.Lst must not be Nothing, since Lst.Count is
    ''' read without a check and UpdateLE guards only ld.
    ''' </summary>
    Private Sub UpdateLookup(rel As DevExpress.XtraEditors.LookUpEdit, ld As ListData)

        Dim Bs As New BindingSource
        Bs.DataSource = ld.Lst
        rel.Properties.DataSource = Bs
        rel.Properties.DisplayMember = ld.DisplayMember
        rel.Properties.Columns.Clear()
        rel.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(ld.DisplayMember, ld.DisplayMember, 5, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)})
        rel.Properties.DropDownRows = Math.Min(ld.Lst.Count, 20)
        rel.Properties.ShowFooter = False
        rel.Properties.ShowHeader = False
        If ld.ValueMember <> "" Then
            rel.Properties.ValueMember = ld.ValueMember
        End If

    End Sub
    Protected Overridable Function GetEnmumlist(sfield As String) As System.Collections.IList
        Return Nothing
    End Function

    ''' <summary>
    ''' Overridable so a subclass can supply a different list for an enum property; the default does
    ''' not use sfield.
    ''' </summary>
    Protected Overridable Function CreateEnumLD(stype As Type, sfield As String) As ListData
        Return ListData.CreateFromEnum(stype)
    End Function
    ''' <summary>
    ''' The Key and Value members match the key/value pair items the list is built from.
    ''' </summary>
    Protected Function GetStrWrapperList(lst As System.Collections.IList) As ListData
        Dim ld As New ListData
        ld.DisplayMember = "Value"
        ld.ValueMember = "Key"
        ld.Lst = GetaEnumListofKVPFromType(GetType(String), lst)


        Return ld
    End Function


    ''' <summary>
    ''' Only an IDisplayFieldObject property type is created, so it needs a parameterless
    ''' constructor; any other type, such as String, gives Nothing. With no service set, a message
    ''' box is shown and Nothing is returned.
    ''' </summary>
    Protected Overridable Function GetLookUpEditList(Of t)(sproperty As String, ph As CodeEx.STypes.TDWrapper) As ListData
        ' The type check comes before Activator.CreateInstance, so types that are not display
        ' types are never instantiated.
        Dim pt As Type = ph.PD(sproperty).PropertyType
        Dim obj = If(GetType(IDisplayFieldObject).IsAssignableFrom(pt), Activator.CreateInstance(pt), Nothing)
        Dim displayobj = TryCast(obj, IDisplayFieldObject)
        If Not displayobj Is Nothing Then
            Dim ld As New ListData
            ld.ValueMember = ""
            ld.DisplayMember = displayobj.DisplayField
            If Not _service Is Nothing Then
                ' The GetListofIname override wins; the service is asked only when it returns
                ' Nothing.
                ld.Lst = Me.GetListofIname(sproperty)
                If ld.Lst Is Nothing Then
                    Dim objwithParent = TryCast(obj, IDisplayFieldObjwithParent)
                    If Not objwithParent Is Nothing Then
                        ' When an item has a parent but the service lacks
                        ' IGetAllerbyNamewithParent, the code falls back to the plain ordered
                        ' fetch.
                        Dim listParent = TryCast(_service, IGetAllerbyNamewithParent)
                        If Not listParent Is Nothing Then
                            ld.Lst = listParent.GetAllandParentOrderFromObj(displayobj)
                        Else
                            ld.Lst = _service.GetAllByOrderFromObj(displayobj)
                        End If
                    Else
                        ld.Lst = _service.GetAllByOrderFromObj(displayobj)
                    End If

                End If
                Return ld
            Else
                MsgBox("No service set")
            End If
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Hook for a prebuilt list per property; Nothing sends the caller on to the service.
    ''' </summary>
    Public Overridable Function GetListofIname(sproperty As String) As System.Collections.IList

        Return Nothing
    End Function


    ''' <summary>
    ''' Returns the data member of the first binding on EditValue, or "" when there is none, which
    ''' callers treat as not bound.
    ''' </summary>
    Public Shared Function GetEditPropertyName(ctl As Windows.Forms.Control) As String
        For Each bnd As Windows.Forms.Binding In ctl.DataBindings

            If bnd.PropertyName = "EditValue" Then
                Return bnd.BindingMemberInfo.BindingField

            End If
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Reads the item type from the property itself. With eb Nothing it returns Nothing even for a
    ''' display type. ValueMember is "" so the editor keeps its own value member.
    ''' </summary>
    Public Shared Function GetListDataForSqlobjCol(Of t As {IDbCloneable, IPK, IIsValid, New})(
                            col As DevExpress.XtraGrid.Columns.GridColumn,
                            ph As CodeEx.STypes.TDWrapper,
                            listbuider As IService(Of t),
                      Optional eb As EditorBuilder = Nothing) As Object


        Dim lD As ListData = Nothing
        If Not eb Is Nothing Then lD = eb.GetLookUpListNew(Of t)(col.FieldName, ph)
        If lD Is Nothing Then
            Dim stype = ph.PD(col.FieldName).PropertyType
            If GetType(IDisplayFieldObject).IsAssignableFrom(stype) Then
                lD = New ListData
                Dim displayobj = DirectCast(Activator.CreateInstance(stype), IDisplayFieldObject)
                'get list
                Dim objwithParent = TryCast(displayobj, IDisplayFieldObjwithParent)
                If Not eb Is Nothing Then
                    lD.Lst = eb.GetListofIname(col.FieldName)
                    If lD.Lst Is Nothing Then


                        If Not objwithParent Is Nothing Then
                            Dim listParent = TryCast(listbuider, IGetAllerbyNamewithParent)
                            If Not listParent Is Nothing Then
                                lD.Lst = listParent.GetAllandParentOrderFromObj(objwithParent)
                            End If
                        Else
                            lD.Lst = listbuider.GetAllByOrderFromObj(displayobj)
                        End If
                    End If
                    lD.DisplayMember = displayobj.DisplayField

                    lD.ValueMember = ""
                    Return lD
                End If
            End If
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Non-generic version that takes the item type directly and works without eb; eb only supplies
    ''' the GetListofIname override.
    ''' </summary>
    Public Shared Function GetListDataForSqlobjCol(col As DevExpress.XtraGrid.Columns.GridColumn, stype As Type, listbuider As IGetAllerByName, Optional eb As EditorBuilder = Nothing) As Object
        If GetType(IDisplayFieldObject).IsAssignableFrom(stype) Then
            Dim lD = New ListData
            Dim displayobj = DirectCast(Activator.CreateInstance(stype), IDisplayFieldObject)
            'get list
            Dim objwithParent = TryCast(displayobj, IDisplayFieldObjwithParent)
            If Not eb Is Nothing Then lD.Lst = eb.GetListofIname(col.FieldName)
            If lD.Lst Is Nothing Then


                If Not objwithParent Is Nothing Then
                    Dim listParent = TryCast(listbuider, IGetAllerbyNamewithParent)
                    If Not listParent Is Nothing Then
                        lD.Lst = listParent.GetAllandParentOrderFromObj(objwithParent)
                    End If
                Else
                    lD.Lst = listbuider.GetAllByOrderFromObj(displayobj)
                End If
            End If
            lD.DisplayMember = displayobj.DisplayField

            lD.ValueMember = ""
            Return lD



        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Holds a list plus the names of the item properties to display and to use as the value. A
    ''' ValueMember of "" or Nothing makes the lookup editors keep their own setting, while the
    ''' checked combo falls back to PrimaryKey.
    ''' </summary>
    Public Class ListData
        Public DisplayMember, ValueMember As String
        Public Lst As System.Collections.IList
        Public Sub New()

        End Sub
        ''' <summary>
        ''' ValueMember stays Nothing here, which the binders treat like "".
        ''' </summary>
        Public Sub New(lst As System.Collections.IList, displayMember As String)
            Me.DisplayMember = displayMember
            Me.Lst = lst
        End Sub
        Public Sub New(displayMember As String, valueMember As String, lst As System.Collections.IList)
            Me.DisplayMember = displayMember
            Me.ValueMember = valueMember
            Me.Lst = lst
        End Sub
        Public Sub SetToKVPair()
            DisplayMember = "Value"
            ValueMember = "Key"
        End Sub

        ''' <summary>
        ''' Builds Key/Value pair items for the enum type, passing lst through to
        ''' GetaEnumListofKVPFromType, and sets the members to match.
        ''' </summary>
        Public Shared Function CreateFromEnum(stype As Type, Optional lst As System.Collections.IList = Nothing) As ListData
            Dim ld As New ListData
            ld.Lst = GetaEnumListofKVPFromType(stype, lst)

            ld.SetToKVPair()
            Return ld
        End Function
        ''' <summary>
        ''' Creates an instance of stype, so the type needs a parameterless constructor. Types that
        ''' are not display types give Nothing, and a missing service shows a message and gives
        ''' Nothing. A type with a parent and a service lacking IGetAllerbyNamewithParent returns a
        ''' ListData whose Lst is Nothing.
        ''' </summary>
        Public Shared Function GetBaseObjectList(stype As Type, service As IGetAllerByName) As ListData
            Dim obj = Activator.CreateInstance(stype)
            Dim displayobj = TryCast(obj, IDisplayFieldObject)
            If Not displayobj Is Nothing Then
                If Not service Is Nothing Then
                    Dim ld As New ListData
                    Dim objwithParent = TryCast(obj, IDisplayFieldObjwithParent)
                    If Not objwithParent Is Nothing Then
                        Dim listParent = TryCast(service, IGetAllerbyNamewithParent)
                        If Not listParent Is Nothing Then
                            ld.Lst = listParent.GetAllandParentOrderFromObj(displayobj)
                        End If
                    Else
                        ld.Lst = service.GetAllByOrderFromObj(displayobj)
                    End If
                    ld.ValueMember = ""
                    ld.DisplayMember = displayobj.DisplayField
                    Return ld
                Else
                    MsgBox("No service set")
                End If
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Chooses by type: enums become Key/Value pairs, and any other type is looked up through
        ''' the service.
        ''' </summary>
        Public Shared Function CreateListData(stype As Type, service As IGetAllerByName) As ListData
            If (stype.IsEnum) Then
                Return CreateFromEnum(stype)
            Else
                Return GetBaseObjectList(stype, service)
            End If
        End Function
        ''' <summary>
        ''' With lst given, the pairs are built from it; otherwise they come from the enum t alone.
        ''' </summary>
        Public Shared Function CreateFromEnum(Of t)(Optional lst As System.Collections.IList = Nothing) As ListData
            Dim ld As New ListData
            If Not lst Is Nothing Then
                ld.Lst = GetEnumListofKVPFromList(Of t)(lst)
            Else
                ld.Lst = GetEnumListofKVP(Of t)()
            End If

            ld.SetToKVPair()
            Return ld
        End Function


    End Class
    ''' <summary>
    ''' Registered with SetLookupBuilder to supply the list for one property name.
    ''' </summary>
    Public Interface IListDataBuilder
        Function BuildListData(Of t)(sproperty As String) As ListData
    End Interface

End Class
