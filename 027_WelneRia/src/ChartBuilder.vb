' Builds a DevExpress chart bound to a list, and lets subclasses change it by overriding hook
' methods. CreateChart runs a fixed sequence. It binds the list through a BindingSource and calls
' BuildotherOptions. Then, between BeginInit and EndInit, it runs AfterBeginInit, Updatexydiagram,
' StandardCreate and SetOtherOptions on one XYDiagram. Titles, handlers and series are added
' afterwards. The subclass's GetSeriesData supplies the series-template binding, and the chart and
' binding source stay in protected fields so overrides and event handlers can reach them after
' creation.
Imports DevExpress.XtraCharts

Public MustInherit Class ChartBuilder
    ''' <summary>
    ''' StandardCreate reads this to bind the series template; returning Nothing leaves the template
    ''' unbound.
    ''' </summary>
    Protected MustOverride ReadOnly Property GetSeriesData As SeriesData
    ''' <summary>
    ''' Member names and an optional view for the chart's series template; view is applied only when
    ''' it is not Nothing.
    ''' </summary>
    Public Class SeriesData
        Public SeriesDataMember As String
        Public ArgumentDataMember As String
        Public ValueDataMembersSerializable As String
        Public view As SeriesViewBase

        Public Sub New(ByVal SeriesDataMember As String, ByVal ArgumentDataMember As String, ByVal ValueDataMembersSerializable As String)
            Me.SeriesDataMember = SeriesDataMember
            Me.ArgumentDataMember = ArgumentDataMember
            Me.ValueDataMembersSerializable = ValueDataMembersSerializable
        End Sub

        Public Sub New()
        End Sub
    End Class

    ''' <summary>
    ''' Declared WithEvents so chart_BoundDataChanged follows whichever chart this field holds; each
    ''' CreateChart call replaces it, so the builder tracks only its latest chart.
    ''' </summary>
    Protected WithEvents _chart As ChartControl
    ''' <summary>
    ''' The order below matters: data is bound before initialisation starts, and the diagram
    ''' settings are applied inside the BeginInit/EndInit pair so the chart processes them as one
    ''' batch.
    ''' </summary>
    Public Overridable Function CreateChart(Of T)(ByVal ri As ReportInfoRI, ByVal lst As List(Of T)) As ChartControl
        Dim sd = GetSeriesData
        _chart = New ChartControl()
        _bs = GetBindingSource(_chart, lst)
        Dim xyd1 As New XYDiagram
        ' Runs before StandardCreate reads GetSeriesData, so a series view created here is ready
        ' to be put on the series template.
        BuildotherOptions(_chart)

        BeginInit(_chart, xyd1)
        AfterBeginInit(_chart, xyd1)
        Updatexydiagram(xyd1)
        StandardCreate(Of T)(_chart, xyd1, lst)
        SetOtherOptions(_chart, xyd1)
        EndInit(_chart, xyd1)

        ' Titles, handlers and series are set up only after EndInit, on a fully initialised chart.
        CreateTitles(_chart, ri)
        AddHandlers(_chart)
        InitSeries(_chart)

        Return _chart
    End Function
    Protected Overridable Sub chart_BoundDataChanged(sender As Object, e As EventArgs) Handles _chart.BoundDataChanged

    End Sub
    Protected Overridable Sub BuildotherOptions(chart As ChartControl)

    End Sub

    Protected Overridable Sub BeginInit(ByVal chart As ChartControl, xyd1 As XYDiagram)
        CType(chart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(xyd1, System.ComponentModel.ISupportInitialize).BeginInit()
    End Sub
    ''' <summary>
    ''' Closes in the reverse order of BeginInit: the diagram first, then the chart that owns it.
    ''' </summary>
    Protected Overridable Sub EndInit(ByVal chart As ChartControl, xyd1 As XYDiagram)
        CType(xyd1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(chart, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    Protected _bs As BindingSource
    ''' <summary>
    ''' A List(Of T) is passed here as a non-generic IList; the chart binds to the BindingSource
    ''' rather than directly to the list.
    ''' </summary>
    Protected Function GetBindingSource(chart As ChartControl, ByVal lst As System.Collections.IList) As BindingSource
        Dim bs = New BindingSource()
        bs.DataSource = lst
        chart.DataSource = bs
        Return bs
    End Function

    Protected Overridable Function GetSeriesSerialisable() As Series()
        Return New Series() {}
    End Function
    ''' <summary>
    ''' Private, so subclasses cannot replace it. It attaches the diagram, fixes the chart at
    ''' 900x600 and makes printing stretch to the page.
    ''' </summary>
    Private Sub StandardCreate(Of T)(ByVal chart As ChartControl, xyd1 As XYDiagram, ByVal lst As List(Of T))
        chart.Diagram = xyd1
        chart.Location = New System.Drawing.Point(29, 67)
        chart.Name = "Chart"

        ' The base returns an empty array, so unless overridden only series generated from the
        ' template appear.
        chart.SeriesSerializable = GetSeriesSerialisable()
        Dim sd = GetSeriesData
        If sd IsNot Nothing Then

            chart.SeriesDataMember = sd.SeriesDataMember
            chart.SeriesTemplate.ArgumentDataMember = sd.ArgumentDataMember
            chart.SeriesTemplate.ValueDataMembersSerializable = sd.ValueDataMembersSerializable
            If sd.view IsNot Nothing Then
                chart.SeriesTemplate.View = sd.view
            End If

        End If
        chart.Size = New System.Drawing.Size(900, 600)
        chart.OptionsPrint.SizeMode = DevExpress.XtraCharts.Printing.PrintSizeMode.Stretch
    End Sub

    ''' <summary>
    ''' Forces both axes to include zero and to keep side margins, in both the visible and the
    ''' scrolling range.
    ''' </summary>
    Public Overridable Sub Updatexydiagram(xyd1 As XYDiagram)
        xyd1.AxisX.QualitativeScaleOptions.AutoGrid = False
        xyd1.AxisX.Range.AlwaysShowZeroLevel = True
        xyd1.AxisX.Range.ScrollingRange.SideMarginsEnabled = True
        xyd1.AxisX.Range.SideMarginsEnabled = True
        xyd1.AxisX.VisibleInPanesSerializable = "-1"
        xyd1.AxisY.Range.AlwaysShowZeroLevel = True
        xyd1.AxisY.Range.ScrollingRange.SideMarginsEnabled = True
        xyd1.AxisY.Range.SideMarginsEnabled = True
        xyd1.AxisY.VisibleInPanesSerializable = "-1"
    End Sub

    Protected Overridable Sub AfterBeginInit(chart As ChartControl, xyd1 As XYDiagram)

    End Sub

    ''' <summary>
    ''' Adds three titles: a 14.25pt heading and two 12pt lines for the date range and the zone/days
    ''' filter. ri.MDFilter.se must be set, or the second title throws.
    ''' </summary>
    Protected Overridable Sub CreateTitles(chart As ChartControl, ByVal ri As ReportInfoRI)
        Dim ChartTitle1 As New ChartTitle
        Dim ChartTitle2 As New ChartTitle
        Dim ChartTitle3 As New ChartTitle
        ChartTitle1.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartTitle2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartTitle3.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))

        chart.Titles.AddRange(New ChartTitle() {ChartTitle1, ChartTitle2, ChartTitle3})

        ChartTitle1.Text = ri.GetTitle(" , ")
        ChartTitle2.Text = NMApp.Formatting.DateFMT.ReportRange(ri.MDFilter.se.ReportStart, ri.MDFilter.se.ReportEnd)
        ChartTitle3.Text = ri.GetZoneandDaysFilter(",")
    End Sub

    Protected Overridable Sub SetOtherOptions(chart As ChartControl, xyd1 As XYDiagram)
        chart.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Right
        chart.Legend.AlignmentVertical = LegendAlignmentVertical.TopOutside

    End Sub

    ''' <summary>
    ''' Name of the series under the pointer, or Nothing when the pointer is not over a series.
    ''' </summary>
    Protected trackedSeriesName As String
    ''' <summary>
    ''' The base AddHandlers attaches nothing, so this runs only if an override connects it to the
    ''' chart's hot-track event.
    ''' </summary>
    Protected Overridable Sub OnObjectHotTracked(sender As Object, e As HotTrackEventArgs)
        trackedSeriesName = If(e.HitInfo.InSeries, CType(e.HitInfo.Series, Series).Name, Nothing)
    End Sub

    Protected Overridable Sub AddHandlers(chart As ChartControl)

    End Sub

    Protected Overridable Sub OnCustomDrawSeries(sender As Object, e As CustomDrawSeriesEventArgs)
    End Sub

    Protected Overridable Sub InitSeries(chart As ChartControl)
    End Sub
End Class
