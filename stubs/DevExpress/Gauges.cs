// Stand-in for DevExpress.XtraGauges and DevExpress.XtraToolbox (no registry serves DevExpress): gauges keep their
// scales, ranges and indicator states; the gauge control draws each scale's value and each indicator's state plainly.
// Written from the project's callers; shape and brush settings are kept and do nothing else.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraGauges.Base;
using DevExpress.XtraGauges.Core.Base;
using DevExpress.XtraGauges.Core.Drawing;
using DevExpress.XtraGauges.Core.Model;

namespace DevExpress.XtraGauges.Core.Base
{
    public struct PointF2D
    {
        public PointF2D(float x, float y) { X = x; Y = y; }
        public float X { get; set; }
        public float Y { get; set; }
    }
    public struct FactorF2D { public FactorF2D(float x, float y) { XFactor = x; YFactor = y; } public float XFactor { get; set; } public float YFactor { get; set; } }
    public struct SizeF2D { public SizeF2D(float w, float h) { Width = w; Height = h; } public float Width { get; set; } public float Height { get; set; } }
}

namespace DevExpress.XtraGauges.Core.Drawing
{
    public class BrushObject { public virtual Color Color => Color.Gray; }
    /// <summary>A solid brush from "Color:Name" or "Color:#RRGGBB".</summary>
    public class SolidBrushObject : BrushObject
    {
        readonly Color color;
        public SolidBrushObject(Color c) { color = c; }
        public SolidBrushObject(string spec)
        {
            var v = (spec ?? "").Replace("Color:", "").Trim();
            try { color = v.StartsWith("#") ? ColorTranslator.FromHtml(v) : Color.FromName(v); } catch (Exception) { color = Color.Gray; }
        }
        public override Color Color => color;
    }
    public class StyleShader : BaseShader { public StyleShader() { } public StyleShader(string colorsSpec) { ColorsSpec = colorsSpec; } public string ColorsSpec { get; } }
    public class BaseShader { }
    public class TextSpec { public Font Font { get; set; } public BrushObject TextBrush { get; set; } }
}

namespace DevExpress.XtraGauges.Core.Model
{
    public enum StateIndicatorShapeType { Default = 0, ElectricLight1 = 20, ElectricLight2 = 21, ElectricLight3 = 22, ElectricLight4 = 23 }
    public enum TickmarkShapeType { Default = 0, Line_Style11 = 50, Line_Style12 = 51 }
    public enum SpindleCapShapeType { Default = 0, CircularFull_Style1 = 1 }
    public enum NeedleShapeType { Default = 0, CircularFull_Style1 = 1 }
    public enum LevelShapeSetType { Default = 0, VerticalLevel_Style16 = 16 }
    public enum BackgroundLayerShapeType { Default = 0, VerticalLevel_Style16 = 16 }
    public enum LabelOrientation { Default, LeftToRight, BottomToTop, TopToBottom, Radial, Tangent }

    public interface IIndicatorState { string Name { get; set; } StateIndicatorShapeType ShapeType { get; set; } }
    public class IndicatorState : IIndicatorState
    {
        public IndicatorState() { }
        public IndicatorState(string name) { Name = name; }
        public string Name { get; set; }
        public StateIndicatorShapeType ShapeType { get; set; }
    }
    public class RangeAppearance { public BrushObject ContentBrush { get; set; } public BrushObject BorderBrush { get; set; } }
    public interface IRange { string Name { get; set; } float StartValue { get; set; } float EndValue { get; set; } }
    public class RangeBase : IRange
    {
        public string Name { get; set; }
        public float StartValue { get; set; }
        public float EndValue { get; set; }
        public float StartThickness { get; set; }
        public float EndThickness { get; set; }
        public float ShapeOffset { get; set; }
        public RangeAppearance AppearanceRange { get; } = new RangeAppearance();
    }
    public class ArcScaleRange : RangeBase { }
    public class LinearScaleRange : RangeBase { }

    public class TickmarkSpec
    {
        public TickmarkShapeType ShapeType { get; set; }
        public float ShapeOffset { get; set; }
        public float TextOffset { get; set; }
        public string FormatString { get; set; }
        public LabelOrientation TextOrientation { get; set; }
    }
    public class TickmarkAppearance { public BrushObject BorderBrush { get; set; } public BrushObject ContentBrush { get; set; } }
}

namespace DevExpress.XtraGauges.Base
{
    public interface IGauge { string Name { get; set; } }
}

namespace DevExpress.XtraGauges.Win.Base
{
    public class BaseGaugeWin : Component, IGauge, ISupportInitialize
    { void ISupportInitialize.BeginInit() { } void ISupportInitialize.EndInit() { }
        public string Name { get; set; }
        public Rectangle Bounds { get; set; }
        internal virtual void Draw(Graphics g, Font font) { }
    }
}

namespace DevExpress.XtraGauges.Win.Gauges.Circular
{
    public class ScaleComponentBase : Component, IBindableComponent, ISupportInitialize
    { void ISupportInitialize.BeginInit() { } void ISupportInitialize.EndInit() { }
        float value;
        public string Name { get; set; }
        public float Value { get => value; set { this.value = value; Changed?.Invoke(); } }
        internal Action Changed;
        public float MinValue { get; set; }
        public float MaxValue { get; set; } = 100;
        public int MajorTickCount { get; set; }
        public int MinorTickCount { get; set; }
        public TickmarkSpec MajorTickmark { get; } = new TickmarkSpec();
        public TickmarkSpec MinorTickmark { get; } = new TickmarkSpec();
        public TickmarkAppearance AppearanceMajorTickmark { get; } = new TickmarkAppearance();
        public TickmarkAppearance AppearanceMinorTickmark { get; } = new TickmarkAppearance();
        public TextSpec AppearanceTickmarkText { get; } = new TextSpec();
        public ControlBindingsCollection DataBindings => bindings ?? (bindings = new ControlBindingsCollection(this));
        ControlBindingsCollection bindings;
        public BindingContext BindingContext { get => context ?? (context = new BindingContext()); set => context = value; }
        BindingContext context;
    }
    public class RangeCollection<T> : List<T> { public void AddRange(T[] r) => base.AddRange(r); }

    public class ArcScaleComponent : ScaleComponentBase
    {
        public PointF2D Center { get; set; }
        public float StartAngle { get; set; }
        public float EndAngle { get; set; }
        public RangeCollection<IRange> Ranges { get; } = new RangeCollection<IRange>();
    }
    public class ArcScaleBackgroundLayerComponent : Component, ISupportInitialize { void ISupportInitialize.BeginInit() { } void ISupportInitialize.EndInit() { } public string Name { get; set; } public ArcScaleComponent ArcScale { get; set; } public BackgroundLayerShapeType ShapeType { get; set; } public int ZOrder { get; set; } }
    public class ArcScaleNeedleComponent : Component, ISupportInitialize { void ISupportInitialize.BeginInit() { } void ISupportInitialize.EndInit() { } public string Name { get; set; } public ArcScaleComponent ArcScale { get; set; } public NeedleShapeType ShapeType { get; set; } public int ZOrder { get; set; } public float EndOffset { get; set; } }
    public class ArcScaleSpindleCapComponent : Component, ISupportInitialize { void ISupportInitialize.BeginInit() { } void ISupportInitialize.EndInit() { } public string Name { get; set; } public ArcScaleComponent ArcScale { get; set; } public SpindleCapShapeType ShapeType { get; set; } public int ZOrder { get; set; } public SizeF Size { get; set; } }

    public class CircularGauge : Win.Base.BaseGaugeWin
    {
        public RangeCollection<ArcScaleBackgroundLayerComponent> BackgroundLayers { get; } = new RangeCollection<ArcScaleBackgroundLayerComponent>();
        public RangeCollection<ArcScaleNeedleComponent> Needles { get; } = new RangeCollection<ArcScaleNeedleComponent>();
        public RangeCollection<ArcScaleComponent> Scales { get; } = new RangeCollection<ArcScaleComponent>();
        public RangeCollection<ArcScaleSpindleCapComponent> SpindleCaps { get; } = new RangeCollection<ArcScaleSpindleCapComponent>();
        internal override void Draw(Graphics g, Font font)
        {
            // Each scale is drawn only as a gray arc plus a red line from the center at the
            // value's angle. For example, StartAngle 0, EndAngle 270 and value 50 on 0..100 give
            // 135 degrees, and equal MinValue and MaxValue give the start angle. Needles, spindle
            // caps, ranges, tickmarks and background layers are kept but never drawn, unlike
            // DevExpress, which renders them.
            foreach (var s in Scales)
            {
                var r = Bounds.IsEmpty ? new Rectangle(0, 0, 100, 100) : Bounds;
                g.DrawArc(Pens.Gray, Rectangle.Inflate(r, -4, -4), s.StartAngle, s.EndAngle - s.StartAngle);
                float span = s.MaxValue - s.MinValue;
                float a = s.StartAngle + (span == 0 ? 0 : (s.Value - s.MinValue) / span) * (s.EndAngle - s.StartAngle);
                var c = new PointF(r.X + r.Width / 2f, r.Y + r.Height / 2f);
                double rad = a * Math.PI / 180;
                g.DrawLine(Pens.Red, c, new PointF(c.X + (float)Math.Cos(rad) * r.Width / 2.5f, c.Y + (float)Math.Sin(rad) * r.Height / 2.5f));
                g.DrawString(s.Value.ToString(string.IsNullOrEmpty(s.MajorTickmark.FormatString) ? "0" : "0"), font, Brushes.Black, c.X - 10, r.Bottom - font.Height - 4);
            }
        }
    }
}

namespace DevExpress.XtraGauges.Win.Gauges.Linear
{
    using DevExpress.XtraGauges.Win.Gauges.Circular;
    public class LinearScaleComponent : ScaleComponentBase
    {
        public PointF2D StartPoint { get; set; }
        public PointF2D EndPoint { get; set; }
        public RangeCollection<IRange> Ranges { get; } = new RangeCollection<IRange>();
    }
    public class LinearScaleBackgroundLayerComponent : Component, ISupportInitialize { void ISupportInitialize.BeginInit() { } void ISupportInitialize.EndInit() { } public string Name { get; set; } public LinearScaleComponent LinearScale { get; set; } public BackgroundLayerShapeType ShapeType { get; set; } public int ZOrder { get; set; } public PointF2D ScaleStartPos { get; set; } public PointF2D ScaleEndPos { get; set; } }
    public class LinearScaleLevelComponent : Component, ISupportInitialize { void ISupportInitialize.BeginInit() { } void ISupportInitialize.EndInit() { } public string Name { get; set; } public LinearScaleComponent LinearScale { get; set; } public LevelShapeSetType ShapeType { get; set; } public int ZOrder { get; set; } public BaseShader Shader { get; set; } }
    public class OptionsToolTip { public string TooltipTitleFormat { get; set; } public string TooltipFormat { get; set; } }
    public class LinearGauge : Win.Base.BaseGaugeWin
    {
        public RangeCollection<LinearScaleBackgroundLayerComponent> BackgroundLayers { get; } = new RangeCollection<LinearScaleBackgroundLayerComponent>();
        public RangeCollection<LinearScaleLevelComponent> Levels { get; } = new RangeCollection<LinearScaleLevelComponent>();
        public RangeCollection<LinearScaleComponent> Scales { get; } = new RangeCollection<LinearScaleComponent>();
        public OptionsToolTip OptionsToolTip { get; } = new OptionsToolTip();
        internal override void Draw(Graphics g, Font font)
        {
            var r = Bounds.IsEmpty ? new Rectangle(0, 0, 40, 100) : Bounds;
            // Each scale is drawn as a gray bar filled from the bottom by the value's share of the
            // span, clamped to 0..1, so value 150 on 0..100 fills it fully. Levels, ranges and
            // background layers are not drawn, unlike DevExpress.
            foreach (var s in Scales)
            {
                float span = s.MaxValue - s.MinValue, f = span == 0 ? 0 : Math.Max(0, Math.Min(1, (s.Value - s.MinValue) / span));
                g.DrawRectangle(Pens.Gray, r.X + r.Width / 3, r.Y + 4, r.Width / 3, r.Height - 8);
                float h = (r.Height - 8) * f;
                g.FillRectangle(Brushes.SteelBlue, r.X + r.Width / 3, r.Bottom - 4 - h, r.Width / 3, h);
                g.DrawString(s.Value.ToString("0"), font, Brushes.Black, r.X, r.Y);
            }
        }
    }
}

namespace DevExpress.XtraGauges.Win.Gauges.State
{
    using DevExpress.XtraGauges.Win.Gauges.Circular;
    public class StateIndicatorComponent : Component, ISupportInitialize
    { void ISupportInitialize.BeginInit() { } void ISupportInitialize.EndInit() { }
        int stateIndex;
        public string Name { get; set; }
        public PointF2D Center { get; set; }
        public SizeF Size { get; set; }
        public int StateIndex { get => stateIndex; set { stateIndex = value; Changed?.Invoke(); } }
        internal Action Changed;
        public RangeCollection<IIndicatorState> States { get; } = new RangeCollection<IIndicatorState>();
    }
    public class StateIndicatorGauge : Win.Base.BaseGaugeWin
    {
        public RangeCollection<StateIndicatorComponent> Indicators { get; } = new RangeCollection<StateIndicatorComponent>();
        public bool ProportionalStretch { get; set; } = true;
        static readonly Color[] Colors = { Color.Gray, Color.Red, Color.Orange, Color.Green, Color.Yellow };
        internal override void Draw(Graphics g, Font font)
        {
            var r = Bounds.IsEmpty ? new Rectangle(0, 0, 40, 40) : Bounds;
            // This stub fills one ellipse per indicator over the whole gauge bounds (40x40 at the
            // origin when Bounds is empty), colored by StateIndex modulo five (7 gives Orange, -1
            // gives Red). It ignores the States list and their shape types, unlike DevExpress,
            // which draws the active state's shape.
            foreach (var i in Indicators)
                using (var b = new SolidBrush(Colors[Math.Abs(i.StateIndex) % Colors.Length]))
                    g.FillEllipse(b, Rectangle.Inflate(r, -4, -4));
        }
    }
}

namespace DevExpress.XtraGauges.Win
{
    public class GaugeCollection : List<IGauge> { internal Action changed; public void AddRange(IGauge[] gs) { base.AddRange(gs); changed?.Invoke(); } }

    /// <summary>Draws its gauges plainly; redraws when a scale value or indicator state changes.</summary>
    public class GaugeControl : Control, ISupportInitialize
    {
        public GaugeControl() { SetStyle(ControlStyles.SupportsTransparentBackColor, true); DoubleBuffered = true; Gauges.changed = Hook; }
        public GaugeCollection Gauges { get; } = new GaugeCollection();
        public bool AutoLayout { get; set; } = true;
        public BorderStyle BorderStyle { get; set; }
        public void BeginInit() { }
        public void EndInit() { Hook(); Invalidate(); }
        /// <summary>
        /// Redraw wiring happens only when EndInit or GaugeCollection.AddRange runs, and it
        /// overwrites each Changed. Gauges, scales or indicators added later through Add never
        /// trigger a repaint here, unlike DevExpress, which redraws on any value change.
        /// </summary>
        void Hook()
        {
            foreach (var g in Gauges)
            {
                if (g is Gauges.Circular.CircularGauge c) foreach (var s in c.Scales) s.Changed = Invalidate;
                if (g is Gauges.Linear.LinearGauge l) foreach (var s in l.Scales) s.Changed = Invalidate;
                if (g is Gauges.State.StateIndicatorGauge st) foreach (var i in st.Indicators) i.Changed = Invalidate;
            }
        }
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            foreach (var g in Gauges.OfType<Win.Base.BaseGaugeWin>()) g.Draw(e.Graphics, Font);
        }
    }
}

namespace DevExpress.XtraToolbox
{
    public class ToolboxItem
    {
        public ToolboxItem() { }
        public ToolboxItem(string caption) { Caption = caption; }
        public string Name { get; set; }
        public string Caption { get; set; }
        public string BeginGroupCaption { get; set; }
        public Image Image { get; set; }
        public object Tag { get; set; }
    }
}
