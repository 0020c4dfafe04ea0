' Binds repository lookup editors, as used inside grids, to a list with a single display column.
' The list comes either from the caller with a display member or from the ListData that
' EditorBuilder creates from a type and a service, and both paths end in the private
' UpdateGridLookup.
Imports System.Windows.Forms
Public Class ReLookUpBuilder
    Public Sub New()
    End Sub
    Public Shared Sub BuildFromList(ByVal stype As Type, ByVal le As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit, ByVal ctparent As DevExpress.XtraBars.BarEditItem, ByVal lst As System.Collections.IList)
    End Sub
    ''' <summary>
    ''' The display member names both the shown member and the caption of the single column.
    ''' </summary>
    Public Shared Sub CreateFromlist(ByVal rel As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit, ByVal lst As System.Collections.IList, ByVal displaymember As String)
        Dim ld As New EditorBuilder.ListData()
        ld.Lst = lst
        ld.DisplayMember = displaymember
        UpdateGridLookup(rel, ld)
    End Sub
    ''' <summary>
    ''' When CreateListData returns Nothing, UpdateGridLookup leaves rel unchanged.
    ''' </summary>
    Public Shared Sub CreateFromropertyType(ByVal rel As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit, ByVal stype As Type, ByVal service As CR.Serv.IGetAllerByName)
        Dim ld As EditorBuilder.ListData = EditorBuilder.ListData.CreateListData(stype, service)
        UpdateGridLookup(rel, ld)
    End Sub
    Private Shared Sub UpdateGridLookup(ByVal rel As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit, ByVal ld As EditorBuilder.ListData)
        If ld IsNot Nothing Then
            Dim xBindingSource As New BindingSource
            xBindingSource.DataSource = ld.Lst
            rel.DataSource = xBindingSource
            rel.DisplayMember = ld.DisplayMember
            rel.Columns.Clear()
            rel.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(ld.DisplayMember, ld.DisplayMember, 5, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)})
            ' Row count is capped at 20, so a list of 50 items opens with 20 rows.
            rel.DropDownRows = Math.Min(ld.Lst.Count, 20)
            rel.ShowFooter = False
            rel.ShowHeader = False
            rel.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            ' An empty ValueMember keeps rel's existing value member.
            If ld.ValueMember <> "" Then
                rel.ValueMember = ld.ValueMember
            End If
        End If
    End Sub
End Class
