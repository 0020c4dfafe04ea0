// Stand-in for DevExpress.XtraBars and .XtraBars.Ribbon (no registry serves DevExpress): bars, ribbons, status bars
// and popup menus shown as WinForms ToolStrips/menus; items show their captions and raise ItemClick when clicked.
// Written from the project's callers; style values are kept and do nothing else.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraBars
{
    public enum BarItemVisibility { Always, Never, OnlyInCustomizing, OnlyInRuntime }
    public enum BarItemPaintStyle { Standard, Caption, CaptionInMenu, CaptionGlyph }
    public enum BarLinkUserDefines { None = 0, Caption = 1, PaintStyle = 2, Width = 4, Glyph = 8, KeyTip = 16 }
    public enum BarDockStyle { None, Left, Top, Right, Bottom, Standalone }
    public enum BarCanDockStyle { Floating = 1, Left = 2, Top = 4, Right = 8, Bottom = 16, Standalone = 32, All = 63 }
    public enum BarItemLinkAlignment { Default, Left, Right }
    public enum BarAutoPopupMode { Default, All, OnlyMenu, None }
    public enum BarStaticItemSize { None, Content, Spring }
    public enum BarButtonStyle { Default, Check, DropDown, CheckDropDown }

    public class ItemClickEventArgs : EventArgs
    {
        public ItemClickEventArgs(BarItem item, BarItemLink link) { Item = item; Link = link; }
        public BarItem Item { get; }
        public BarItemLink Link { get; }
    }
    public delegate void ItemClickEventHandler(object sender, ItemClickEventArgs e);

    public class BarItemCustomDrawEventArgs : EventArgs
    {
        public BarItemCustomDrawEventArgs(Graphics g, Rectangle bounds, BarItemLink link) { Graphics = g; Bounds = bounds; RibbonItemInfo = new RibbonItemInfoStub(link); Cache = new Utils.Drawing.GraphicsCache(g); }
        public Graphics Graphics { get; }
        public Rectangle Bounds { get; }
        public Rectangle GlyphBounds => Bounds;
        public Utils.Drawing.GraphicsCache Cache { get; }
        public RibbonItemInfoStub RibbonItemInfo { get; }
        /// <summary>
        /// DrawBackground paints nothing in this stub, unlike DevExpress, where it draws the item's
        /// default background. A custom-draw handler that calls it and then draws only text gets no
        /// background behind that text.
        /// </summary>
        public void DrawBackground() { }
        public bool Handled { get; set; }
    }
    public class RibbonItemInfoStub
    {
        internal RibbonItemInfoStub(BarItemLink link) { Item = link; }
        public BarItemLink Item { get; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public Rectangle GlyphBounds { get; set; }
    }
    public delegate void BarItemCustomDrawEventHandler(object sender, BarItemCustomDrawEventArgs e);

    public class BarItemAppearance : StateAppearances { }

    /// <summary>A command or value shown on bars, ribbon groups and menus.</summary>
    public class BarItem : Component
    {
        string caption = ""; bool enabled = true; BarItemVisibility visibility;
        internal readonly List<ToolStripItem> Shown = new List<ToolStripItem>();
        public BarItem() { }
        public string Caption { get => caption; set { caption = value; foreach (var t in Shown) t.Text = value; } }
        public string Name { get; set; }
        public int Id { get; set; }
        public object Tag { get; set; }
        public string Hint { get; set; }
        public string Description { get; set; }
        public bool Enabled { get => enabled; set { enabled = value; foreach (var t in Shown) t.Enabled = value; } }
        public BarItemVisibility Visibility { get => visibility; set { visibility = value; foreach (var t in Shown) t.Visible = IsShown; } }
        internal bool IsShown => visibility == BarItemVisibility.Always || visibility == BarItemVisibility.OnlyInRuntime;
        public Image Glyph { get => ImageOptions.Image; set => ImageOptions.Image = value; }
        public Image LargeGlyph { get => ImageOptions.LargeImage; set => ImageOptions.LargeImage = value; }
        public BarItemImageOptions ImageOptions { get; } = new BarItemImageOptions();
        public BarItemAppearance ItemAppearance { get; } = new BarItemAppearance();
        public BarItemAppearance ItemInMenuAppearance { get; } = new BarItemAppearance();
        public BarItemPaintStyle PaintStyle { get; set; }
        public BarItemLinkAlignment Alignment { get; set; }
        public bool CausesValidation { get; set; }
        public bool ShowItemShortcut { get; set; }
        public string ShortcutKeyDisplayString { get; set; }
        public int MergeOrder { get; set; }
        public int Width { get; set; }
        public int LargeWidth { get; set; }
        public Size Size { get; set; }
        public bool AllowHtmlText { get; set; }
        public bool AllowRightClickInMenu { get; set; }
        public bool CloseRadialMenuOnItemClick { get; set; }
        public Guid CategoryGuid { get; set; }
        public BarManager Manager { get; set; }
        public BarItemLinkCollection Links { get; } = new BarItemLinkCollection(null);

        public event ItemClickEventHandler ItemClick;
        public event ItemClickEventHandler ItemPress;
        public event ItemClickEventHandler ItemDoubleClick;
        public void Refresh() { foreach (var t in Item_Shown()) t.Invalidate(); }
        IEnumerable<ToolStripItem> Item_Shown() => Shown;
        public void PerformClick() => OnClick(null);
        public void PerformClick(BarItemLink link) => OnClick(link);
        protected internal virtual void OnClick(BarItemLink link)
        {
            PushFocusedEditor(Manager?.Form ?? Shown.Select(t => t.Owner?.FindForm()).FirstOrDefault(f => f != null) ?? Form.ActiveForm);
            var e = new ItemClickEventArgs(this, link);
            ItemPress?.Invoke(this, e);
            ItemClick?.Invoke(this, e);
            Manager?.RaiseItemClick(this, e);
        }
        /// <summary>
        /// The focused editor's bound value reaches its record before ItemClick, as on .NET, where the handler's
        /// BindingSource.EndEdit pulls it (Mono's does not) and a validating item validates it.
        /// </summary>
        static void PushFocusedEditor(Control form)
        {
            var c = form;
            for (var k = form; k != null; k = k.Controls.Cast<Control>().FirstOrDefault(x => x.ContainsFocus)) c = k;
            for (; c != null && c != form; c = c.Parent)
                foreach (Binding b in c.DataBindings) if (b.DataSourceUpdateMode == DataSourceUpdateMode.OnValidation) b.WriteValue();
        }
        internal void RaiseDoubleClick(BarItemLink link) => ItemDoubleClick?.Invoke(this, new ItemClickEventArgs(this, link));

        /// <summary>Makes the WinForms item that shows this bar item (in a menu when inMenu).</summary>
        internal virtual ToolStripItem CreateToolStripItem(BarItemLink link, bool inMenu)
        {
            ToolStripItem t = inMenu ? new ToolStripMenuItem(Caption) : (ToolStripItem)new ToolStripButton(Caption);
            if (ImageOptions.Image != null) t.Image = ImageOptions.Image;
            t.DisplayStyle = inMenu || t.Image == null || PaintStyle != BarItemPaintStyle.Standard ? ToolStripItemDisplayStyle.ImageAndText : ToolStripItemDisplayStyle.Image;
            if (t.DisplayStyle == ToolStripItemDisplayStyle.Image && string.IsNullOrEmpty(Caption) == false && t.Image == null) t.DisplayStyle = ToolStripItemDisplayStyle.Text;
            t.Click += (s, e) => OnClick(link);
            t.DoubleClickEnabled = true;
            t.DoubleClick += (s, e) => RaiseDoubleClick(link);
            return Register(t);
        }
        protected internal ToolStripItem Register(ToolStripItem t)
        {
            t.Name = Name; t.Tag = this; t.Enabled = Enabled; t.Visible = IsShown; t.ToolTipText = Hint;
            if (Alignment == BarItemLinkAlignment.Right) t.Alignment = ToolStripItemAlignment.Right;
            Shown.Add(t);
            return t;
        }
    }
    [Flags] public enum RibbonItemStyles { Default = 0, Large = 1, SmallWithText = 2, SmallWithoutText = 4, All = 7 }

    public class BarItemImageOptions : XtraEditors.ImageOptions
    {
        public Size ImageSize { get; set; }
    }

    public class BarBaseButtonItem : BarItem
    {
        bool down;
        public bool Down { get => down; set { down = value; foreach (var t in Shown) if (t is ToolStripButton b) b.Checked = value; else if (t is ToolStripMenuItem m) m.Checked = value; } }
        public BarButtonStyle ButtonStyle { get; set; }
        public bool DropDownEnabled { get; set; } = true;
        public PopupMenu DropDownControl { get; set; }
    }

    public class BarButtonItem : BarBaseButtonItem
    {
        public BarButtonItem() { }
        public BarButtonItem(BarManager manager, string caption) { Manager = manager; Caption = caption; manager?.Items.Add(this); }
        /// <summary>
        /// The imageIndex argument is dropped here, so no image from the manager's Images appears.
        /// DevExpress, by contrast, sets the item's image index from it.
        /// </summary>
        public BarButtonItem(BarManager manager, string caption, int imageIndex) : this(manager, caption) { }
    }

    public class BarCheckItem : BarBaseButtonItem
    {
        public BarCheckItem() { ButtonStyle = BarButtonStyle.Check; }
        public BarCheckItem(BarManager manager, bool isChecked) : this() { Manager = manager; Checked = isChecked; }
        public bool Checked { get => Down; set { if (Down == value) return; Down = value; CheckedChanged?.Invoke(this, new ItemClickEventArgs(this, null)); } }
        protected internal override void OnClick(BarItemLink link) { Checked = !Checked; base.OnClick(link); }
        public event ItemClickEventHandler CheckedChanged;
    }
    public enum CheckBoxVisibility { None, BeforeText, AfterText }

    public class BarStaticItem : BarItem
    {
        public bool AutoSize { get; set; } = true;
        public BarStaticItemSize AutoSizeMode { get; set; }
        public StringAlignment TextAlignment { get; set; }
        internal override ToolStripItem CreateToolStripItem(BarItemLink link, bool inMenu)
        {
            var t = new ToolStripLabel(Caption) { Image = ImageOptions.Image };
            t.Click += (s, e) => OnClick(link);
            return Register(t);
        }
    }

    public class BarHeaderItem : BarStaticItem { }

    /// <summary>A container of links that show as a drop-down; BarSubItem is one.</summary>
    public class BarLinkContainerItem : BarItem
    {
        public BarLinkContainerItem() { ItemLinks = new BarItemLinkCollection(null); }
        public BarLinkContainerItem(BarManager manager, string caption) : this() { Manager = manager; Caption = caption; manager?.Items.Add(this); }
        public BarItemLinkCollection ItemLinks { get; }
        public LinksInfo LinksPersistInfo { get; } = new LinksInfo();
        public BarItemLink AddItem(BarItem item) => ItemLinks.Add(item);
        public event EventHandler Popup;
        public event EventHandler CloseUp;
        internal override ToolStripItem CreateToolStripItem(BarItemLink link, bool inMenu)
        {
            ToolStripDropDownItem t = inMenu ? new ToolStripMenuItem(Caption) : (ToolStripDropDownItem)new ToolStripDropDownButton(Caption);
            t.Image = ImageOptions.Image;
            t.DropDownOpening += (s, e) =>
            {
                t.DropDownItems.Clear();
                foreach (var l in AllLinks()) if (l.Visible) { if (l.BeginGroup && t.DropDownItems.Count > 0) t.DropDownItems.Add(new ToolStripSeparator()); t.DropDownItems.Add(l.Item.CreateToolStripItem(l, true)); }
                Popup?.Invoke(this, EventArgs.Empty);
            };
            t.DropDownClosed += (s, e) => CloseUp?.Invoke(this, EventArgs.Empty);
            t.DropDownItems.Add(new ToolStripMenuItem("")); // placeholder so the arrow shows; filled on opening
            t.Click += (s, e) => OnClick(link);
            return Register(t);
        }
        internal IEnumerable<BarItemLink> AllLinks() => LinksPersistInfo.ToLinks().Concat(ItemLinks);
    }
    public enum MenuDrawMode { Default, LargeImagesText, SmallImagesText }

    /// <summary>A sub menu: its links show as a drop-down.</summary>
    public class BarSubItem : BarLinkContainerItem
    {
        public BarSubItem() { }
        public BarSubItem(BarManager manager, string caption) : base(manager, caption) { }
    }
    public class BarLinkContainerExItem : BarSubItem { }

    public class BarButtonGroup : BarSubItem
    {
    }

    /// <summary>A list of strings shown as sub items; ListItemClick gives the index.</summary>
    public class BarListItem : BarSubItem
    {
        public System.Collections.Specialized.StringCollection Strings { get; } = new System.Collections.Specialized.StringCollection();
        public int ItemIndex { get; set; } = -1;
        public bool ShowChecks { get; set; }
        public event ListItemClickEventHandler ListItemClick;
        internal override ToolStripItem CreateToolStripItem(BarItemLink link, bool inMenu)
        {
            ToolStripDropDownItem t = inMenu ? new ToolStripMenuItem(Caption) : (ToolStripDropDownItem)new ToolStripDropDownButton(Caption);
            t.DropDownOpening += (s, e) =>
            {
                t.DropDownItems.Clear();
                for (int i = 0; i < Strings.Count; i++)
                {
                    int idx = i;
                    var m = new ToolStripMenuItem(Strings[i]) { Checked = ShowChecks && i == ItemIndex };
                    m.Click += (s2, e2) => { ItemIndex = idx; ListItemClick?.Invoke(this, new ListItemClickEventArgs(idx)); OnClick(link); };
                    t.DropDownItems.Add(m);
                }
            };
            t.DropDownItems.Add(new ToolStripMenuItem(""));
            return Register(t);
        }
    }
    public class ListItemClickEventArgs : EventArgs { public ListItemClickEventArgs(int index) { Index = index; } public int Index { get; } }
    public delegate void ListItemClickEventHandler(object sender, ListItemClickEventArgs e);

    /// <summary>An editor on a bar: Edit is the RepositoryItem; EditValue is kept and shown in the hosted editor.</summary>
    public class BarEditItem : BarItem
    {
        object editValue; RepositoryItem edit;
        readonly List<BaseEdit> editors = new List<BaseEdit>();
        public BarEditItem() { }
        public BarEditItem(BarManager manager, RepositoryItem edit) { Manager = manager; Edit = edit; }
        public RepositoryItem Edit { get => edit; set => edit = value; }
        public object EditValue
        {
            get => editValue;
            set { if (Equals(editValue, value)) return; editValue = value; foreach (var ed in editors) ed.EditValue = value; EditValueChanged?.Invoke(this, EventArgs.Empty); }
        }
        public int EditWidth { get; set; } = 100;
        public int EditHeight { get; set; }
        public bool CanOpenEdit { get; set; } = true;
        public bool AutoFillWidthInMenu { get; set; }
        public HorzAlignment CaptionAlignment { get; set; }
        public event EventHandler EditValueChanged;
        /// <summary>
        /// ShowingEditor is declared but never raised in this stub, unlike DevExpress, which raises
        /// it before the in-place editor opens. CanOpenEdit likewise stops nothing here.
        /// </summary>
        public event EventHandler ShowingEditor;
        internal override ToolStripItem CreateToolStripItem(BarItemLink link, bool inMenu)
        {
            var ed = edit != null ? edit.CreateEditor() : new TextEdit();
            ed.EditValue = editValue;
            ed.Width = EditWidth > 0 ? EditWidth : 100;
            ed.EditValueChanged += (s, e) => { if (!Equals(editValue, ed.EditValue)) { editValue = ed.EditValue; foreach (var o in editors) if (o != ed) o.EditValue = editValue; EditValueChanged?.Invoke(this, EventArgs.Empty); } };
            editors.Add(ed);
            var host = new ToolStripControlHost(ed) { AutoSize = false, Width = ed.Width, Height = 22 };
            if (!string.IsNullOrEmpty(Caption)) host.ToolTipText = Caption;
            return Register(host);
        }
    }

    /// <summary>Link of an item in a bar, group or menu.</summary>
    public class BarItemLink
    {
        internal BarItemLink(BarItem item) { Item = item; }
        public BarItem Item { get; }
        public bool BeginGroup { get; set; }
        public bool Visible { get; set; } = true;
        public string Caption { get => Item.Caption; set => Item.Caption = value; }
        public BarItemPaintStyle PaintStyle { get; set; }
        public object Data { get; set; }
        public int Width { get; set; }
        /// <summary>
        /// Bounds is always Rectangle.Empty and Focus does nothing in this stub. In DevExpress, a
        /// link reports its on-screen rectangle and can take focus, so code that places a popup
        /// from Bounds lands at the origin here.
        /// </summary>
        public Rectangle Bounds => Rectangle.Empty;
        public void Focus() { }
        public void Invalidate() { foreach (var t in Item.Shown) t.Invalidate(); }
        public RepositoryItem Edit => (Item as BarEditItem)?.Edit;
    }
    public class BarButtonItemLink : BarItemLink { internal BarButtonItemLink(BarItem i) : base(i) { } }
    public class BarEditItemLink : BarItemLink
    {
        internal BarEditItemLink(BarItem i) : base(i) { }
        public object EditValue { get => ((BarEditItem)Item).EditValue; set => ((BarEditItem)Item).EditValue = value; }
    }
    public class BarLinksHolder { }

    public class BarItemLinkCollection : IEnumerable<BarItemLink>
    {
        readonly List<BarItemLink> list = new List<BarItemLink>();
        readonly Action changed;
        internal BarItemLinkCollection(Action changed) { this.changed = changed; }
        internal static BarItemLink MakeLink(BarItem item) => item is BarEditItem ? new BarEditItemLink(item) : item is BarButtonItem ? new BarButtonItemLink(item) : new BarItemLink(item);
        public BarItemLink Add(BarItem item) { var l = MakeLink(item); list.Add(l); item.Links.list.Add(l); changed?.Invoke(); return l; }
        public BarItemLink Add(BarItem item, bool beginGroup) { var l = Add(item); l.BeginGroup = beginGroup; return l; }
        /// <summary>
        /// The key tip is ignored in this stub, unlike DevExpress, which stores it on the new link.
        /// </summary>
        public BarItemLink Add(BarItem item, string keyTip) => Add(item);
        public void AddRange(BarItem[] items) { foreach (var i in items) Add(i); }
        public BarItemLink Insert(int index, BarItem item) { var l = MakeLink(item); list.Insert(index, l); changed?.Invoke(); return l; }
        public void Remove(BarItemLink link) { list.Remove(link); changed?.Invoke(); }
        public void Remove(BarItem item) { list.RemoveAll(l => l.Item == item); changed?.Invoke(); }
        public void RemoveAt(int index) { list.RemoveAt(index); changed?.Invoke(); }
        public void Clear() { list.Clear(); changed?.Invoke(); }
        public int Count => list.Count;
        public BarItemLink this[int index] => list[index];
        public IEnumerator<BarItemLink> GetEnumerator() => list.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => list.GetEnumerator();
    }

    /// <summary>Designer form of a link: the item, whether it starts a group, user-defined paint style.</summary>
    public class LinkPersistInfo
    {
        public LinkPersistInfo(BarItem item) { Item = item; }
        public LinkPersistInfo(BarItem item, bool beginGroup) { Item = item; BeginGroup = beginGroup; }
        public LinkPersistInfo(BarLinkUserDefines userDefine, BarItem item, BarItemPaintStyle paintStyle) { Item = item; PaintStyle = paintStyle; }
        public LinkPersistInfo(BarLinkUserDefines userDefine, BarItem item, bool beginGroup, BarItemPaintStyle paintStyle) { Item = item; BeginGroup = beginGroup; PaintStyle = paintStyle; }
        /// <summary>
        /// These constructors ignore the caption, width, glyph and userDefine arguments, so each
        /// link keeps its item's own caption and image. DevExpress, by contrast, applies the values
        /// that userDefine names to that link alone.
        /// </summary>
        public LinkPersistInfo(BarLinkUserDefines userDefine, BarItem item, string caption, bool beginGroup) { Item = item; BeginGroup = beginGroup; }
        public LinkPersistInfo(BarLinkUserDefines userDefine, BarItem item, string caption, bool beginGroup, bool mostRecentlyUsed, bool visible, int width) { Item = item; BeginGroup = beginGroup; Visible = visible; }
        public LinkPersistInfo(BarLinkUserDefines userDefine, BarItem item, string caption, bool beginGroup, bool mostRecentlyUsed, bool visible, int width, object glyph) { Item = item; BeginGroup = beginGroup; Visible = visible; }
        public LinkPersistInfo(BarLinkUserDefines userDefine, BarItem item, string caption, bool beginGroup, bool mostRecentlyUsed, bool visible, int width, object glyph, BarItemPaintStyle paintStyle) { Item = item; BeginGroup = beginGroup; Visible = visible; PaintStyle = paintStyle; }
        public LinkPersistInfo(BarLinkUserDefines userDefine, BarItem item, string caption, bool beginGroup, bool mostRecentlyUsed, bool visible, int width, object glyph, BarItemPaintStyle paintStyle, string keyTip, string dropDownKeyTip) : this(userDefine, item, caption, beginGroup, mostRecentlyUsed, visible, width, glyph, paintStyle) { }
        public BarItem Item { get; }
        public bool BeginGroup { get; }
        public bool Visible { get; } = true;
        public BarItemPaintStyle PaintStyle { get; }
    }

    public class LinksInfo : List<LinkPersistInfo>
    {
        internal Action changed;
        public void AddRange(LinkPersistInfo[] items) { base.AddRange(items); changed?.Invoke(); }
        internal IEnumerable<BarItemLink> ToLinks()
        {
            foreach (var p in this) { if (p.Item == null) continue; var l = BarItemLinkCollection.MakeLink(p.Item); l.BeginGroup = p.BeginGroup; l.Visible = p.Visible; l.PaintStyle = p.PaintStyle; yield return l; }
        }
    }

    public class BarOptions
    {
        public bool AllowQuickCustomization { get; set; } = true;
        public bool AllowRename { get; set; }
        public BarAutoPopupMode AutoPopupMode { get; set; }
        public bool DisableClose { get; set; }
        public bool DisableCustomization { get; set; }
        public bool DrawBorder { get; set; } = true;
        public bool DrawDragBorder { get; set; } = true;
        public bool MultiLine { get; set; }
        public bool RotateWhenVertical { get; set; } = true;
        public bool UseWholeRow { get; set; }
        public bool Hidden { get; set; }
    }

    /// <summary>A tool bar, main menu or status bar of a BarManager: a ToolStrip in its dock control.</summary>
    public class Bar
    {
        internal BarManager Manager;
        internal ToolStrip Strip;
        public Bar() { LinksPersistInfo.changed = Rebuild; ItemLinks = new BarItemLinkCollection(Rebuild); }
        public Bar(BarManager manager) : this() { manager?.Bars.Add(this); }
        public Bar(BarManager manager, string name) : this(manager) { BarName = name; Text = name; }
        public string BarName { get; set; }
        public string Text { get; set; }
        public BarCanDockStyle CanDockStyle { get; set; } = BarCanDockStyle.All;
        public int DockCol { get; set; }
        public int DockRow { get; set; }
        public BarDockStyle DockStyle { get; set; } = BarDockStyle.Top;
        public Point FloatLocation { get; set; }
        public Size FloatSize { get; set; }
        public int Offset { get; set; }
        public bool Visible { get => visible; set { visible = value; if (Strip != null) Strip.Visible = value; } }
        bool visible = true;
        public BarOptions OptionsBar { get; } = new BarOptions();
        public StandaloneBarDockControl StandaloneBarDockControl { get; set; }
        public LinksInfo LinksPersistInfo { get; } = new LinksInfo();
        public BarItemLinkCollection ItemLinks { get; }
        public BarItemLink AddItem(BarItem item) => ItemLinks.Add(item);
        public bool IsMainMenu => Manager?.MainMenu == this;
        public bool IsStatusBar => Manager?.StatusBar == this;
        public void Reset() { }

        internal IEnumerable<BarItemLink> AllLinks() => LinksPersistInfo.ToLinks().Concat(ItemLinks);

        internal ToolStrip Build()
        {
            ToolStrip s = IsMainMenu ? new MenuStrip() : IsStatusBar ? new StatusStrip() : new ToolStrip { GripStyle = ToolStripGripStyle.Hidden };
            s.Dock = System.Windows.Forms.DockStyle.Top; s.Visible = visible; s.Text = Text; s.Name = BarName; s.Tag = this;
            Fill(s);
            Strip = s;
            return s;
        }
        void Fill(ToolStrip s)
        {
            s.Items.Clear();
            foreach (var l in AllLinks())
            {
                if (!l.Visible) continue;
                if (l.BeginGroup && s.Items.Count > 0) s.Items.Add(new ToolStripSeparator());
                var t = l.Item.CreateToolStripItem(l, false);
                if (IsMainMenu && t is ToolStripDropDownButton) { l.Item.Shown.Remove(t); t = l.Item.CreateToolStripItem(l, true); }
                s.Items.Add(t);
            }
        }
        void Rebuild() { if (Strip != null) Fill(Strip); }
    }

    public class BarCollection : List<Bar>
    {
        internal BarManager Owner;
        public new void Add(Bar b) { b.Manager = Owner; base.Add(b); }
        public void AddRange(Bar[] bars) { foreach (var b in bars) Add(b); }
        public Bar this[string name] => this.FirstOrDefault(b => b.BarName == name);
    }

    public class BarItems : List<BarItem>
    {
        internal BarManager Owner;
        public new void Add(BarItem i) { i.Manager = Owner; base.Add(i); }
        public void AddRange(BarItem[] items) { foreach (var i in items) Add(i); }
        public BarItem this[string name] => this.FirstOrDefault(i => i.Name == name);
    }

    public class DockControlCollection : List<Control>
    {
        public void AddRange(Control[] cs) => base.AddRange(cs);
    }

    /// <summary>The area at a form's edge that holds bars.</summary>
    public class BarDockControl : Control
    {
        public BarDockControl() { SetStyle(ControlStyles.SupportsTransparentBackColor, true); }
        public BarManager Manager { get; set; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        internal void Arrange()
        {
            int h = 0;
            foreach (Control c in Controls) if ((c.Tag as Bar)?.Visible ?? true) h += c.Height;
            if (Dock == DockStyle.Top || Dock == DockStyle.Bottom) Height = h;
            else if (Dock == DockStyle.Left || Dock == DockStyle.Right) Width = Controls.Count == 0 ? 0 : Width;
        }
        protected override void OnControlAdded(ControlEventArgs e) { base.OnControlAdded(e); e.Control.SizeChanged += (s, a) => Arrange(); Arrange(); }
    }

    public class StandaloneBarDockControl : BarDockControl
    {
        public override bool AutoSize { get; set; }
    }

    public class BarAndDockingController : Component, ISupportInitialize
    { void ISupportInitialize.BeginInit() { } void ISupportInitialize.EndInit() { }
        public BarAndDockingController() { }
        public BarAndDockingController(IContainer c) { c?.Add(this); }
        public LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new LookAndFeel.UserLookAndFeel();
        public BarPropertiesBar PropertiesBar { get; } = new BarPropertiesBar();
        public RibbonAppearances AppearancesRibbon { get; } = new RibbonAppearances();
    }
    public class BarPropertiesBar
    {
        public DefaultBoolean AllowLinkLighting { get; set; }
        public Size DefaultGlyphSize { get; set; }
        public Size DefaultLargeGlyphSize { get; set; }
    }
    public class RibbonAppearances { public AppearanceObject Item { get; } = new AppearanceObject(); }

    /// <summary>Holds bars and items of a form; on EndInit puts each bar's ToolStrip into its dock control.</summary>
    public class BarManager : Component, ISupportInitialize
    {
        bool initializing; Control form;
        public BarManager() { Bars = new BarCollection { Owner = this }; Items = new BarItems { Owner = this }; }
        public BarManager(IContainer container) : this() { container?.Add(this); }
        public BarCollection Bars { get; }
        public BarItems Items { get; }
        public DockControlCollection DockControls { get; } = new DockControlCollection();
        public RepositoryItemCollection RepositoryItems { get; } = new RepositoryItemCollection();
        public Bar MainMenu { get; set; }
        public Bar StatusBar { get; set; }
        public Control Form { get => form; set { form = value; if (!initializing) Build(); } }
        public int MaxItemId { get; set; }
        public bool AllowCustomization { get; set; } = true;
        public bool AllowItemAnimatedHighlighting { get; set; }
        public bool AllowMoveBarOnToolbar { get; set; } = true;
        public bool AllowQuickCustomization { get; set; } = true;
        public bool AllowShowToolbarsPopup { get; set; } = true;
        public bool CloseButtonAffectAllTabs { get; set; }
        public bool ShowFullMenusAfterDelay { get; set; }
        public bool ShowScreenTipsInToolbars { get; set; } = true;
        public bool ShowShortcutInScreenTips { get; set; } = true;
        public object Controller { get; set; }
        public ImageCollection Images { get; set; }
        public ImageCollection LargeImages { get; set; }
        public ToolTipController ToolTipController { get; set; }
        public event ItemClickEventHandler ItemClick;
        internal void RaiseItemClick(BarItem item, ItemClickEventArgs e) => ItemClick?.Invoke(item, e);
        public void BeginInit() => initializing = true;
        public void EndInit() { initializing = false; Build(); }
        /// <summary>
        /// BeginUpdate and EndUpdate do nothing here, unlike DevExpress, which holds back layout
        /// until EndUpdate. Each link change in between rebuilds its bar's ToolStrip at once.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() { }
        public void ForceInitialize() => Build();

        void Build()
        {
            if (form == null) return;
            foreach (var dc in DockControls.OfType<BarDockControl>()) dc.Controls.Clear();
            foreach (var b in Bars)
            {
                var strip = b.Build();
                BarDockControl target = b.DockStyle == BarDockStyle.Standalone ? b.StandaloneBarDockControl : Dock(b.DockStyle);
                if (target == null) { form.Controls.Add(strip); strip.Dock = b.DockStyle == BarDockStyle.Bottom ? DockStyle.Bottom : DockStyle.Top; continue; }
                target.Controls.Add(strip);
                strip.Dock = DockStyle.Top;
                strip.BringToFront();
                target.Arrange();
            }
        }
        BarDockControl Dock(BarDockStyle s)
        {
            var want = s == BarDockStyle.Bottom ? DockStyle.Bottom : s == BarDockStyle.Left ? DockStyle.Left : s == BarDockStyle.Right ? DockStyle.Right : DockStyle.Top;
            return DockControls.OfType<BarDockControl>().FirstOrDefault(d => !(d is StandaloneBarDockControl) && d.Dock == want);
        }
    }

    /// <summary>A context menu of bar items.</summary>
    public class PopupMenu : Component, ISupportInitialize
    { void ISupportInitialize.BeginInit() { } void ISupportInitialize.EndInit() { }
        public PopupMenu() { ItemLinks = new BarItemLinkCollection(null); }
        public PopupMenu(IContainer container) : this() { container?.Add(this); }
        public PopupMenu(BarManager manager) : this() { Manager = manager; }
        public BarManager Manager { get; set; }
        public Ribbon.RibbonControl Ribbon { get; set; }
        public string Name { get; set; }
        public LinksInfo LinksPersistInfo { get; } = new LinksInfo();
        public BarItemLinkCollection ItemLinks { get; }
        public BarItemLink AddItem(BarItem item) => ItemLinks.Add(item);
        public bool Visible => menu?.Visible ?? false;
        ContextMenuStrip menu;
        public event CancelEventHandler BeforePopup;
        public event EventHandler Popup;
        public event EventHandler CloseUp;
        public void ShowPopup(Point screenPoint)
        {
            var c = new CancelEventArgs();
            BeforePopup?.Invoke(this, c);
            if (c.Cancel) return;
            menu = new ContextMenuStrip();
            foreach (var l in LinksPersistInfo.ToLinks().Concat(ItemLinks))
            {
                if (!l.Visible) continue;
                if (l.BeginGroup && menu.Items.Count > 0) menu.Items.Add(new ToolStripSeparator());
                menu.Items.Add(l.Item.CreateToolStripItem(l, true));
            }
            menu.Closed += (s, e) => CloseUp?.Invoke(this, EventArgs.Empty);
            Popup?.Invoke(this, EventArgs.Empty);
            menu.Show(screenPoint);
        }
        /// <summary>
        /// The manager argument is ignored, so the menu is built only from its own links, unlike
        /// DevExpress, which uses the given manager to show the popup.
        /// </summary>
        public void ShowPopup(BarManager manager, Point screenPoint) => ShowPopup(screenPoint);
        public void HidePopup() => menu?.Close();
    }
}

namespace DevExpress.XtraBars.Docking
{
    /// <summary>
    /// DockManager only keeps Form in this stub, unlike DevExpress, where it creates and arranges
    /// dock panels along the form's edges.
    /// </summary>
    public class DockManager : Component
    {
        public DockManager() { }
        public DockManager(IContainer c) { c?.Add(this); }
        public Control Form { get; set; }
    }
    /// <summary>
    /// DockPanel is a plain WinForms Panel here, so it cannot float, be dragged to another edge or
    /// auto-hide as a DevExpress dock panel can.
    /// </summary>
    public class DockPanel : Panel { public string Text2 { get; set; } }
}

namespace DevExpress.XtraBars.Docking2010.Customization
{
    public static class FlyoutDialog
    {
        /// <summary>
        /// Shows a separate modal Form, centred on the owner and sized to the content, with the
        /// content docked to fill it. DevExpress instead shows the content as a flyout over the
        /// owner form itself.
        /// </summary>
        public static DialogResult Show(Form owner, Control content) { using (var f = new Form { Owner = owner, StartPosition = FormStartPosition.CenterParent, Size = content.Size }) { content.Dock = DockStyle.Fill; f.Controls.Add(content); return f.ShowDialog(owner); } }
    }
}
