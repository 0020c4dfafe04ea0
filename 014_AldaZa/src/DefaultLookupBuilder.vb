' Fills the lookup editors of a grid view's columns with item lists chosen by the type of the
' matching property of T. UpdateLookups walks the columns, and for each lookup editor UpdateLookup
' asks CreateLO for a ListandObj, then binds its list and copies its display member, caption and
' value member onto the editor and column. CreateLO first offers the work to the overridable
' UpdateLO hook. Only when that hook leaves the flag False does it build enum wrappers or fetch
' objects through GetList and the service given to the constructor.
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid
Imports DevExpress.XtraEditors.Repository
Imports CodeEx.STypes
Imports DevExpress.XtraEditors.Controls
Imports System.Linq
Imports DevExpress.XtraGrid.Views.Layout
Imports GPI
Imports CR.Serv
Imports DevExpress.Utils

Public Class DefaultLookupBuilder(Of T As Gpi.IPK)
    Inherits IGridLookUpBuilder

    ''' <summary>
    ''' Read only by GetList, which casts it to IGetAllerByName; the parameterless constructor
    ''' leaves it unset.
    ''' </summary>
    Private _objaordegetter As IService(Of T)
    Dim _ph As TDWrapper = Discover.GetWrapper(Of T)()

    Private Class EditLookupBs
        Friend el As RepositoryItemLookUpEdit
        Friend bs As New BindingSource
        Sub New(ByVal el As RepositoryItemLookUpEdit,
        ByVal bs As BindingSource)
            Me.el = el
            Me.bs = bs
        End Sub
    End Class

    Sub New()
    End Sub
    Sub New(ByVal objaordegetter As IService(Of T))
        _objaordegetter = objaordegetter
    End Sub

    Public Sub UpdateLookups(ByVal frm As System.Windows.Forms.Form, ByVal cv As ColumnView, ByVal grid As GridControl)
        ' Layout is suspended around the whole loop so the form lays out once, after every editor
        ' has been rebound.
        frm.SuspendLayout()
        For Each col As GridColumn In CType(cv.Columns, System.Collections.CollectionBase)
            If col.ColumnEdit IsNot Nothing Then
                Dim rel As RepositoryItemLookUpEdit
                rel = TryCast(col.ColumnEdit, RepositoryItemLookUpEdit)
                If rel IsNot Nothing Then UpdateLookup(rel, col, cv, grid)
            End If
        Next
        frm.ResumeLayout(True)
    End Sub

    Private Sub UpdateLookup(ByVal rel As RepositoryItemLookUpEdit, ByVal col As GridColumn, ByVal cv As ColumnView, ByVal grid As GridControl)
        Dim bs As New BindingSource
        Dim lo = CreateLO(col.FieldName)
        bs.DataSource = lo.Lst
        rel.DataSource = bs
        rel.DisplayMember = lo.NameProperty
        If rel.Columns.Count = 0 Then
            rel.Columns.AddRange(New LookUpColumnInfo() {New LookUpColumnInfo(lo.NameProperty, lo.Caption, 5, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)})
        End If
        ' Caps the visible drop-down rows at 20: a 35-item list shows 20 rows and scrolls, while a
        ' 7-item list shows 7.
        rel.DropDownRows = Math.Min(lo.Lst.Count, 20)
        rel.ShowFooter = False
        rel.ShowHeader = False

        col.Caption = lo.Caption

        ' When the ListandObj gives no value member, the editor keeps the one it already had.
        If lo.ValueMember <> "" Then
            rel.ValueMember = lo.ValueMember
        End If
    End Sub

    Friend Overridable Function GetValueMember(Of t)(ByVal sprop As String) As String
    End Function
    Friend Overridable Function CreateLO(ByVal sprop As String) As ListandObj
        Dim pt = _ph.PD(sprop).PropertyType
        Dim lo As New ListandObj
        Dim bisupdated As Boolean
        UpdateLO(sprop, lo, bisupdated)
        If Not bisupdated Then
            If pt.BaseType Is GetType(System.Enum) Then
                lo.CreateWrappers(pt, System.Enum.GetValues(pt))
            Else
                ' A property type that is not an enum needs a parameterless constructor and must
                ' implement IDisplayFieldObject, or this line throws.
                lo.NameObj = CType(Activator.CreateInstance(pt), IDisplayFieldObject)
                lo.Lst = GetList(sprop, lo.NameObj)
            End If
        End If
        Return lo
    End Function

    Protected Overridable Sub UpdateLO(ByVal sprop As String, ByVal lo As ListandObj, ByRef bisupdated As Boolean)
    End Sub

    Protected Overridable Function GetList(ByVal prop As String, ByVal obj As IDisplayFieldObject) As System.Collections.IList
        Return CType(_objaordegetter, IGetAllerByName).GetAllByOrderFromObj(obj)
    End Function

    Public Sub resize()


    End Sub
End Class
