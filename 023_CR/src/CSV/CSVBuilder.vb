Namespace CSV
''' <summary>
''' Builds CSV text from a list: the Columns line first, then one CSV line per item, each line
''' ending in CR LF. The header comes from a new t, so an empty list still gives the header.
''' </summary>
Public Class CSVBuilder(Of t As {ICSVObject, New})
    Protected _lst As List(Of t)

    Public Sub New(lst As List(Of t))
        _lst = lst
    End Sub

    Public Overridable Function GetCsvstring() As String
        Dim sb As New Text.StringBuilder
        sb.Append(New t().Columns & vbCrLf)
        If _lst IsNot Nothing Then
            For Each itm As t In _lst
                sb.Append(itm.CSV & vbCrLf)
            Next
        End If
        Return sb.ToString
    End Function
End Class
End Namespace
