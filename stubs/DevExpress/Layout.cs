// Stand-in for DevExpress.XtraLayout and .XtraDataLayout (no registry serves DevExpress): a layout control that
// places its items' controls top to bottom, each with its caption at the left. Written from the project's callers.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraLayout.Utils;

namespace DevExpress.XtraLayout.Utils
{
    public enum LayoutVisibility { Always, Never, OnlyInCustomization, OnlyInRuntime }
    public enum LayoutType { Vertical, Horizontal }

    public struct Padding
    {
        public Padding(int all) { Left = Right = Top = Bottom = all; }
        public Padding(int left, int right, int top, int bottom) { Left = left; Right = right; Top = top; Bottom = bottom; }
        public int Left { get; set; }
        public int Right { get; set; }
        public int Top { get; set; }
        public int Bottom { get; set; }
        public int All { get => Left; set { Left = Right = Top = Bottom = value; } }
    }
}

namespace DevExpress.XtraLayout
{
    public enum SizeConstraintsType { Default, SupportHorzAlignment, Custom }
    public enum TextAlignModeItem { UseParentOptions, AutoSize, CustomSize }
    public enum TextAlignModeGroup { UseParentOptions, AlignLocal, AlignWithChildren, AutoSize, CustomSize }
    public enum TextLocation { Default, Left, Top, Right, Bottom }

    public class OptionsItemText { public int TextToControlDistance { get; set; } public TextAlignModeGroup TextAlignMode { get; set; } }

    /// <summary>Base of layout items: caption, visibility and designer geometry (kept).</summary>
    public class BaseLayoutItem : Component, ISupportInitialize
    { void ISupportInitialize.BeginInit() { } void ISupportInitialize.EndInit() { }
        LayoutVisibility visibility;
        internal LayoutControl Owner;
        public string Name { get; set; }
        public string Text { get; set; } = "";
        public string CustomizationFormText { get; set; }
        public bool TextVisible { get; set; } = true;
        public LayoutVisibility Visibility { get => visibility; set { visibility = value; Owner?.Arrange(); } }
        public bool Visible => visibility == LayoutVisibility.Always || visibility == LayoutVisibility.OnlyInRuntime;
        public Point Location { get; set; }
        public Size Size { get; set; }
        public int Width { get => Size.Width; set => Size = new Size(value, Size.Height); }
        public int Height { get => Size.Height; set => Size = new Size(Size.Width, value); }
        public Size MaxSize { get; set; }
        public Size MinSize { get; set; }
        public Size TextSize { get; set; }
        public int TextToControlDistance { get; set; }
        public Utils.Padding Padding { get; set; }
        public Utils.Padding Spacing { get; set; }
        public SizeConstraintsType SizeConstraintsType { get; set; }
        public TextAlignModeItem TextAlignMode { get; set; }
        public Locations TextLocation { get; set; }
        public bool AllowHotTrack { get; set; }
        public int ImageToTextDistance { get; set; }
        public double BestFitWeight { get; set; }
        public object Tag { get; set; }
        public AppearanceObject AppearanceItemCaption { get; } = new AppearanceObject();
        public LayoutControlGroup Parent { get; internal set; }
        public OptionsToolTip OptionsToolTip { get; } = new OptionsToolTip();
    }
    public class OptionsToolTip { public string ToolTip { get; set; } }

    public class LayoutItem : BaseLayoutItem { }

    /// <summary>An item showing one control with its caption.</summary>
    public class LayoutControlItem : LayoutItem
    {
        public LayoutControlItem() { }
        public LayoutControlItem(LayoutControl owner, Control control) { Owner = owner; Control = control; }
        public Control Control { get; set; }
        public bool ContentVisible { get; set; } = true;
    }

    public class EmptySpaceItem : BaseLayoutItem { }
    public class SimpleSeparator : BaseLayoutItem { }
    public class SplitterItem : BaseLayoutItem { }
    public class SimpleLabelItem : BaseLayoutItem { }

    public class LayoutGroupItemCollection : List<BaseLayoutItem>
    {
        internal LayoutControlGroup Group;
        public new void Add(BaseLayoutItem i) { i.Parent = Group; base.Add(i); Group?.Owner?.Arrange(); }
        public void AddRange(BaseLayoutItem[] items) { foreach (var i in items) { i.Parent = Group; base.Add(i); } Group?.Owner?.Arrange(); }
    }

    /// <summary>A group of items.</summary>
    public class LayoutControlGroup : LayoutItem
    {
        public LayoutControlGroup() { Items = new LayoutGroupItemCollection { Group = this }; }
        public LayoutGroupItemCollection Items { get; }
        public bool EnableIndentsWithoutBorders { get; set; }
        public bool GroupBordersVisible { get; set; } = true;
        public bool AllowDrawBackground { get; set; } = true;
        public Utils.Padding CaptionImagePadding { get; set; }
        public OptionsItemText OptionsItemText { get; } = new OptionsItemText();
        public LayoutControlItem AddItem(string text, Control control)
        {
            var i = new LayoutControlItem { Text = text, Control = control, Owner = Owner };
            Owner?.Controls.Add(control);
            Items.Add(i);
            return i;
        }
        public LayoutControlItem AddItem() { var i = new LayoutControlItem { Owner = Owner }; Items.Add(i); return i; }
        public LayoutControlGroup AddGroup(string text) { var g = new LayoutControlGroup { Text = text, Owner = Owner }; Items.Add(g); return g; }
        public void Clear() { Items.Clear(); Owner?.Arrange(); }
        internal IEnumerable<BaseLayoutItem> Ordered() => Items.OrderBy(i => i.Location.Y).ThenBy(i => i.Location.X);
    }

    public class TabbedControlGroup : LayoutControlGroup { }

    public class OptionsCustomizationForm { public Rectangle DesignTimeCustomizationFormPositionAndSize { get; set; } }
    public class LayoutOptionsView
    {
        public bool DrawItemBorders { get; set; }
        public bool UseDefaultDragAndDropRendering { get; set; } = true;
    }

    /// <summary>Places the visible items' controls top to bottom, each with its caption at the left.</summary>
    public class LayoutControl : Control, ISupportInitialize
    {
        LayoutControlGroup root; bool arranging;
        readonly List<Label> captions = new List<Label>();
        public LayoutControl() { SetStyle(ControlStyles.SupportsTransparentBackColor, true); Root = new LayoutControlGroup(); AutoScroll2 = true; }
        public LayoutControlGroup Root { get => root; set { root = value; if (value != null) SetOwner(value); Arrange(); } }
        void SetOwner(LayoutControlGroup g) { g.Owner = this; foreach (var i in g.Items) { i.Owner = this; if (i is LayoutControlGroup sg) SetOwner(sg); } }
        public LayoutGroupItemCollection HiddenItems { get; } = new LayoutGroupItemCollection();
        public OptionsCustomizationForm OptionsCustomizationForm { get; } = new OptionsCustomizationForm();
        public LayoutOptionsView OptionsView { get; } = new LayoutOptionsView();
        public object MenuManager { get; set; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new LookAndFeel.UserLookAndFeel();
        public bool AutoScroll2 { get; set; }
        public void BeginInit() { }
        public void EndInit() => Arrange();
        /// <summary>
        /// BeginUpdate does nothing in this stub, so every Items.Add or Visibility change between
        /// it and EndUpdate still runs Arrange at once. In DevExpress, BeginUpdate holds off layout
        /// updates until EndUpdate.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() => Arrange();
        /// <summary>
        /// SaveLayoutToXml writes nothing in this stub, unlike DevExpress, which saves the layout
        /// to the given XML file.
        /// </summary>
        public void SaveLayoutToXml(string path) { }
        /// <summary>
        /// RestoreLayoutFromXml reads nothing here, whereas DevExpress loads a saved layout from
        /// the file.
        /// </summary>
        public void RestoreLayoutFromXml(string path) { }
        public IEnumerable<BaseLayoutItem> Items => All(root);
        static IEnumerable<BaseLayoutItem> All(LayoutControlGroup g)
        {
            if (g == null) yield break;
            foreach (var i in g.Items) { yield return i; if (i is LayoutControlGroup sg) foreach (var x in All(sg)) yield return x; }
        }
        protected override void OnLayout(LayoutEventArgs e) { base.OnLayout(e); Arrange(); }
        protected override void OnResize(EventArgs e) { base.OnResize(e); Arrange(); }

        /// <summary>
        /// Arrange stacks one row per visible item and ignores each item's Location, Size, MinSize,
        /// MaxSize, Padding, Spacing and TextLocation. DevExpress places items by this layout
        /// geometry.
        /// </summary>
        internal void Arrange()
        {
            if (arranging || root == null) return;
            arranging = true;
            try
            {
                var rows = new List<(string caption, Control control, int indent)>();
                Collect(root, 0, rows);
                int labelWidth = 0, used = 0;
                foreach (var r in rows) if (!string.IsNullOrEmpty(r.caption)) labelWidth = Math.Max(labelWidth, TextRenderer.MeasureText(r.caption, Font).Width + 6);
                Label Caption(string text, Font font)
                {
                    if (used == captions.Count) { var n = new Label { AutoSize = false }; captions.Add(n); Controls.Add(n); }
                    var l = captions[used++]; l.Text = text; l.Font = font; l.Visible = true; return l;
                }
                int y = 4;
                foreach (var r in rows)
                {
                    int x = 4 + r.indent;
                    if (r.control == null)
                    {
                        var head = Caption(r.caption, new Font(Font, FontStyle.Bold));
                        head.Location = new Point(x, y); head.Size = new Size(Math.Max(40, ClientSize.Width - x - 8), 18); y += 22; continue;
                    }
                    int h = Math.Max(r.control.Height, 20);
                    if (!string.IsNullOrEmpty(r.caption))
                    {
                        var lab = Caption(r.caption, Font);
                        lab.Location = new Point(x, y + 2); lab.Size = new Size(labelWidth, 18);
                    }
                    int cx = x + (labelWidth > 0 ? labelWidth + 4 : 0);
                    if (r.control.Parent != this) Controls.Add(r.control);
                    r.control.Location = new Point(cx, y);
                    r.control.Width = Math.Max(40, ClientSize.Width - cx - 8);
                    r.control.Visible = true;
                    y += h + 4;
                }
                for (int k = used; k < captions.Count; k++) captions[k].Visible = false;
                foreach (var i in All(root).Concat(HiddenItems).OfType<LayoutControlItem>())
                    if (i.Control != null && !IsShown(i)) i.Control.Visible = false;
            }
            finally { arranging = false; }
        }
        static bool IsShown(BaseLayoutItem i) { for (var x = i; x != null; x = x.Parent) if (!x.Visible) return false; return true; }
        void Collect(LayoutControlGroup g, int indent, List<(string, Control, int)> rows)
        {
            foreach (var i in g.Ordered())
            {
                if (!i.Visible) continue;
                if (i is LayoutControlGroup sg)
                {
                    if (sg.TextVisible && !string.IsNullOrEmpty(sg.Text) && sg.GroupBordersVisible) rows.Add((sg.Text, null, indent));
                    Collect(sg, indent + (sg.GroupBordersVisible ? 8 : 0), rows);
                }
                else if (i is LayoutControlItem li && li.Control != null) rows.Add((li.TextVisible ? li.Text : "", li.Control, indent));
            }
        }
    }
}

namespace DevExpress.XtraDataLayout
{
    /// <summary>Layout control that also keeps a DataSource (its items' controls are bound by the designer code).</summary>
    public class DataLayoutControl : XtraLayout.LayoutControl
    {
        public object DataSource { get; set; }
        public string DataMember { get; set; }
    }
}
