// Stand-in for DevExpress.Utils, .Data, .Drawing, .LookAndFeel and .Skins (no registry serves DevExpress):
// the members the project's forms and reports call, written from those callers. Style values are kept and do nothing else.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.Utils
{
    /// <summary>
    /// Imitates DevExpress utility types with plain .NET ones. FormatInfo formats a value through
    /// String.Format and falls back to the value's plain string on a format error. AppearanceObject
    /// draws text with its own colour and font, or with system defaults when they are unset. Images
    /// keeps a key list in step with its image list. ToolTipController lets BeforeShow change or
    /// cancel a tip's text, and menu items become ToolStrip menu items that raise their own Click
    /// event. DXFont converts to and from a GDI font through style flags that share their values
    /// with FontStyle.
    /// </summary>
    public enum DefaultBoolean { True, False, Default }
    public enum HorzAlignment { Default, Near, Center, Far }
    public enum VertAlignment { Default, Top, Center, Bottom }
    public enum WordWrap { Default, Wrap, NoWrap }
    public enum Trimming { Default, None, Character, Word, EllipsisCharacter, EllipsisWord, EllipsisPath }
    public enum FormatType { None, Numeric, DateTime, Custom }
    public enum Locations { Default, Top, Bottom, Left, Right }

    /// <summary>Display format: FormatType and FormatString, applied with String.Format.</summary>
    public class FormatInfo
    {
        public FormatType FormatType { get; set; }
        public string FormatString { get; set; } = "";
        public string GetDisplayText(object value)
        {
            if (value == null || value is DBNull) return "";
            if (string.IsNullOrEmpty(FormatString) || FormatType == FormatType.None) return Convert.ToString(value);
            try { return FormatString.Contains("{") ? string.Format(FormatString, value) : string.Format("{0:" + FormatString + "}", value); }
            catch (FormatException) { return Convert.ToString(value); }
        }
    }

    public class TextOptions
    {
        public HorzAlignment HAlignment { get; set; }
        public VertAlignment VAlignment { get; set; }
        public WordWrap WordWrap { get; set; }
        public Trimming Trimming { get; set; }
    }

    public class AppearanceOptions
    {
        public bool UseFont { get; set; }
        public bool UseBackColor { get; set; }
        public bool UseForeColor { get; set; }
        public bool UseTextOptions { get; set; }
        public bool UseBorderColor { get; set; }
    }

    /// <summary>Colours, font and text options of an element (style only).</summary>
    public class AppearanceObject
    {
        public Color BackColor { get; set; }
        public Color BackColor2 { get; set; }
        public Color ForeColor { get; set; }
        public Color BorderColor { get; set; }
        public Font Font { get; set; }
        public AppearanceOptions Options { get; } = new AppearanceOptions();
        public TextOptions TextOptions { get; } = new TextOptions();
        public void DrawString(Drawing.GraphicsCache cache, string text, Rectangle bounds) => DrawString(cache, text, bounds, StringFormat.GenericDefault);
        public void DrawString(Drawing.GraphicsCache cache, string text, Rectangle bounds, StringFormat format)
        { using (var b = new SolidBrush(ForeColor.IsEmpty ? SystemColors.ControlText : ForeColor)) cache.Graphics.DrawString(text, Font ?? Control.DefaultFont, b, bounds, format); }
        public void DrawString(Drawing.GraphicsCache cache, string text, Rectangle bounds, Brush brush) => cache.Graphics.DrawString(text, Font ?? Control.DefaultFont, brush, bounds);
        public Brush GetBackBrush(Drawing.GraphicsCache cache) => new SolidBrush(BackColor.IsEmpty ? SystemColors.Window : BackColor);
        /// <summary>
        /// Copies only the back colour, fore colour and font in this stub, unlike DevExpress, which
        /// also copies the other appearance settings such as border colour, options and text
        /// options.
        /// </summary>
        public void Assign(AppearanceObject other) { if (other == null) return; BackColor = other.BackColor; ForeColor = other.ForeColor; Font = other.Font; }
    }

    public class StateAppearances
    {
        public AppearanceObject Normal { get; } = new AppearanceObject();
        public AppearanceObject Hovered { get; } = new AppearanceObject();
        public AppearanceObject Pressed { get; } = new AppearanceObject();
        public AppearanceObject Disabled { get; } = new AppearanceObject();
    }

    /// <summary>Serialized image list from a resource; kept as a plain ImageList stream holder.</summary>
    [Serializable]
    public class ImageCollectionStreamer
    {
        public ImageCollectionStreamer() { }
        /// <summary>
        /// The owner is ignored and no image data is kept, unlike DevExpress, whose streamer
        /// carries the serialized images.
        /// </summary>
        public ImageCollectionStreamer(ImageCollection owner) { }
    }

    public class Images : IEnumerable
    {
        readonly List<Image> list = new List<Image>();
        readonly List<string> keys = new List<string>();
        public int Count => list.Count;
        public Image this[int index] => index >= 0 && index < list.Count ? list[index] : null;
        public Image this[string key] { get { int i = keys.IndexOf(key); return i < 0 || i >= list.Count ? null : list[i]; } }
        public List<string> Keys => keys;
        /// <summary>One entry per image: the image and its key name, which a caller may set.</summary>
        public List<ImageInfo> InnerImages { get { var r = new List<ImageInfo>(); for (int i = 0; i < list.Count; i++) r.Add(new ImageInfo(this, i)); return r; } }
        public int Add(Image image) { list.Add(image); keys.Add(""); return list.Count - 1; }
        public int Add(Image image, string key) { list.Add(image); keys.Add(key ?? ""); return list.Count - 1; }
        public void SetKeyName(int index, string name) { while (keys.Count <= index) keys.Add(""); keys[index] = name; }
        public void Clear() { list.Clear(); keys.Clear(); }
        public IEnumerator GetEnumerator() => list.GetEnumerator();
    }

    public class ImageInfo
    {
        readonly Images owner; readonly int index;
        internal ImageInfo(Images owner, int index) { this.owner = owner; this.index = index; }
        public Image Image => owner[index];
        public string Name { get => owner.Keys[index]; set => owner.SetKeyName(index, value); }
    }

    /// <summary>A list of images with keys.</summary>
    public class ImageCollection : Component, ISupportInitialize
    { void ISupportInitialize.BeginInit() { } void ISupportInitialize.EndInit() { }
        public ImageCollection() { }
        public ImageCollection(IContainer container) { container?.Add(this); }
        public Size ImageSize { get; set; } = new Size(16, 16);
        public ImageCollectionStreamer ImageStream { get; set; }
        public Images Images { get; } = new Images();
        public void AddImage(Image image) => Images.Add(image);
        public void AddImage(Image image, string key) => Images.Add(image, key);
    }

    public class ToolTipControllerShowEventArgs : EventArgs
    {
        public string ToolTip { get; set; }
        public string Title { get; set; }
        public bool Show { get; set; } = true;
    }

    /// <summary>Shows tool tips through a WinForms ToolTip.</summary>
    public class ToolTipController : Component
    {
        readonly ToolTip tip = new ToolTip();
        public ToolTipController() { }
        public ToolTipController(IContainer container) { container?.Add(this); }
        public event ToolTipControllerBeforeShowEventHandler BeforeShow;
        /// <summary>Asks BeforeShow whether a tool tip may show; returns the text to show, or null.</summary>
        internal string Allow(string text)
        {
            var e = new ToolTipControllerShowEventArgs { ToolTip = text };
            BeforeShow?.Invoke(this, e);
            return e.Show ? e.ToolTip : null;
        }
    }

    public delegate void ToolTipControllerBeforeShowEventHandler(object sender, ToolTipControllerShowEventArgs e);

    public struct PointFloat
    {
        public PointFloat(float x, float y) { X = x; Y = y; }
        public float X { get; set; }
        public float Y { get; set; }
    }

    public class DXMouseEventArgs : MouseEventArgs
    {
        public DXMouseEventArgs(MouseButtons buttons, int clicks, int x, int y, int delta) : base(buttons, clicks, x, y, delta) { }
        public bool Handled { get; set; }
        public static DXMouseEventArgs GetMouseArgs(MouseEventArgs e) => e as DXMouseEventArgs ?? new DXMouseEventArgs(e.Button, e.Clicks, e.X, e.Y, e.Delta);
        public static DXMouseEventArgs GetMouseArgs(Control control, EventArgs e)
        {
            if (e is MouseEventArgs m) return GetMouseArgs(m);
            var p = control.PointToClient(Control.MousePosition);
            return new DXMouseEventArgs(Control.MouseButtons, 1, p.X, p.Y, 0);
        }
    }
}

namespace DevExpress.Utils.Menu
{
    /// <summary>A menu entry shown in a context menu; Click runs when it is chosen.</summary>
    public class DXMenuItem
    {
        public DXMenuItem() { }
        public DXMenuItem(string caption) { Caption = caption; }
        public DXMenuItem(string caption, EventHandler click) { Caption = caption; if (click != null) Click += click; }
        public DXMenuItem(string caption, EventHandler click, Image image) : this(caption, click) { Image = image; }
        public string Caption { get; set; }
        public Image Image { get; set; }
        public object Tag { get; set; }
        public bool Enabled { get; set; } = true;
        public bool Visible { get; set; } = true;
        public bool BeginGroup { get; set; }
        public event EventHandler Click;
        public void OnClick() => Click?.Invoke(this, EventArgs.Empty);
        internal virtual ToolStripItem ToToolStrip()
        {
            var t = new ToolStripMenuItem(Caption, Image) { Enabled = Enabled, Visible = Visible, Tag = this };
            t.Click += (s, e) => OnClick();
            return t;
        }
    }

    public class DXMenuItemCollection : List<DXMenuItem> { }

    public class DXSubMenuItem : DXMenuItem
    {
        public DXSubMenuItem() { }
        public DXSubMenuItem(string caption) : base(caption) { }
        public DXMenuItemCollection Items { get; } = new DXMenuItemCollection();
        internal override ToolStripItem ToToolStrip()
        {
            var t = new ToolStripMenuItem(Caption, Image) { Enabled = Enabled, Tag = this };
            foreach (var i in Items) if (i.Visible) t.DropDownItems.Add(i.ToToolStrip());
            t.Click += (s, e) => OnClick();
            return t;
        }
        /// <summary>Builds a WinForms context menu from the items.</summary>
        public ContextMenuStrip ToContextMenu()
        {
            var m = new ContextMenuStrip();
            foreach (var i in Items) if (i.Visible) { if (i.BeginGroup && m.Items.Count > 0) m.Items.Add(new ToolStripSeparator()); m.Items.Add(i.ToToolStrip()); }
            return m;
        }
    }

    public class DXPopupMenu : DXSubMenuItem { }
}

namespace DevExpress.Utils.Behaviors
{
    public class BehaviorManager : Component, ISupportInitialize
    {
        public BehaviorManager() { }
        public BehaviorManager(IContainer container) { container?.Add(this); }
        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace DevExpress.Utils.Drawing
{
    /// <summary>Drawing helper around a Graphics.</summary>
    public class GraphicsCache
    {
        public GraphicsCache(Graphics g) { Graphics = g; }
        public Graphics Graphics { get; }
        public void FillRectangle(Brush brush, Rectangle r) => Graphics.FillRectangle(brush, r);
        public void FillRectangle(Color color, Rectangle r) { using (var b = new SolidBrush(color)) Graphics.FillRectangle(b, r); }
        public void DrawRectangle(Pen pen, Rectangle r) => Graphics.DrawRectangle(pen, r);
        public void DrawRectangle(Rectangle r, Color color, int thickness) { using (var p = new Pen(color, thickness)) Graphics.DrawRectangle(p, r); }
        public void DrawString(string s, Font font, Brush brush, Rectangle r) => Graphics.DrawString(s, font, brush, r);
    }

    public class ObjectInfoArgs
    {
        public Rectangle Bounds { get; set; }
        public Rectangle CaptionRect { get; set; }
        public GraphicsCache Cache { get; set; }
        public Graphics Graphics => Cache?.Graphics;
    }
}

namespace DevExpress.Data
{
    public enum ColumnSortOrder { None, Ascending, Descending }
    public enum UnboundColumnType { Bound, Integer, Decimal, DateTime, String, Boolean, Object }
    public enum CustomSummaryProcess { Start, Calculate, Finalize }

    public class CustomSummaryEventArgs : EventArgs
    {
        public CustomSummaryProcess SummaryProcess { get; set; }
        public object TotalValue { get; set; }
        public int RowHandle { get; set; }
        public object Item { get; set; }
        public bool IsTotalSummary { get; set; } = true;
        public bool IsGroupSummary => !IsTotalSummary;
        /// <summary>
        /// Always gives null in this stub, unlike DevExpress, which gives the row's value of the
        /// named field.
        /// </summary>
        public object GetValue(string fieldName) => null;
    }

    public class SelectionChangedEventArgs : EventArgs
    {
        public SelectionChangedEventArgs() { }
        public SelectionChangedEventArgs(CollectionChangeAction action, int controllerRow) { Action = action; ControllerRow = controllerRow; }
        public CollectionChangeAction Action { get; }
        public int ControllerRow { get; }
    }
}

namespace DevExpress.Data.Mask
{
    public class NumericMaskManager
    {
        public NumericMaskManager(string mask, System.Globalization.CultureInfo culture, bool allowNull) { }
    }
}

namespace DevExpress.Drawing
{
    public enum DXFontStyle { Regular = 0, Bold = 1, Italic = 2, Underline = 4, Strikeout = 8 }
    public enum DXGraphicsUnit { World, Display, Pixel, Point, Inch, Document, Millimeter }

    public class DXFontAdditionalProperty
    {
        public DXFontAdditionalProperty(string name, object value) { Name = name; Value = value; }
        public string Name { get; }
        public object Value { get; }
    }

    /// <summary>A report font; converts to a GDI font for rendering.</summary>
    public class DXFont
    {
        public DXFont(string name, float size) : this(name, size, DXFontStyle.Regular) { }
        public DXFont(string name, float size, DXFontStyle style) : this(name, size, style, DXGraphicsUnit.Point) { }
        public DXFont(string name, float size, DXFontStyle style, DXGraphicsUnit unit, params DXFontAdditionalProperty[] props)
        { Name = name; Size = size; Style = style; Unit = unit; }
        public string Name { get; }
        public float Size { get; }
        public DXFontStyle Style { get; }
        public DXGraphicsUnit Unit { get; }
        public bool Bold => (Style & DXFontStyle.Bold) != 0;
        public Font ToFont() => new Font(Name, Size, (FontStyle)(int)Style, GraphicsUnit.Point);
        public static implicit operator DXFont(Font f) => f == null ? null : new DXFont(f.Name, f.SizeInPoints, (DXFontStyle)(int)f.Style);
        public static implicit operator Font(DXFont f) => f?.ToFont();
    }

    public class DXMargins
    {
        public DXMargins() { }
        public DXMargins(float left, float right, float top, float bottom) { Left = left; Right = right; Top = top; Bottom = bottom; }
        public float Left { get; set; }
        public float Right { get; set; }
        public float Top { get; set; }
        public float Bottom { get; set; }
    }
}

namespace DevExpress.Drawing.Printing
{
    public enum DXPaperKind { Custom, Letter, A4, A3, Legal }
}

namespace DevExpress.LookAndFeel
{
    public enum LookAndFeelStyle { Flat, UltraFlat, Style3D, Office2003, Skin }

    public class UserLookAndFeel : Skins.ISkinProvider
    {
        public string SkinName { get; set; }
        public bool UseDefaultLookAndFeel { get; set; } = true;
        public LookAndFeelStyle Style { get; set; }
        public static UserLookAndFeel Default { get; } = new UserLookAndFeel();
    }

    public class DefaultLookAndFeel : Component
    {
        public DefaultLookAndFeel() { }
        public DefaultLookAndFeel(IContainer container) { container?.Add(this); }
        public UserLookAndFeel LookAndFeel => UserLookAndFeel.Default;
    }
}

namespace DevExpress.Skins
{
    public interface ISkinProvider { string SkinName { get; } }
}
