' Fills DevExpress lookup editors with a bound list, one display column and optional extra
' columns. Build resolves the bound property's type through a TDWrapper. CreateLO then turns an
' enum type into wrappers over its values, or creates a display object and takes the list from the
' caller or from the service. Build binds the result through a BindingSource. The
' UpdateLookupFromld overloads and LookupBuilderBase.UpdateGridLookup instead apply a ready
' ListData and replace any existing columns.
Imports System.Windows.Forms
Imports CodeEx.Extensions
Public Class LookupBuilder
    ''' <summary>
    ''' Service that GetList uses to fetch lists for non-enum property types; only the constructor
    ''' sets it.
    ''' </summary>
    Protected _objaordegetter As CR.Serv.IGetAllerByName
    Public Sub New(ByVal objaordegetter As CR.Serv.IGetAllerByName)
        Me._objaordegetter = objaordegetter


    End Sub
    ''' <summary>
    ''' Overridable hook: the default hands the display object to the service and returns its
    ''' result, so subclasses can change where lists come from.
    ''' </summary>
    Protected Overridable Function GetList(ByVal prop As String, ByVal obj As GPI.IDisplayFieldObject, ByVal byindex As Boolean) As System.Collections.IList

        Return Me._objaordegetter.GetAllByOrderFromObj(obj)
    End Function
    ''' <summary>
    ''' Wrapper for the last type handled; Build sets it, and CreateLO sets it again from its stype
    ''' argument on every call.
    ''' </summary>
    Private _ph As CodeEx.STypes.TDWrapper
    ''' <summary>
    ''' A supplied lst is bound as is, without calling the service; extras names additional member
    ''' columns shown after the display column.
    ''' </summary>
    Public Function Build(Of t)(ByVal rel As DevExpress.XtraEditors.LookUpEdit, ByVal sprop As String, Optional ByVal lst As System.Collections.IList = Nothing, Optional ByVal byindex As Boolean = False, Optional ByVal extras As List(Of String) = Nothing) As ListandObj

        Dim bs As New BindingSource
        _ph = CodeEx.STypes.Discover.GetWrapper(Of t)()
        Dim lo As ListandObj = CreateLO(GetType(t), sprop, lst, byindex)
        bs.DataSource = lo.Lst
        rel.Properties.DataSource = bs
        rel.Properties.DisplayMember = lo.NameProperty
        Dim lci As DevExpress.XtraEditors.Controls.LookUpColumnInfo

        ' Columns are added only when the editor has none, so columns already defined on it are
        ' kept and repeated calls don't append duplicates.
        If rel.Properties.Columns.Count = 0 Then
            Dim naa() As DevExpress.XtraEditors.Controls.LookUpColumnInfo
            If extras Is Nothing Then
                ReDim naa(0)
                lci = New DevExpress.XtraEditors.Controls.LookUpColumnInfo(lo.NameProperty, lo.Caption, 5, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)
                naa(0) = lci
            Else
                ' ReDim gives extras.Count + 1 slots: index 0 holds the display column and the
                ' extras fill from 1 on, so two extras give naa(0) to naa(2).
                ReDim naa(extras.Count)
                lci = New DevExpress.XtraEditors.Controls.LookUpColumnInfo(lo.NameProperty, lo.Caption, 5, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)
                naa(0) = lci
                Dim index = 1
                For Each s In extras
                    lci = New DevExpress.XtraEditors.Controls.LookUpColumnInfo(s, "", 5, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Default)
                    naa(index) = lci
                    index += 1
                Next
            End If
            rel.Properties.Columns.AddRange(naa)
        End If
        ' The popup shows at most 20 rows: 35 items give 20 rows, while 4 items give 4.
        rel.Properties.DropDownRows = Math.Min(lo.Lst.Count, 20)
        rel.Properties.ShowFooter = False

        rel.Properties.ShowHeader = False
        ' An empty ValueMember leaves the editor's current value member unchanged.
        If lo.ValueMember <> "" Then
            rel.Properties.ValueMember = lo.ValueMember
        End If
        Return lo

    End Function
    Friend Function CreateLO(ByVal stype As Type, ByVal sprop As String, ByVal lst As System.Collections.IList, ByVal byindex As Boolean) As ListandObj
        _ph = CodeEx.STypes.Discover.GetWrapper(stype)
        Dim pt As Type = _ph.PD(sprop).PropertyType
        Dim lo As New ListandObj
        ' Only types whose direct base is System.Enum take this branch; a Nullable enum has
        ' ValueType as its base and goes to the other branch.
        If pt.BaseType Is GetType(System.Enum) Then
            lo.CreateWrappers(pt, System.Enum.GetValues(pt))


        Else
            ' Activator needs a public parameterless constructor on pt, and the cast throws if the
            ' instance is not a GPI.IDisplayFieldObject.
            lo.NameObj = CType(Activator.CreateInstance(pt), GPI.IDisplayFieldObject)

            ' A caller-supplied list wins over the service; GetList runs only when lst is Nothing.
            If lst Is Nothing Then
                lo.Lst = GetList(sprop, lo.NameObj, byindex)
            Else
                lo.Lst = lst
            End If
        End If
        Return lo
    End Function
    ''' <summary>
    ''' ld must not be Nothing, because its list's Count sizes the popup; unlike Build, this clears
    ''' the existing columns and adds one column captioned with the display member.
    ''' </summary>
    Public Shared Sub UpdateLookupFromld(ByVal ld As EditorBuilder.ListData, ByVal rel As DevExpress.XtraEditors.LookUpEdit)
        Dim xBindingSource As New BindingSource
        xBindingSource.DataSource = ld.Lst
        rel.Properties.DataSource = xBindingSource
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
    ''' <summary>
    ''' Same steps as the LookUpEdit overload, applied to a repository item that configures in-place
    ''' editors.
    ''' </summary>
    Public Shared Sub UpdateLookupFromld(ByVal ld As EditorBuilder.ListData, ByVal rel As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit)
        Dim xBindingSource As New BindingSource
        xBindingSource.DataSource = ld.Lst
        rel.DataSource = xBindingSource
        rel.DisplayMember = ld.DisplayMember
        rel.Columns.Clear()
        rel.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(ld.DisplayMember, ld.DisplayMember, 5, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)})
        rel.DropDownRows = Math.Min(ld.Lst.Count, 20)
        rel.ShowFooter = False
        rel.ShowHeader = False
        If ld.ValueMember <> "" Then
            rel.ValueMember = ld.ValueMember
        End If
    End Sub

  
End Class

''' <summary>
''' Base for builders tied to a single LookUpEdit: a subclass supplies the list data, and
''' Updatelookup applies it.
''' </summary>
Public MustInherit Class LookupBuilderBase
    Protected _le As DevExpress.XtraEditors.LookUpEdit
    Public MustOverride Function getListData() As EditorBuilder.ListData
    Public Sub New(ByVal rel As DevExpress.XtraEditors.LookUpEdit)
        _le = rel
    End Sub
    ''' <summary>
    ''' Field name of the editor's EditValue binding, or an empty string when there is no such
    ''' binding.
    ''' </summary>
    Protected ReadOnly Property FieldName As String
        Get
            For Each bnd As Binding In _le.DataBindings
                If bnd.PropertyName = "EditValue" Then
                    Return bnd.BindingMemberInfo.BindingField
                End If
            Next
            Return ""
        End Get
    End Property
    Public Overridable Sub Updatelookup()
        Dim ld As EditorBuilder.ListData = getListData()
        UpdateGridLookup(_le, ld)
    End Sub
    ''' <summary>
    ''' A Nothing ld leaves the editor untouched; otherwise this matches UpdateLookupFromld and also
    ''' lets the popup resize to fit its contents.
    ''' </summary>
    Public Shared Sub UpdateGridLookup(ByVal rel As DevExpress.XtraEditors.LookUpEdit, ByVal ld As EditorBuilder.ListData)
        If ld IsNot Nothing Then
            Dim xBindingSource As New BindingSource
            xBindingSource.DataSource = ld.Lst
            rel.Properties.DataSource = xBindingSource
            rel.Properties.DisplayMember = ld.DisplayMember
            rel.Properties.Columns.Clear()
            rel.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(ld.DisplayMember, ld.DisplayMember, 5, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)})
            rel.Properties.DropDownRows = Math.Min(ld.Lst.Count, 20)
            rel.Properties.ShowFooter = False
            rel.Properties.ShowHeader = False
            rel.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            If ld.ValueMember <> "" Then
                rel.Properties.ValueMember = ld.ValueMember
            End If
        End If
    End Sub
End Class
