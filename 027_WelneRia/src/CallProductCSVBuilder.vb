' Writes the product sold CSV straight from the report's CallProducts result list, without the
' base cross-tab layout: the list is sorted, the shared header is written, then each product's CSV
' text follows in sorted order.
Imports WelneRia.DataSourceObjects

Public Class CallProductCSVBuilder
    Implements Messaging.CSVAttachmentCreator.ICSVCreator

    Protected ri As ReportInfoRI
    Protected lst As List(Of DataSourceObjects.CallProducts)

    Sub New(ri As ReportInfoRI)

        Me.ri = ri
        Me.lst = ri.ResultList
    End Sub
    Public Function GetCSVString() As String Implements Messaging.CSVAttachmentCreator.ICSVCreator.GetCSVString
        lst.Sort()
        Dim sortcc As DataSourceObjects.CallProducts = Nothing
        Dim myStringBuilder As String = ""
        myStringBuilder = DataSourceObjects.CallProducts.ag.GetCSVHeader
        For Each cp As DataSourceObjects.CallProducts In lst
            ' A line break goes in only between neighbours that are not Equal, so sorted items A,
            ' A, B give header, A, A, break, B.
            If sortcc Is Nothing Then
            Else
                If sortcc.Equals(cp) Then
                Else
                    myStringBuilder &= vbCrLf
                End If
            End If
            myStringBuilder &= cp.GetCSV
            sortcc = cp
        Next

        Return myStringBuilder

    End Function
End Class
