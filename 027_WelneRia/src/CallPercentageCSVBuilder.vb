''' <summary>
''' Produces the call percentage CSV with two fixed rows, pre-dispatch and dispatch time, instead of
''' grouping items by YHeader.
''' </summary>
Public Class CallPercentageCSVBuilder
    Inherits CSVBuilderBase

    Friend Const PREDISPATCH As String = "Pre Dispatch Time"
    Friend Const DISPATCH As String = "Dispatch Time"

    Sub New(ri As ReportInfoRI, lst As IList)

        MyBase.New(ri, lst)
    End Sub
    Protected Overrides Function GetRowObjectDictionary(dicthi As Dictionary(Of String, HeaderIndex)) As Dictionary(Of String, RowObject)

        Dim d As New Dictionary(Of String, RowObject)


        Dim predisp As New RowObject(PREDISPATCH, 0, dicthi.Count)
        d.Add(PREDISPATCH, predisp)

        Dim dispa As New RowObject(DISPATCH, 0, dicthi.Count)
        d.Add(DISPATCH, dispa)
        ' Every item goes into both rows at its column; because GetString passes the row label to
        ' the item's indexer, one item can give a different cell in each row.
        For Each o As Object In lst
            Dim ics As DataSourceObjects.ICSVString = o
            Dim hi As HeaderIndex = dicthi(ics.XHeader)
            predisp.AddICS(ics, hi)
            dispa.AddICS(ics, hi)
        Next
        Return d
    End Function
End Class
