' Offers shared helpers that fill DevExpress lookups and checked combo boxes outside a form
' builder instance. SetCheckBox finds the property bound to a checked combo's EditValue, reads the
' CheckComboProperty attribute on that string property, builds the list and binds it. Enum element
' types become integer-valued lists. Other types become entity lists fetched through the given
' list source, and only when the type implements IDisplayFieldObject.
Imports CR
Imports CR.Serv
Imports GPI
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports AldaZa.Redesign.Grid
Namespace Redesign
Public Class FormBuilderBB
    ''' <summary>
    ''' Creates a throwaway instance of stype only to read its DisplayField and to pass to
    ''' GetAllByOrderFromObj. An empty ValueMember means the items are identified by PrimaryKey when
    ''' bound to a checked combo.
    ''' </summary>
    Public Shared Function GetListDataForSqlobjCol(ByVal stype As Type, ByVal listbuider As IGetAllerByName) As ListData

        Dim ld As ListData = Nothing
        If GetType(IDisplayFieldObject).IsAssignableFrom(stype) Then
            ld = New ListData
            Dim odf As IDisplayFieldObject = CType(Activator.CreateInstance(stype), IDisplayFieldObject)
            If Not odf Is Nothing Then

                ld.Lst = listbuider.GetAllByOrderFromObj(odf)
                ld.DisplayMember = odf.DisplayField
                ld.ValueMember = ""
            Else
                ld = Nothing
            End If
        End If
        Return ld

    End Function

    ''' <summary>
    ''' Builds an enum list through EnumDisplayValue. When evals is given, it is passed on to
    ''' GetEnumList.
    ''' </summary>
    Public Shared Function GetEnumListData(ByVal stype As Type, Optional ByVal evals As IEnumerable = Nothing) As ListData
        Dim ld As New ListData
        ld = New ListData
        ld.Lst = EnumDisplayValue.GetEnumList(stype, evals)
        ld.DisplayMember = "DisplayMember"
        ld.ValueMember = "ValueMember"
        Return ld

    End Function
    ''' <summary>
    ''' Matches GetEnumListData but goes through EnumDisplayint, which is the helper the
    ''' checked-combo path uses for enums.
    ''' </summary>
    Public Shared Function GetEnumintListData(ByVal stype As Type, Optional ByVal evals As IEnumerable = Nothing) As ListData
        Dim ld As New ListData
        ld = New ListData
        ld.Lst = EnumDisplayint.GetEnumList(stype, evals)
        ld.DisplayMember = "DisplayMember"
        ld.ValueMember = "ValueMember"
        Return ld

    End Function
    Private Shared Function GetEditPropertyName(ByVal ctl As Control) As String

        For Each rel As Binding In ctl.DataBindings
            If rel.PropertyName = "EditValue" Then

                GetEditPropertyName = rel.BindingMemberInfo.BindingField
                Exit Function
            End If
        Next
        Return ""
    End Function
    ''' <summary>
    ''' The type t is the record type that owns the bound property. When listbuilder is omitted,
    ''' only enum element types produce a list.
    ''' </summary>
    Public Shared Sub SetCheckBox(Of t)(ByVal rel As CheckedComboBoxEdit, Optional ByVal listbuilder As IGetAllerByName = Nothing)
        Dim sprop As String = GetEditPropertyName(rel)
        Dim ld = GetListDataForCheckedCombo(Of t)(sprop, listbuilder)
        If Not ld Is Nothing Then
            SetCCBindingSource(ld, rel)
        End If
    End Sub


    ''' <summary>
    ''' Binds the list and sets a drop-down of one row more than the item count, capped at 20. With
    ''' no value field named, items are matched by PrimaryKey.
    ''' </summary>
    Friend Shared Sub SetCCBindingSource(ByVal ld As ListData, ByVal rel As CheckedComboBoxEdit)
        Dim bs As New BindingSource
        bs.DataSource = ld.Lst
        rel.Properties.DataSource = bs

        rel.Properties.DisplayMember = ld.DisplayMember
        rel.Properties.DropDownRows = Math.Min(ld.Lst.Count + 1, 20)
        If ld.ValueMember = "" Then
            rel.Properties.ValueMember = "PrimaryKey"
        Else
            rel.Properties.ValueMember = ld.ValueMember
        End If
    End Sub
    Private Sub SetLookupBindingSource(ByVal rel As LookUpEdit, ByVal ld As ListData)
        If Not ld Is Nothing Then
            Dim bs As New BindingSource
            bs.DataSource = ld.Lst
            rel.Properties.DataSource = bs

            rel.Properties.DisplayMember = ld.DisplayMember
            rel.Properties.Columns.Clear()
            rel.Properties.Columns.AddRange(New LookUpColumnInfo() {New LookUpColumnInfo(ld.DisplayMember, ld.DisplayMember, 5, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)})
            rel.Properties.DropDownRows = Math.Min(ld.Lst.Count, 20)

            rel.Properties.ShowFooter = False
            rel.Properties.ShowHeader = False

            If ld.ValueMember <> "" Then rel.Properties.ValueMember = ld.ValueMember
        End If
    End Sub

    Private Shared Function GetPropertyDatasourceType(Of t)(ByVal sprop As String) As Type
        Dim tw = CodeEx.STypes.Discover.GetWrapper(Of t)()
        If tw.GetPD(sprop).PropertyType Is GetType(String) Then
            ' The attribute is looked up by its name string here, while CheckedComboBuilder looks
            ' it up by type.
            Dim chek As SQLLib.Attributes.CheckComboProperty = tw.GetAttribute(sprop, "CheckComboProperty")
            If Not chek Is Nothing Then
                Return chek.sType

            End If
        End If
        Return Nothing
    End Function

    Protected Shared Function GetListDataForCheckedCombo(Of t)(ByVal sprop As String, ByVal listbuider As IGetAllerByName) As Object


        Dim stype As Type = GetPropertyDatasourceType(Of t)(sprop)
        If stype Is Nothing Then Return Nothing
        Dim ld As ListData = Nothing
        ' Enums take precedence and need no list source. A non-enum type with no list source
        ' returns Nothing, and SetCheckBox then leaves the control unchanged.
        If stype.IsEnum Then
            ld = FormBuilderBB.GetEnumintListData(stype, Nothing)
        ElseIf Not listbuider Is Nothing Then
            ld = GetListDataForSqlobjCol(stype, listbuider)
        End If
        Return ld

    End Function
End Class
End Namespace
