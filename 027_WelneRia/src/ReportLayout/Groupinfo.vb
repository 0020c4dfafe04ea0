' Builds DevExpress report bands for one grouping level or for the whole report. GroupInfo turns a
' field into a group header band, with a caption bound to that field and one summary label per
' column, and into a group footer band of summed values. Both bands are laid out from the shared
' list of Summarylinfo objects, which carry each column's position and create their own labels.
' ReportFooter reuses the same steps and overrides the hooks for position, colors, band type,
' summary scope and total text to produce a single report-wide footer.
Imports DevExpress.XtraReports.UI
Imports System.Drawing
Imports System.Windows.Forms


Namespace ReportLayout


' ---------------------------------------------------------------------------------------------------------------------------------------------
Public Class GroupInfo
    Public FieldName As String
    Public Header As New GroupHeaderBand
    Public gf As GroupField
    ''' <summary>
    ''' Assigned by CreateBand; CreateFooter adds its controls here after calling it.
    ''' </summary>
    Public Footer As Band
    ''' <summary>
    ''' Nesting depth of this group. It drives LeftPos, and only depth 0 gets a footer caption.
    ''' </summary>
    Friend Index As Integer
    Protected _parent As LayoutBuilder
    Private _col As LayoutBuilder.RptColumn
    ''' <summary>
    ''' When False, CreateBandWithsummary adds only the caption label, with no summaries and no
    ''' total text.
    ''' </summary>
    Friend ShowTotals As Boolean = True

    Public Sub New(ByVal fieldname As String, ByVal parent As LayoutBuilder)
        Me.FieldName = fieldname
        _parent = parent
        ' CreateLeftText and CreateFooterTotal read _col, so in this class they need a column to
        ' be found for the field.
        _col = _parent.GetColumn(fieldname)
        If _col Is Nothing Then
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Indents each nesting level by 15 units, e.g. Index 0 gives 7 and Index 2 gives 37.
    ''' </summary>
    Friend Overridable ReadOnly Property LeftPos As Integer
        Get
            Return Index * 15 + 7
        End Get
    End Property

    ''' <summary>
    ''' Groups rows ascending on FieldName, adds the band to the report, then fills it with the
    ''' caption and summaries.
    ''' </summary>
    Public Sub CreateHeader(ByVal rptwid As Integer, ByVal rpt As XtraReport, ByVal bindingsource As BindingSource, ByVal lst As List(Of LayoutBuilder.Summarylinfo))
        With Header
            .GroupFields.Add(New GroupField(FieldName) With {.SortOrder = DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending})
            rpt.Bands.Add(Header)
            CreateBandWithsummary(rptwid, Header, bindingsource, lst)
        End With
    End Sub

    ''' <summary>
    ''' The caption label is made first because its height sizes the summary labels and the total
    ''' text. The band then takes the caption's height, 30 for a group and 35 for the report footer.
    ''' </summary>
    Protected Sub CreateBandWithsummary(ByVal rptwid As Integer, ByVal bnd As Band, ByVal bindingsource As BindingSource, ByVal lst As List(Of LayoutBuilder.Summarylinfo))

        Dim lbl = CreateLeftText(rptwid, bindingsource)

        If ShowTotals Then CreateSummaryInfo(bnd, bindingsource, lst, lbl.HeightF)
        If ShowTotals Then CreateTotalBeforeFirstSummary(bnd, lst, lbl.HeightF)

        bnd.Controls.Add(lbl)
        bnd.HeightF = lbl.HeightF

        bnd.KeepTogether = True
    End Sub

    Protected Overridable Function TotalText(ByVal si As LayoutBuilder.Summarylinfo) As String
        Return si.Header
    End Function

    ''' <summary>
    ''' Returns Nothing for an empty list, so CreateTotalBeforeFirstSummary adds nothing.
    ''' </summary>
    Protected Function GetFirstSI(ByVal lst As List(Of LayoutBuilder.Summarylinfo)) As LayoutBuilder.Summarylinfo
        If lst.Count > 0 Then
            Return lst(0)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Binds to the group column with the format "Header: {0}". The label spans from LeftPos to the
    ''' report width, so with rptwid 700 and Index 1 it starts at 22 and is 678 wide.
    ''' </summary>
    Protected Overridable Function CreateLeftText(ByVal rptwid As Integer, ByVal bindingsource As BindingSource) As XRLabel
        Dim lbl As New XRLabel
        lbl.DataBindings.Add("Text", bindingsource, _col.FieldName, _col.Header & ": {0}")
        With lbl
            .TopF = 0
            .WidthF = rptwid - LeftPos
            .LeftF = LeftPos
            .Font = LayoutBuilder.GridFontBold
            .HeightF = 30
            .TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
            .BackColor = LayoutBuilder.COLBACKLIGHT
            .ForeColor = LayoutBuilder.COTEXTDARKISH
            .Padding = New DevExpress.XtraPrinting.PaddingInfo(1, 0, 0, 0)
        End With
        Return lbl
    End Function


    ''' <summary>
    ''' Only the outermost group (Index 0) gets a "{value} Total" caption. Deeper levels return
    ''' Nothing, and CreateFooter then skips the caption.
    ''' </summary>
    Protected Overridable Function CreateFooterTotal(ByVal bindingsource As BindingSource) As XRLabel
        If Index = 0 Then

            Dim lbt As New XRLabel
            With lbt
                .BackColor = BackColor()
                .DataBindings.Add("Text", bindingsource, _col.FieldName, " {0} Total")
                .ForeColor = LayoutBuilder.COTEXTDARKISH
                .Font = LayoutBuilder.GridFontBold
            End With
            Return lbt
        End If
        Return Nothing
    End Function


    ''' <summary>
    ''' Stores the new band in Footer as well as returning it, since CreateFooter writes to Footer
    ''' directly.
    ''' </summary>
    Protected Overridable Function CreateBand() As Band
        Footer = New GroupFooterBand With {.KeepTogether = True, .HeightF = 41}
        Return Footer
    End Function


    Protected Overridable Function BackColor() As System.Drawing.Color
        Return LayoutBuilder.COLGROUPFOOTER
    End Function

    ''' <summary>
    ''' Sets the scope of the summaries: each group here, and the whole report in ReportFooter.
    ''' </summary>
    Protected Overridable Function GetSummaryRunning() As SummaryRunning
        Return SummaryRunning.Group
    End Function

    ''' <summary>
    ''' Each Summarylinfo adds its own label to the band at the given height, using the scope from
    ''' GetSummaryRunning.
    ''' </summary>
    Protected Sub CreateSummaryInfo(ByVal band As Band, ByVal bindingsource As BindingSource, ByVal lst As List(Of LayoutBuilder.Summarylinfo), ByVal heightf As Single)
        Dim colfunc As SummaryFunc = SummaryFunc.Sum

        Dim index As Integer = 0
        For Each cs As LayoutBuilder.Summarylinfo In lst
            cs.CreateLabel(band, bindingsource, heightf, GetSummaryRunning)
        Next
    End Sub


    ''' <summary>
    ''' Adds the footer band to the report, then an optional caption at LeftPos, then one bordered
    ''' label per Summarylinfo. Each label sits under its column at cs.Leftf with cs.Widthf and sums
    ''' cs.FieldName over the current scope.
    ''' </summary>
    Public Overridable Sub CreateFooter(ByVal rptwid As Integer, ByVal rpt As XtraReport, ByVal bindingsource As BindingSource, ByVal lst As List(Of LayoutBuilder.Summarylinfo))

        Dim bnd As Band = CreateBand()
        rpt.Bands.Add(bnd)
        Footer.BackColor = BackColor()

        Dim index As Integer = 0
        Dim xf As XRLabel

        Dim lbt As XRLabel
        Dim colfunc As SummaryFunc = SummaryFunc.Sum

        xf = CreateFooterTotal(bindingsource)
        If xf IsNot Nothing Then
            With xf
                .WidthF = 150
                .TopF = 3
                .TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
                .HeightF = 25
                .LeftF = LeftPos
            End With
            Footer.Controls.Add(xf)
        End If


        For Each cs As LayoutBuilder.Summarylinfo In lst
            xf = New XRLabel
            Footer.Controls.Add(xf)
            xf.Summary.Func = SummaryFunc.Sum
            xf.Summary.Func = colfunc
            xf.Summary.Running = GetSummaryRunning()
            xf.Summary.FormatString = ""

            xf.TopF = 3
            xf.LeftF = cs.Leftf
            xf.AutoWidth = False
            xf.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
            xf.WidthF = cs.Widthf
            xf.Font = LayoutBuilder.GridFont
            xf.DataBindings.Add("Text", bindingsource, cs.FieldName)
            xf.BackColor = Color.White
            xf.HeightF = 25
            xf.Borders = DevExpress.XtraPrinting.BorderSide.All
            xf.BorderWidth = 1
            xf.BorderColor = Color.DarkGray
            xf.WordWrap = False

            index += 1
        Next

        ' Footer leftside
        lbt = New XRLabel
        lbt.TopF = 0
        lbt.LeftF = LeftPos
        lbt.WidthF = rptwid - LeftPos
        lbt.BackColor = BackColor()
        lbt.HeightF = 31
        lbt.ForeColor = LayoutBuilder.COTEXTDARKISH
        ' System.Drawing fonts cannot be changed once made, so the grid font is copied into
        ' FontData, made bold, and rebuilt as a new Font.
        Dim fd As New FontData(LayoutBuilder.GridFont)
        fd.style = FontStyle.Bold
        lbt.Font = fd.GetFont
        lbt.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Footer.Controls.Add(lbt)

        Footer.Controls.Add(lbt)
    End Sub

    ''' <summary>
    ''' Puts right-aligned total text just left of the first summary column with a 5-unit gap, inset
    ''' top and bottom by TopBottomMargin. With Leftf 400, width 95, heightf 30 and margin 3, it
    ''' sits at left 300 and top 3, and is 24 high.
    ''' </summary>
    Protected Sub CreateTotalBeforeFirstSummary(ByVal band As Band, ByVal lst As List(Of LayoutBuilder.Summarylinfo), ByVal heightf As Single)
        Dim si As LayoutBuilder.Summarylinfo = GetFirstSI(lst)
        If si Is Nothing Then
            Exit Sub
        End If
        Dim tb As New XRLabel
        tb.TopF = si.TopBottomMargin
        tb.LeftF = si.Leftf - TotalTextWidth() - 5
        tb.HeightF = heightf - (si.TopBottomMargin * 2)
        tb.WidthF = TotalTextWidth()
        tb.Font = LayoutBuilder.GridFontBold
        tb.Text = TotalText(si)
        tb.LeftF = si.Leftf - tb.WidthF - 5
        tb.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        tb.BackColor = BackColor()
        tb.ForeColor = LayoutBuilder.COTEXTDARKISH
        tb.WordWrap = False
        band.Controls.Add(tb)
    End Sub

    ''' <summary>
    ''' Width reserved for the total text; ReportFooter narrows it to 80.
    ''' </summary>
    Protected Overridable Function TotalTextWidth() As Single
        Return 95
    End Function

    ''' <summary>
    ''' Holds a font's settings as fields that can be changed, so that GetFont can build a new font
    ''' from them.
    ''' </summary>
    Public Class FontData
        Public Name As String
        Public size As Single
        Public style As FontStyle
        Public Unit As GraphicsUnit
        Public Charset As Byte

        Sub New(ByVal ft As Font)
            Name = ft.Name
            size = ft.Size
            style = ft.Style
            Unit = ft.Unit
            Charset = ft.GdiCharSet
        End Sub

        Function GetFont() As Font
            Return New Font(Name, size, style, Unit, Charset)
        End Function
    End Class
End Class

' ---------------------------------------------------------------------------------------------------------------------------------------------
Public Class ReportFooter
    Inherits GroupInfo

    ''' <summary>
    ''' Takes no grouping field; the overridden CreateLeftText and CreateFooterTotal do not read the
    ''' column.
    ''' </summary>
    Public Sub New(ByVal parent As LayoutBuilder)
        MyBase.New(Nothing, parent)
    End Sub

    ''' <summary>
    ''' Fixed small margin, since the report footer is not nested under any group.
    ''' </summary>
    Friend Overrides ReadOnly Property LeftPos As Integer
        Get
            Return 2
        End Get
    End Property

    ''' <summary>
    ''' Instead of the group footer layout, builds the header-style layout (caption, summaries from
    ''' each Summarylinfo, total text) inside a ReportFooterBand, with summaries over the whole
    ''' report.
    ''' </summary>
    Public Overrides Sub CreateFooter(ByVal rptwid As Integer, ByVal rpt As XtraReport, ByVal bindingsource As BindingSource, ByVal lst As List(Of LayoutBuilder.Summarylinfo))
        Dim bnd As Band = CreateBand()
        rpt.Bands.Add(bnd)
        bnd.BackColor = BackColor()
        CreateBandWithsummary(rptwid, bnd, bindingsource, lst)
    End Sub

    ''' <summary>
    ''' Unbound caption with no field value, 35 high. CreateBandWithsummary copies that height to
    ''' the band, replacing the 41 set in CreateBand.
    ''' </summary>
    Protected Overrides Function CreateLeftText(ByVal rptwid As Integer, ByVal bindingsource As BindingSource) As XRLabel
        Dim lbl As New XRLabel
        With lbl
            .TopF = 0
            .WidthF = rptwid - LeftPos
            .LeftF = LeftPos
            .Font = LayoutBuilder.GridFontBold
            .HeightF = 35
            .TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
            .BackColor = BackColor()
            .ForeColor = LayoutBuilder.COTEXTDARKISH
            .Padding = New DevExpress.XtraPrinting.PaddingInfo(1, 0, 0, 0)
        End With
        Return lbl
    End Function

    Protected Overrides Function CreateFooterTotal(ByVal bindingsource As BindingSource) As XRLabel
        Dim lbt As New XRLabel
        With lbt
            .BackColor = BackColor()
            .Text = " Report Total"
            .ForeColor = LayoutBuilder.COTEXTDARKISH
            .Font = LayoutBuilder.GridFontBold
        End With
        Return lbt
    End Function

    Protected Overrides Function BackColor() As Color
        Return LayoutBuilder.COLREPORTFOOTER
    End Function

    ''' <summary>
    ''' A ReportFooterBand prints once after all groups, rather than after each group.
    ''' </summary>
    Protected Overrides Function CreateBand() As Band
        Footer = New ReportFooterBand() With {.KeepTogether = True, .HeightF = 41}
        Return Footer
    End Function

    Protected Overrides Function GetSummaryRunning() As SummaryRunning
        Return SummaryRunning.Report
    End Function

    ''' <summary>
    ''' Gives the same fixed text for every column, whatever its header.
    ''' </summary>
    Protected Overrides Function TotalText(ByVal si As LayoutBuilder.Summarylinfo) As String
        Return " Report Total"
    End Function

    Protected Overrides Function TotalTextWidth() As Single
        Return 80
    End Function

End Class

End Namespace
