Imports DevExpress.XtraReports.UI

''' <summary>
''' Parts of the plain report layouts in this folder: labels that show a field of the current row,
''' bands holding them, and a chart with the three titles the makers fill.
''' </summary>
Friend Module PlainLayout

    Friend Function Label(name As String, Optional field As String = "") As XRLabel
        Dim l As New XRLabel With {.Name = name}
        If field <> "" Then l.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "Text", "[" & field & "]"))
        Return l
    End Function

    Friend Function NewBand(Of b As {Band, New})(name As String, ParamArray ctls() As XRControl) As b
        Dim bd As New b With {.Name = name}
        bd.Controls.AddRange(ctls)
        Return bd
    End Function

    ''' <summary>
    ''' An XY chart with three titles: report name, date range and filter.
    ''' </summary>
    Friend Function Chart(name As String) As XRChart
        Dim c As New XRChart With {.Name = name, .Diagram = New DevExpress.XtraCharts.XYDiagram()}
        c.Titles.AddRange({New DevExpress.XtraCharts.ChartTitle(), New DevExpress.XtraCharts.ChartTitle(), New DevExpress.XtraCharts.ChartTitle()})
        Return c
    End Function

    ''' <summary>
    ''' A two-cell table row: a name and a value.
    ''' </summary>
    Friend Function TwoCellRow(name As String, Optional valueField As String = "") As XRTableRow
        Dim r As New XRTableRow With {.Name = name}
        Dim c2 As New XRTableCell With {.Weight = 2}
        If valueField <> "" Then c2.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "Text", "[" & valueField & "]"))
        r.Cells.AddRange({New XRTableCell With {.Weight = 1}, c2})
        Return r
    End Function
End Module
