Imports CR.Serv
Imports DevExpress.XtraEditors

Namespace DevUtilsX.CheckCombos
    ''' <summary>
    ''' Fills editors that are not bound through an EditorBuilder: a checked combo or lookup from an
    ''' enum, or a checked combo from a service's records in display order. A checked combo's value is
    ''' the comma list of the ticked enum numbers or primary keys.
    ''' </summary>
    Public Class CCLookupBuilder
        Public Sub SetEnumDatasource(Of T)(cce As CheckedComboBoxEdit)
            Redesign.FormBuilderBB.SetCCBindingSource(Redesign.FormBuilderBB.GetEnumintListData(GetType(T)), cce)
        End Sub

        Public Sub SetEnumDatasource(Of T)(le As LookUpEdit)
            EnumLookupBuilder.UpdateLookup(Of T)(le)
        End Sub

        Public Sub SetDatasourceFromList(Of T As GPI.IDisplayFieldObject)(cce As CheckedComboBoxEdit, service As IGetAllerByName)
            Redesign.FormBuilderBB.SetCCBindingSource(Redesign.FormBuilderBB.GetListDataForSqlobjCol(GetType(T), service), cce)
        End Sub
    End Class
End Namespace
