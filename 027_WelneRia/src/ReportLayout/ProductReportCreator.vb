' Lays out the product call report. It registers columns named by CallProducts properties and adds
' one group per name from the aggregator's group list. With details on, it builds headers, detail
' rows, group headers and a footer that sums the call count. With details off, it stretches the
' chart over a landscape page. It also renders the sorted results as CSV using the same column
' list.
Imports WelneRia.DataSourceObjects

Namespace ReportLayout
Public Class ProductReportCreator
    Inherits LayoutCreator(Of rptProduct)

    Public Sub New(rptr As rptProduct, ri As ReportInfoRI)
        MyBase.New(rptr, ri)
    End Sub

    Public Overrides Sub BuildGroupandDetails()
        Dim p = DataSourceObjects.CallProducts.Prop
        Dim InterColumnSpacer As Integer = 2
        Dim c = rb.AddColumns(p.DateString, 120, "Date Time")
        c = rb.AddColumns(p.Member_Name, 160, "Member")
        c = rb.AddColumns(p.MemberId, 90)
        c = rb.AddColumns(p.Product, 120)
        c = rb.AddColumns(p.Tier, 100)
        c = rb.AddColumns(p.Zone, 100)

        ' The call count column keeps its width but shows neither a header nor detail text; its
        ' values appear only through the summary labels.
        c = rb.AddColumns(p.CallCount, 100, "Call Count")
        c.Hideheader = True
        c.HeaderOrientation = Column.Orientation.Right
        c.FieldOrientation = Column.Orientation.Right
        c.TextVisible = False

        Dim grpnames = DataSourceObjects.CallProducts.ag.GetGroupNameLst
        Dim grp1 As GroupInfo
        ' Groups are added in reverse order of the name list, and each keeps its original position
        ' in Index. With names A and B, B is added first with Index 1, then A with Index 0.
        For k As Integer = grpnames.Count - 1 To 0 Step -1
            Dim gname = grpnames(k)
            grp1 = rb.AddGroup(gname)
            grp1.Index = k
            InterColumnSpacer += 10
        Next

        ' Headers and details run first because they fix the column widths. The summary is
        ' registered before BuildGroups and the footer, since both read the summary list.
        If _ri.ShowDetails Then
            rb.BuildPageHeaders(rpt.PageHeader)
            rb.BuildDetails(rpt.CallProductBindingSource, rpt.Detail)
            rb.AddSummaryInfo(p.CallCount)
            rb.BuildGroups(rpt.CallProductBindingSource)
            rb.BuidReportFooter(rpt.CallProductBindingSource)
        Else
            rpt.Landscape = True
            rpt.XrChart2.LeftF = 20
            ' The chart starts 20 units in and is 40 narrower than the printable width, leaving 20
            ' on each side.
            rpt.XrChart2.WidthF = rpt.PageWidth - rpt.Margins.Left - rpt.Margins.Right - 40
            rpt.ReportHeader.HeightF = rpt.PageHeight - rpt.Margins.Top - rpt.Margins.Bottom - 20
            rpt.XrChart2.HeightF = rpt.ReportHeader.HeightF - rpt.XrChart2.TopF - 20
            If Not (rpt.Detail Is Nothing) Then
                rpt.Detail.HeightF = 0
            End If
        End If

    End Sub

    Public Overrides Function GetCSVString() As String
        Dim lastProdCalls As CallProducts = Nothing
        'make sure objects have list of properties or fields wanted.
        Dim lst = CType(_ri.ResultList, List(Of CallProducts))
        CallProducts.ag.PropertyList = rb.ColumnFieldNames

        Dim os = GetCSVHeader()
        ' A line break is written before each record except the first and any record equal to the
        ' one before it.
        For Each prod In lst
            If lastProdCalls Is Nothing Then
            ElseIf lastProdCalls.Equals(prod) Then
            Else
                os &= vbNewLine
            End If
            os &= prod.GetCSV
            lastProdCalls = prod
        Next
        Return os
    End Function

    Protected Overrides Sub SetDataSourceandsort()
        Dim lst = CType(_ri.ResultList, List(Of CallProducts))
        ' Sorts the shared result list in place using CallProducts' default ordering, so the bound
        ' report and GetCSVString see the same order.
        lst.Sort()
        rpt.CallProductBindingSource.DataSource = lst
    End Sub
End Class
End Namespace
