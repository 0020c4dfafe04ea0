' Fills DevExpress lookup editors with the members of enum type t, using the list returned by
' CR.KV.GetEnumListofKVP, with Value as the displayed text and Key as the bound value. Both
' UpdateLookup overloads build the same list and pass it to LookupBuilder, one for a standalone
' editor and one for a grid repository item.
Imports Devexpress.XtraGrid
Imports DevExpress.XtraEditors.Repository

Public Class EnumLookupBuilder
  Private Shared Function CreateEnumWrapperLD(Of t)() As EditorBuilder.ListData
    Dim ld = New EditorBuilder.ListData()
    ld.Lst = CR.KV.GetEnumListofKVP(Of t)()
    ld.DisplayMember = "Value"
    ld.ValueMember = "Key"
    Return ld
  End Function


  Public Shared Sub UpdateLookup(Of t)(rel As DevExpress.XtraEditors.LookUpEdit)
    Dim ld As EditorBuilder.ListData = CreateEnumWrapperLD(Of t)()
    LookupBuilder.UpdateLookupFromld(ld, rel)
  End Sub

  Public Shared Sub UpdateLookup(Of t)(rel As RepositoryItemLookUpEdit)

    Dim ld As EditorBuilder.ListData = CreateEnumWrapperLD(Of t)()
    LookupBuilder.UpdateLookupFromld(ld, rel)
  End Sub


End Class
