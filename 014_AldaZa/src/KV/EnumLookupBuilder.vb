' Turns an enum type into key/value pair list data and loads it into DevExpress lookup editors.
' The pair's Value is shown to the user and its Key is stored as the edit value.
Namespace KV
	Public Class EnumLookupBuilder


		Private Shared Function CreateEnumKVLD(ByVal stype As Type) As EditorBuilder.ListData
			Dim ld As New EditorBuilder.ListData
			ld.Lst = CR.KV.GetaEnumListofKVPFromType(stype, Nothing)
			ld.DisplayMember = "Value"
			ld.ValueMember = "Key"
			Return ld

		End Function

		Private Shared Function CreateEnumKVLD(Of t)() As EditorBuilder.ListData
			Dim ld As New EditorBuilder.ListData
			Dim ty As Type = GetType(t)
			ld.Lst = CR.KV.GetEnumListofKVP(Of t)()
			ld.DisplayMember = "Value"
			ld.ValueMember = "Key"

			Return ld

		End Function

		''' <summary>
		''' Each call rebuilds the list from the enum type t and replaces the editor's data source
		''' and columns.
		''' </summary>
		Public Shared Sub UpdateLookup(Of t)(ByVal rel As DevExpress.XtraEditors.LookUpEdit)
			Dim ld As EditorBuilder.ListData = EnumLookupBuilder.CreateEnumKVLD(Of t)()
			LookupBuilder.UpdateLookupFromld(ld, rel)
		End Sub
		Public Shared Sub UpdateLookup(Of t)(ByVal rel As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit)
			Dim ld As EditorBuilder.ListData = EnumLookupBuilder.CreateEnumKVLD(Of t)()
			LookupBuilder.UpdateLookupFromld(ld, rel)
		End Sub
	End Class
End Namespace
