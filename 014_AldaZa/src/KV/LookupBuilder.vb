' Applies a ListData to a DevExpress lookup, either a standalone LookUpEdit or a grid repository
' item. It sets up a single display column, hides the header and footer, and sizes the drop-down
' to the list.
Imports DevExpress.XtraEditors
Imports System.Windows.Forms
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils
Namespace KV
	Public Class LookupBuilder
		Public Shared Sub UpdateLookupFromld(ByVal ld As EditorBuilder.ListData, ByVal rel As LookUpEdit)
			' The list is wrapped in a new BindingSource each time, so earlier bindings on the
			' editor are replaced.
			Dim bs As New BindingSource
			bs.DataSource = ld.Lst
			rel.Properties.DataSource = bs
			rel.Properties.DisplayMember = ld.DisplayMember
			rel.Properties.Columns.Clear()
			rel.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(ld.DisplayMember, ld.DisplayMember, 5, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)})
			' Shows at most 20 rows before scrolling: a 35-item list gives 20 rows and a 3-item
			' list gives 3. An empty list gives 0.
			rel.Properties.DropDownRows = Math.Min(ld.Lst.Count, 20)
			rel.Properties.ShowFooter = False
			rel.Properties.ShowHeader = False
			' An empty or Nothing ValueMember (VB treats Nothing as equal to "") leaves the
			' editor's existing value member unchanged.
			If (ld.ValueMember <> "") Then
				rel.Properties.ValueMember = ld.ValueMember
			End If

		End Sub
		Public Shared Sub UpdateLookupFromld(ByVal ld As EditorBuilder.ListData, ByVal rel As RepositoryItemLookUpEdit)
			Dim bs As New BindingSource
			bs.DataSource = ld.Lst
			rel.DataSource = bs
			rel.DisplayMember = ld.DisplayMember
			rel.Columns.Clear()
			rel.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(ld.DisplayMember, ld.DisplayMember, 5, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near)})
			rel.DropDownRows = Math.Min(ld.Lst.Count, 20)
			rel.ShowFooter = False
			rel.ShowHeader = False
			If (ld.ValueMember <> "") Then
				rel.ValueMember = ld.ValueMember
			End If

		End Sub
	End Class
End Namespace
