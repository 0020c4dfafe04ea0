Namespace Properties
    ''' <summary>
    ''' Names the record properties an edit layout shows, so a save can write only those columns.
    ''' </summary>
    Public Class PropertListGetter
        ''' <summary>
        ''' The field bound to EditValue of each editor in the layout, in control order, each once.
        ''' </summary>
        Public Shared Function GetList(lc As DevExpress.XtraLayout.LayoutControl) As List(Of String)
            Dim lst As New List(Of String)
            For Each ctl As Control In lc.Controls
                Dim sprop As String = EditorBuilder.GetEditPropertyName(ctl)
                If sprop <> "" AndAlso Not lst.Contains(sprop) Then lst.Add(sprop)
            Next
            Return lst
        End Function
    End Class
End Namespace
