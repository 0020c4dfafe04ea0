// Stand-in for DevExpress.XtraCharts (no registry serves DevExpress): charts keep their series, data members and
// options; a chart control draws its points as plain bars, and reports render them as text. Written from the callers.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using DevExpress.Internal;
using DevExpress.Utils;

namespace DevExpress.XtraCharts
{
    /// <summary>
    /// Holds chart settings as plain properties and turns each series into points, taken from its
    /// own Points or, when it has none, read row by row from its DataSource (or the chart's)
    /// through ArgumentDataMember and the fields of ValueDataMembersSerializable split at
    /// semicolons or commas. ChartControl paints those points as horizontal bars, and its Text
    /// lists titles and points line by line. The enums and option classes here only hold values,
    /// and the BeginInit and EndInit bodies are empty.
    /// </summary>
    public enum ViewType { Bar, StackedBar, FullStackedBar, SideBySideStackedBar, Pie, Pie3D, Doughnut, Line, Spline, Area, Point, StepLine }
    public enum ScaleType { Auto, Qualitative, Numerical, DateTime, TimeSpan }
    public enum ScaleMode { Automatic, Continuous, Manual, Interval }
    public enum SortingMode { None, Ascending, Descending }
    public enum SeriesPointKey { Argument, Value_1, Value_2, Value_3, Value_4 }
    public enum PointView { Argument, Values, ArgumentAndValues, SeriesName, Undefined }
    public enum NumericFormat { General, Scientific, FixedPoint, Currency, Percent, Number }
    public enum DateTimeFormat { ShortDate, LongDate, ShortTime, LongTime, General, MonthAndDay, MonthAndYear, QuarterAndYear, Custom }
    public enum DateTimeMeasureUnit { Millisecond, Second, Minute, Hour, Day, Week, Month, Quarter, Year }
    public enum DateTimeGridAlignment { Millisecond, Second, Minute, Hour, Day, Week, Month, Quarter, Year }
    public enum AggregateFunction { None, Average, Sum, Minimum, Maximum, Count, Histogram, Financial }
    public enum LegendAlignmentHorizontal { Left, LeftOutside, Center, Right, RightOutside }
    public enum LegendAlignmentVertical { Top, TopOutside, Center, Bottom, BottomOutside }
    public enum RuntimeExplodingMode { None, UseFilters, All, MaxValue, MinValue }

    public class NumericOptions { public NumericFormat Format { get; set; } public int Precision { get; set; } }
    public class DateTimeOptions { public DateTimeFormat Format { get; set; } public string FormatString { get; set; } }
    public class PointOptions
    {
        public PointView PointView { get; set; }
        public NumericOptions ValueNumericOptions { get; } = new NumericOptions();
        public DateTimeOptions ValueDateTimeOptions { get; } = new DateTimeOptions();
        public string Pattern { get; set; }
    }
    public class PiePointOptions : PointOptions { public PercentOptions PercentOptions { get; } = new PercentOptions(); }
    public class PercentOptions { public bool ValueAsPercent { get; set; } }

    public class ResolveOverlappingOptions { public bool AllowHide { get; set; } public bool AllowRotate { get; set; } public bool AllowStagger { get; set; } }
    public class AxisLabel
    {
        public int Angle { get; set; }
        public bool Staggered { get; set; }
        public ResolveOverlappingOptions ResolveOverlappingOptions { get; } = new ResolveOverlappingOptions();
        public DateTimeOptions DateTimeOptions { get; } = new DateTimeOptions();
        public bool Visible { get; set; } = true;
        public Font Font { get; set; }
        public StringAlignment TextAlignment { get; set; }
    }
    public class TextPattern { }
    public class AutoScaleBreaks { public bool Enabled { get; set; } public int MaxCount { get; set; } }
    public class ScaleOptionsBase
    {
        public bool AutoGrid { get; set; } = true;
        public ScaleMode ScaleMode { get; set; }
        public AggregateFunction AggregateFunction { get; set; }
        public double GridSpacing { get; set; } = 1;
        public double GridOffset { get; set; }
    }
    public class DateTimeScaleOptions : ScaleOptionsBase
    {
        public DateTimeMeasureUnit MeasureUnit { get; set; }
        public DateTimeGridAlignment GridAlignment { get; set; }
    }
    public class NumericScaleOptions : ScaleOptionsBase { public NumericIntervalOptions IntervalOptions { get; } = new NumericIntervalOptions(); }
    public class NumericIntervalOptions { public double Count { get; set; } public object Divider { get; set; } public string Pattern { get; set; } }
    public class QualitativeScaleOptions : ScaleOptionsBase { }
    public class AxisRange
    {
        public bool SideMarginsEnabled { get; set; } = true;
        public bool Auto { get; set; } = true;
        public object MinValue { get; set; }
        public object MaxValue { get; set; }
        public bool AlwaysShowZeroLevel { get; set; }
        public AxisRange ScrollingRange => this;
    }
    public class Tickmarks { public bool MinorVisible { get; set; } = true; public bool Visible { get; set; } = true; public int Length { get; set; } public int MinorLength { get; set; } }
    public class AxisTitle : TitleBase { public DefaultBoolean Visibility { get; set; } public StringAlignment Alignment { get; set; } }
    public class TitleBase { public string Text { get; set; } public Font Font { get; set; } public Color TextColor { get; set; } public bool Visible { get; set; } = true; }

    public class AxisBase
    {
        public AxisLabel Label { get; } = new AxisLabel();
        public AutoScaleBreaks AutoScaleBreaks { get; } = new AutoScaleBreaks();
        public DateTimeScaleOptions DateTimeScaleOptions { get; } = new DateTimeScaleOptions();
        public NumericScaleOptions NumericScaleOptions { get; } = new NumericScaleOptions();
        public QualitativeScaleOptions QualitativeScaleOptions { get; } = new QualitativeScaleOptions();
        public AxisRange Range { get; } = new AxisRange();
        public Tickmarks Tickmarks { get; } = new Tickmarks();
        public AxisTitle Title { get; } = new AxisTitle();
        public int MinorCount { get; set; } = 2;
        public DefaultBoolean Visibility { get; set; }
        public bool Visible { get; set; } = true;
        public string VisibleInPanesSerializable { get; set; }
        public GridLines GridLines { get; } = new GridLines();
    }
    public class GridLines { public bool Visible { get; set; } public bool MinorVisible { get; set; } }
    public class Axis : AxisBase { }
    public class AxisX : Axis { }
    public class AxisY : Axis { }
    public class AxisX3D : AxisBase { }
    public class RadarAxisX : AxisBase { }

    public class Diagram : ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
    }
    public class XYDiagramPane { public bool EnableAxisXScrolling { get; set; } public bool EnableAxisXZooming { get; set; } public bool EnableAxisYScrolling { get; set; } public bool EnableAxisYZooming { get; set; } public DefaultBoolean EnableAxisXScrollingX { get; set; } }
    public class XYDiagram : Diagram
    {
        public AxisX AxisX { get; } = new AxisX();
        public AxisY AxisY { get; } = new AxisY();
        public XYDiagramPane DefaultPane { get; } = new XYDiagramPane();
        public bool Rotated { get; set; }
    }
    public class SimpleDiagram : Diagram { public bool EqualPieSize { get; set; } = true; public int Dimension { get; set; } }

    public class SeriesViewBase : ISupportInitialize
    {
        public Color Color { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }
    public class BarSeriesView : SeriesViewBase { public double BarWidth { get; set; } = 0.6; }
    public class SideBySideBarSeriesView : BarSeriesView { }
    public class SideBySideStackedBarSeriesView : BarSeriesView { }
    public class StackedBarSeriesView : BarSeriesView { }
    public class LineSeriesView : SeriesViewBase { public DefaultBoolean MarkerVisibility { get; set; } public LineStyle LineStyle { get; } = new LineStyle(); }
    public class SplineSeriesView : LineSeriesView { }
    public class LineStyle { public int Thickness { get; set; } = 1; }
    public class PieSeriesViewBase : SeriesViewBase { public RuntimeExplodingMode ExplodeMode { get; set; } public bool RuntimeExploding { get; set; } }
    public class PieSeriesView : PieSeriesViewBase { }
    public class Pie3DSeriesView : PieSeriesViewBase { public int Depth { get; set; } public List<SeriesPoint> ExplodedPoints { get; } = new List<SeriesPoint>(); public int ExplodedDistancePercentage { get; set; } }

    public class SeriesLabelBase : ISupportInitialize
    { void ISupportInitialize.BeginInit() { } void ISupportInitialize.EndInit() { }
        public PointOptions PointOptions { get; set; } = new PointOptions();
        public bool Visible { get; set; } = true;
    }
    public enum ResolveOverlappingMode { None, Default, HideOverlapped, JustifyAroundPoint, JustifyAllAroundPoint }
    public class SideBySideBarSeriesLabel : SeriesLabelBase { public BarSeriesLabelPosition Position { get; set; } }
    public enum BarSeriesLabelPosition { Top, Center, TopInside, BottomInside, Auto }
    public class PieSeriesLabel : SeriesLabelBase { public PieSeriesLabelPosition Position { get; set; } }
    public enum PieSeriesLabelPosition { Inside, Outside, TwoColumns, Radial, Tangent }
    public class PointSeriesLabel : SeriesLabelBase { }

    public class SeriesPoint
    {
        public SeriesPoint() { }
        public SeriesPoint(object argument, params object[] values) { Argument = argument; Values = values.Select(v => v is double d ? d : Convert.ToDouble(v)).ToArray(); }
        public object Argument { get; set; }
        public double[] Values { get; set; } = new double[0];
        public object Tag { get; set; }
        public Color Color { get; set; }
    }
    public class SeriesPointCollection : List<SeriesPoint> { public void AddRange(SeriesPoint[] ps) => base.AddRange(ps); }
    public class SummaryOptions { public string SummaryFunction { get; set; } }

    /// <summary>Series settings: data members, view and points.</summary>
    public class SeriesBase : ISupportInitialize
    {
        public string ArgumentDataMember { get; set; }
        public string ValueDataMembersSerializable { get; set; }
        public ScaleType ArgumentScaleType { get; set; }
        public ScaleType ValueScaleType { get; set; }
        public SeriesViewBase View { get; set; } = new SideBySideBarSeriesView();
        public SeriesLabelBase Label { get; set; } = new SideBySideBarSeriesLabel();
        public DefaultBoolean LabelsVisibility { get; set; }
        public string LegendName { get; set; }
        public string SummaryFunction { get; set; }
        public SummaryOptions NumericSummaryOptions { get; } = new SummaryOptions();
        public SortingMode SeriesPointsSorting { get; set; }
        public SeriesPointKey SeriesPointsSortingKey { get; set; }
        public PointOptions LegendPointOptions { get; set; } = new PointOptions();
        public bool SynchronizePointOptions { get; set; } = true;
        public DefaultBoolean CrosshairHighlightPoints { get; set; }
        public DefaultBoolean CrosshairLabelVisibility { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
        public void ChangeView(ViewType t) => View = Series.ViewOf(t);
    }

    public class Series : SeriesBase
    {
        public Series() { }
        public Series(int dummy) { }
        public Series(string name, ViewType viewType) { Name = name; View = ViewOf(viewType); }
        /// <summary>
        /// In this stub, ViewType values other than Pie, Pie3D, Spline and Line all give a
        /// side-by-side bar view, whereas DevExpress creates the view that matches each type, so
        /// Area gives an area view.
        /// </summary>
        internal static SeriesViewBase ViewOf(ViewType t) => t == ViewType.Pie ? new PieSeriesView() : t == ViewType.Pie3D ? new Pie3DSeriesView() : t == ViewType.Spline ? new SplineSeriesView() : t == ViewType.Line ? new LineSeriesView() : (SeriesViewBase)new SideBySideBarSeriesView();
        public string Name { get; set; }
        public int SeriesID { get; set; }
        public object DataSource { get; set; }
        public object Tag { get; set; }
        public bool Visible { get; set; } = true;
        public SeriesPointCollection Points { get; } = new SeriesPointCollection();
        /// <summary>Points from the series' own points or its DataSource rows.</summary>
        internal IEnumerable<SeriesPoint> GetPoints(object chartDataSource)
        {
            if (Points.Count > 0) return Points;
            return ChartText.PointsFrom(DataSource ?? chartDataSource, ArgumentDataMember, ValueDataMembersSerializable);
        }
    }
    public class SeriesCollection : List<Series> { public void AddRange(Series[] s) => base.AddRange(s); }

    public class ChartTitle : TitleBase
    {
        public Drawing.DXFont DXFont { get; set; }
        public StringAlignment Alignment { get; set; }
        public ChartTitleDockStyle Dock { get; set; }
    }
    public enum ChartTitleDockStyle { Top, Bottom, Left, Right }
    public class ChartTitleCollection : List<ChartTitle> { public void AddRange(ChartTitle[] t) => base.AddRange(t); }

    public class RectangularBorder { public bool Visible { get; set; } = true; public Color Color { get; set; } public DefaultBoolean Visibility { get; set; } }
    public class Legend
    {
        public LegendAlignmentHorizontal AlignmentHorizontal { get; set; }
        public LegendAlignmentVertical AlignmentVertical { get; set; }
        public RectangularBorder Border { get; } = new RectangularBorder();
        public int LegendID { get; set; }
        public string Name { get; set; }
        public DefaultBoolean Visibility { get; set; }
        public bool Visible { get; set; } = true;
    }

    public class ChartOptionsPrint { public Printing.PrintSizeMode SizeMode { get; set; } }

    public class CustomDrawAxisLabelEventArgs : EventArgs
    {
        public CustomDrawAxisLabelEventArgs(AxisLabelItem item) { Item = item; }
        public AxisLabelItem Item { get; }
    }
    public class AxisLabelItem { public AxisBase Axis { get; set; } public string Text { get; set; } public object AxisValue { get; set; } public Color TextColor { get; set; } }
    public delegate void CustomDrawAxisLabelEventHandler(object sender, CustomDrawAxisLabelEventArgs e);
    public class CustomDrawSeriesEventArgs : EventArgs { public Series Series { get; set; } public string LegendText { get; set; } }
    public delegate void CustomDrawSeriesEventHandler(object sender, CustomDrawSeriesEventArgs e);
    public class ChartHitInfo { public bool InSeries => Series != null; public object Series { get; set; } }
    public class HotTrackEventArgs : EventArgs { public HotTrackEventArgs(ChartHitInfo hitInfo) { HitInfo = hitInfo; } public ChartHitInfo HitInfo { get; } public object Object => HitInfo.Series; public bool Cancel { get; set; } }
    public delegate void HotTrackEventHandler(object sender, HotTrackEventArgs e);

    internal static class ChartText
    {
        internal static IEnumerable<SeriesPoint> PointsFrom(object ds, string arg, string values)
        {
            var fields = (values ?? "").Split(new[] { ';', ',' }, StringSplitOptions.RemoveEmptyEntries);
            foreach (var row in ListHelper.GetList(ds))
                yield return new SeriesPoint(ListHelper.GetValue(row, arg), fields.Select(f => { var v = ListHelper.GetValue(row, f.Trim()); try { return (object)(v is TimeSpan t ? t.TotalSeconds : Convert.ToDouble(v ?? 0)); } catch (Exception) { return 0d; } }).ToArray());
        }

        /// <summary>The series as text lines: titles, then argument = values per point (grouped by SeriesDataMember when set).</summary>
        internal static string Render(IEnumerable<ChartTitle> titles, IEnumerable<Series> series, SeriesBase template, string seriesDataMember, object dataSource)
        {
            var sb = new StringBuilder();
            foreach (var t in titles) if (!string.IsNullOrEmpty(t.Text)) sb.AppendLine(t.Text);
            foreach (var s in series)
            {
                sb.AppendLine(s.Name ?? "");
                foreach (var p in s.GetPoints(dataSource)) sb.AppendLine("  " + p.Argument + " = " + string.Join(", ", p.Values));
            }
            if (!string.IsNullOrEmpty(template?.ArgumentDataMember) && dataSource != null)
            {
                var rows = ListHelper.GetList(dataSource).Cast<object>();
                foreach (var g in rows.GroupBy(r => Convert.ToString(string.IsNullOrEmpty(seriesDataMember) ? "" : ListHelper.GetValue(r, seriesDataMember))))
                {
                    if (g.Key.Length > 0) sb.AppendLine(g.Key);
                    foreach (var p in PointsFrom(g.ToList(), template.ArgumentDataMember, template.ValueDataMembersSerializable)) sb.AppendLine("  " + p.Argument + " = " + string.Join(", ", p.Values));
                }
            }
            return sb.ToString().TrimEnd();
        }
    }

    /// <summary>Shows the chart's series as plain bars with their arguments.</summary>
    public class ChartControl : Control, ISupportInitialize, XtraPrinting.IPrintable
    {
        object dataSource;
        public ChartControl() { SetStyle(ControlStyles.SupportsTransparentBackColor, true); DoubleBuffered = true; BackColor = Color.White; Size = new Size(300, 200); }
        public object DataSource { get => dataSource; set { dataSource = value; BoundDataChanged?.Invoke(this, EventArgs.Empty); Invalidate(); } }
        public Diagram Diagram { get; set; }
        public Legend Legend { get; } = new Legend();
        public SeriesCollection Series { get; } = new SeriesCollection();
        public Series[] SeriesSerializable { get => Series.ToArray(); set { Series.Clear(); if (value != null) Series.AddRange(value); Invalidate(); } }
        public SeriesBase SeriesTemplate { get; } = new SeriesBase();
        public string SeriesDataMember { get; set; }
        public string PaletteName { get; set; }
        public ChartTitleCollection Titles { get; } = new ChartTitleCollection();
        public ChartOptionsPrint OptionsPrint { get; } = new ChartOptionsPrint();
        public event EventHandler BoundDataChanged;
        public event CustomDrawAxisLabelEventHandler CustomDrawAxisLabel;
        public void BeginInit() { }
        public void EndInit() => Invalidate();
        public void RefreshData() { BoundDataChanged?.Invoke(this, EventArgs.Empty); Invalidate(); }
        /// <summary>
        /// Text here is rebuilt on each read from the titles, the series points and the template's
        /// data-source rows. A WinForms control's Text instead returns the string that was last
        /// set.
        /// </summary>
        public override string Text => ChartText.Render(Titles, Series, SeriesTemplate, SeriesDataMember, DataSource);
        /// <summary>
        /// DevExpress draws each series in its own view type. This stub ignores View, Diagram and
        /// Legend and draws one horizontal bar per point, scaled by its first value. For example,
        /// with first values 2 and 8 the largest is 8, so the first bar spans a quarter of the
        /// width left after the 100-pixel label column and the 60 pixels kept on the right.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var pts = Series.SelectMany(s => s.GetPoints(DataSource)).ToList();
            if (pts.Count == 0 && !string.IsNullOrEmpty(SeriesTemplate.ArgumentDataMember)) pts = ChartText.PointsFrom(DataSource, SeriesTemplate.ArgumentDataMember, SeriesTemplate.ValueDataMembersSerializable).ToList();
            int y = 4;
            foreach (var t in Titles) { e.Graphics.DrawString(t.Text ?? "", Font, Brushes.Black, 4, y); y += Font.Height + 2; }
            if (pts.Count == 0) return;
            double max = Math.Max(1e-9, pts.Max(p => p.Values.Length > 0 ? p.Values[0] : 0));
            int h = Math.Max(4, (Height - y - 4) / pts.Count - 2), labelW = 100;
            foreach (var p in pts)
            {
                double v = p.Values.Length > 0 ? p.Values[0] : 0;
                e.Graphics.DrawString(Convert.ToString(p.Argument), Font, Brushes.Black, new RectangleF(4, y, labelW, h));
                e.Graphics.FillRectangle(Brushes.SteelBlue, labelW + 8, y, (float)((Width - labelW - 60) * v / max), h);
                e.Graphics.DrawString(v.ToString("0.##"), Font, Brushes.Black, Width - 50, y);
                y += h + 2;
            }
        }
    }
}

namespace DevExpress.XtraCharts.Printing
{
    public enum PrintSizeMode { None, Stretch, Zoom }
}

namespace DevExpress.XtraCharts.Designer.Native
{
    public class RepositoryItemImagePopupContainerEdit : XtraEditors.Repository.RepositoryItemPopupContainerEdit { }
}
