// Stand-in for DevExpress.XtraBars.Ribbon (no registry serves DevExpress): a ribbon shown as a row of page tabs
// over a ToolStrip holding the selected page's groups and their items; a status bar as a StatusStrip.
// The view-info classes are plain holders that let the project's overrides compile and run. Written from the callers.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraBars.Ribbon.ViewInfo;

namespace DevExpress.XtraBars.Ribbon
{
    /// <summary>
    /// Imitates the DevExpress ribbon with WinForms strips: a RibbonControl holds pages, either in
    /// its own list or under categories, each page holds groups, and each group holds item links.
    /// Adding pages or groups, or changing a text or a visibility, calls Refill on the owning
    /// ribbon. Refill rebuilds one tab button per visible page, then puts the selected page's
    /// visible items into the lower strip. Between BeginInit and EndInit, Refill does nothing, and
    /// EndInit runs it once. The view-info classes only hold references and bounds that subclasses
    /// can override.
    /// </summary>
    public enum RibbonMdiMergeStyle { Default, Always, OnlyWhenMaximized, Never }
    public enum RibbonQuickAccessToolbarLocation { Default, Above, Below, Hidden }
    public enum ShowPageHeadersMode { Default, Show, Hide, ShowOnMultiplePages }
    public enum RibbonControlStyle { Default, Office2007, Office2010, Office2013, Office2019, OfficeUniversal }

    public class RibbonPageGroup : IRibbonItem
    {
        string text = "";
        internal RibbonControl Owner;
        public RibbonPageGroup() { ItemLinks = new BarItemLinkCollection(() => Owner?.Refill()); }
        public RibbonPageGroup(string text) : this() { this.text = text; }
        public string Name { get; set; }
        public string Text { get => text; set { text = value; Owner?.Refill(); } }
        public object Tag { get; set; }
        public bool Visible { get => visible; set { visible = value; Owner?.Refill(); } }
        bool visible = true;
        public bool CaptionButtonVisible { get; set; }
        public XtraEditors.ImageOptions ImageOptions { get; } = new XtraEditors.ImageOptions();
        public BarItemLinkCollection ItemLinks { get; }
        public RibbonPage Page { get; internal set; }
    }

    public class RibbonPageGroupCollection : List<RibbonPageGroup>
    {
        internal RibbonPage Page;
        public new void Add(RibbonPageGroup g) { g.Page = Page; g.Owner = Page.Owner; base.Add(g); Page.Owner?.Refill(); }
        public void AddRange(RibbonPageGroup[] gs) { foreach (var g in gs) { g.Page = Page; g.Owner = Page.Owner; base.Add(g); } Page.Owner?.Refill(); }
    }

    public class RibbonPage
    {
        string text = ""; bool visible = true; RibbonControl owner;
        public RibbonPage() { Groups = new RibbonPageGroupCollection { Page = this }; }
        public RibbonPage(string text) : this() { this.text = text; }
        internal RibbonControl Owner { get => owner; set { owner = value; foreach (var g in Groups) g.Owner = value; } }
        public string Name { get; set; }
        public string Text { get => text; set { text = value; Owner?.Refill(); } }
        public bool Visible { get => visible; set { visible = value; Owner?.Refill(); } }
        public object Tag { get; set; }
        public RibbonPageGroupCollection Groups { get; }
        public RibbonPageCategory Category { get; internal set; }
        public XtraEditors.ImageOptions ImageOptions { get; } = new XtraEditors.ImageOptions();
    }

    public class RibbonPageCollection : List<RibbonPage>
    {
        internal RibbonControl Owner;
        public new void Add(RibbonPage p) { p.Owner = Owner; base.Add(p); Owner?.Refill(); }
        public void AddRange(RibbonPage[] ps) { foreach (var p in ps) { p.Owner = Owner; base.Add(p); } Owner?.Refill(); }
        public RibbonPage this[string text] => this.FirstOrDefault(p => p.Text == text || p.Name == text);
    }

    public class RibbonPageCategory
    {
        public RibbonPageCategory() { Pages = new RibbonPageCollection(); }
        public string Name { get; set; }
        public string Text { get; set; }
        public bool Visible { get; set; } = true;
        public Color Color { get; set; }
        public RibbonPageCollection Pages { get; }
    }
    public class RibbonPageCategoryCollection : List<RibbonPageCategory>
    {
        internal RibbonControl Owner;
        public void AddRange(RibbonPageCategory[] cs) { foreach (var c in cs) { base.Add(c); foreach (var p in c.Pages) { p.Category = c; p.Owner = Owner; } } Owner?.Refill(); }
    }

    public class RibbonQuickAccessToolbar
    {
        public bool ShowCustomizeItem { get; set; } = true;
        /// <summary>
        /// Links added here are never shown in this stub, since the collection gets no refresh
        /// callback and Refill never reads it, unlike DevExpress, which shows them in the quick
        /// access toolbar.
        /// </summary>
        public BarItemLinkCollection ItemLinks { get; } = new BarItemLinkCollection(null);
    }
    public class RibbonOptionsPageCategories { public bool ShowCaptions { get; set; } = true; }

    /// <summary>Pages of groups of items: page tabs on top, the selected page's items below.</summary>
    public class RibbonControl : Control, ISupportInitialize
    {
        readonly ToolStrip tabs = new ToolStrip { GripStyle = ToolStripGripStyle.Hidden, Dock = DockStyle.Top };
        readonly ToolStrip panel = new ToolStrip { GripStyle = ToolStripGripStyle.Hidden, Dock = DockStyle.Top, ImageScalingSize = new Size(24, 24) };
        RibbonPage selected; bool initializing;
        RibbonViewInfo viewInfo;
        public RibbonControl()
        {
            Pages = new RibbonPageCollection { Owner = this };
            PageCategories = new RibbonPageCategoryCollection { Owner = this };
            Items = new BarItems { Owner = null };
            Dock = DockStyle.Top; SetStyle(ControlStyles.SupportsTransparentBackColor, true); 
            Controls.Add(panel); Controls.Add(tabs);
            tabs.SizeChanged += (s, e) => Arrange(); panel.SizeChanged += (s, e) => Arrange();
            Arrange();
        }
        void Arrange() => Height = (tabs.Visible ? tabs.Height : 0) + panel.Height;
        protected virtual RibbonViewInfo CreateViewInfo() => new RibbonViewInfo(this);
        public RibbonViewInfo ViewInfo => viewInfo ?? (viewInfo = CreateViewInfo());
        public RibbonPageCollection Pages { get; }
        public RibbonPageCategoryCollection PageCategories { get; }
        public BarItems Items { get; }
        public RepositoryItemCollection RepositoryItems { get; } = new RepositoryItemCollection();
        public RibbonStatusBar StatusBar { get; set; }
        public RibbonQuickAccessToolbar Toolbar { get; } = new RibbonQuickAccessToolbar();
        public RibbonOptionsPageCategories OptionsPageCategories { get; } = new RibbonOptionsPageCategories();
        public BarButtonItem ExpandCollapseItem { get; } = new BarButtonItem();
        public BarItem SearchEditItem { get; } = new BarButtonItem();
        public object Controller { get; set; }
        public int MaxItemId { get; set; }
        public RibbonMdiMergeStyle MdiMergeStyle { get; set; }
        public RibbonQuickAccessToolbarLocation ToolbarLocation { get; set; }
        /// <summary>
        /// Only Hide hides the page tabs in this stub, so ShowOnMultiplePages still shows them when
        /// there is a single page, unlike DevExpress, which hides the headers when there is only
        /// one page.
        /// </summary>
        public ShowPageHeadersMode ShowPageHeadersMode { get => headers; set { headers = value; tabs.Visible = value != ShowPageHeadersMode.Hide; Arrange(); } }
        ShowPageHeadersMode headers;
        public bool AllowKeyTips { get; set; } = true;
        public bool AllowMdiChildButtons { get; set; } = true;
        public bool AllowMinimizeRibbon { get; set; } = true;
        public bool AllowTrimPageText { get; set; } = true;
        public bool DrawGroupCaptions { get; set; } = true;
        public DefaultBoolean ShowApplicationButton { get; set; }
        public bool ShowCategoryInCaption { get; set; } = true;
        public DefaultBoolean ShowDisplayOptionsMenuButton { get; set; }
        public bool ShowExpandCollapseButton { get; set; } = true;
        public DefaultBoolean ShowFullScreenButton { get; set; }
        public DefaultBoolean ShowMoreCommandsButton { get; set; }
        public bool ShowPageHeadersInFormCaption { get; set; }
        public bool ShowQatLocationSelector { get; set; } = true;
        public bool ShowToolbarCustomizeItem { get; set; } = true;
        public ImageCollection Images { get; set; }
        public ImageCollection LargeImages { get; set; }
        public ToolTipController ToolTipController { get; set; }
        public event ItemClickEventHandler ItemClick;
        public event EventHandler SelectedPageChanged;
        public event BarItemCustomDrawEventHandler CustomDrawItem;
        public void BeginInit() => initializing = true;
        public void EndInit() { initializing = false; Refill(); }
        public RibbonPage SelectedPage { get => selected ?? VisiblePages().FirstOrDefault(); set { selected = value; Refill(); SelectedPageChanged?.Invoke(this, EventArgs.Empty); } }
        IEnumerable<RibbonPage> VisiblePages() => Pages.Concat(PageCategories.SelectMany(c => c.Pages)).Where(p => p.Visible);
        public void ForceInitialize() => Refill();

        internal void Refill()
        {
            if (initializing) return;
            tabs.Items.Clear();
            foreach (var p in VisiblePages())
            {
                var page = p;
                var b = new ToolStripButton(p.Text) { Checked = p == SelectedPage, CheckOnClick = false };
                b.Click += (s, e) => SelectedPage = page;
                tabs.Items.Add(b);
            }
            panel.Items.Clear();
            var sp = SelectedPage;
            if (sp != null)
                foreach (var g in sp.Groups.Where(g => g.Visible))
                {
                    if (panel.Items.Count > 0) panel.Items.Add(new ToolStripSeparator());
                    foreach (var l in g.ItemLinks)
                    {
                        if (!l.Visible) continue;
                        if (l.BeginGroup) panel.Items.Add(new ToolStripSeparator());
                        var t = l.Item.CreateToolStripItem(l, false);
                        if (Object.Equals(g.Tag, "AlignRight")) t.Alignment = ToolStripItemAlignment.Right;
                        if (ToolTipController != null) t.ToolTipText = ToolTipController.Allow(t.ToolTipText);
                        panel.Items.Add(t);
                    }
                }
            Arrange();
        }
        protected override void OnCreateControl() { base.OnCreateControl(); Refill(); }
    }

    /// <summary>A status bar of ribbon item links.</summary>
    public class RibbonStatusBar : Control
    {
        readonly StatusStrip strip = new StatusStrip { Dock = DockStyle.Fill, SizingGrip = false };
        public RibbonStatusBar() { SetStyle(ControlStyles.SupportsTransparentBackColor, true); Dock = DockStyle.Bottom; Height = 24; ItemLinks = new BarItemLinkCollection(Refill); Controls.Add(strip); }
        public RibbonControl Ribbon { get; set; }
        public BarItemLinkCollection ItemLinks { get; }
        void Refill()
        {
            strip.Items.Clear();
            foreach (var l in ItemLinks) if (l.Visible) { if (l.BeginGroup && strip.Items.Count > 0) strip.Items.Add(new ToolStripSeparator()); strip.Items.Add(l.Item.CreateToolStripItem(l, false)); }
        }
    }

    public class GalleryItem
    {
        public GalleryItem() { }
        public GalleryItem(Image image, string caption, string description) { ImageOptions.Image = image; Caption = caption; Description = description; }
        public string Caption { get; set; }
        public string Description { get; set; }
        public object Tag { get; set; }
        public bool Checked { get; set; }
        public XtraEditors.ImageOptions ImageOptions { get; } = new XtraEditors.ImageOptions();
    }
    public class GalleryItemCollection : List<GalleryItem> { public void AddRange(GalleryItem[] items) => base.AddRange(items); }
    public class GalleryItemGroup
    {
        public string Caption { get; set; }
        public GalleryItemCollection Items { get; } = new GalleryItemCollection();
    }
    public class GalleryItemGroupCollection : List<GalleryItemGroup> { public void AddRange(GalleryItemGroup[] gs) => base.AddRange(gs); }
    public class GalleryItemClickEventArgs : EventArgs { public GalleryItemClickEventArgs(GalleryItem item) { Item = item; } public GalleryItem Item { get; } }
    public delegate void GalleryItemClickEventHandler(object sender, GalleryItemClickEventArgs e);
    public class InDropDownGallery
    {
        public GalleryItemGroupCollection Groups { get; } = new GalleryItemGroupCollection();
        public event GalleryItemClickEventHandler ItemClick;
        internal void Raise(GalleryItem i) => ItemClick?.Invoke(this, new GalleryItemClickEventArgs(i));
    }

    /// <summary>A drop-down of gallery items shown as a context menu.</summary>
    public class GalleryDropDown : PopupMenu
    {
        public GalleryDropDown() { }
        public GalleryDropDown(IContainer c) : base(c) { }
        public InDropDownGallery Gallery { get; } = new InDropDownGallery();
        public new void ShowPopup(Point p)
        {
            var m = new ContextMenuStrip();
            foreach (var g in Gallery.Groups) foreach (var i in g.Items) { var it = i; var t = new ToolStripMenuItem(i.Caption, i.ImageOptions.Image); t.Click += (s, e) => Gallery.Raise(it); m.Items.Add(t); }
            m.Show(p);
        }
    }

    public interface IRibbonItem { }
}

namespace DevExpress.XtraBars.Ribbon.ViewInfo
{
    /// <summary>Plain view-info holders (no custom painting in the stand-in).</summary>
    public class RibbonViewInfo
    {
        public RibbonViewInfo(RibbonControl ribbon) { Ribbon = ribbon; }
        public RibbonControl Ribbon { get; }
        public Rectangle Bounds => Ribbon.Bounds;
        protected virtual RibbonPanelViewInfo CreatePanelInfo() => new RibbonPanelViewInfo(this);
        public RibbonPanelViewInfo Panel => CreatePanelInfo();
    }

    public class RibbonPageGroupViewInfoCollection : List<RibbonPageGroupViewInfo> { }

    public class RibbonPanelViewInfo
    {
        public RibbonPanelViewInfo(RibbonViewInfo viewInfo) { ViewInfo = viewInfo; }
        public RibbonViewInfo ViewInfo { get; }
        public RibbonPageGroupViewInfoCollection Groups { get; } = new RibbonPageGroupViewInfoCollection();
        public int PanelScrollOffset { get; set; }
        public int DefaultIndentBetweenGroups { get; set; } = 2;
        protected virtual RibbonPageGroupViewInfo CreateGroupViewInfo(RibbonPageGroup pageGroup) => new RibbonPageGroupViewInfo(ViewInfo, pageGroup);
        protected virtual RibbonPanelLayoutCalculator CreatePanelLayoutCalculator() => new RibbonPanelLayoutCalculator(this);
    }

    public class RibbonPanelLayoutCalculator
    {
        public RibbonPanelLayoutCalculator(RibbonPanelViewInfo panelInfo) { PanelInfo = panelInfo; }
        public RibbonPanelViewInfo PanelInfo { get; }
        public Rectangle ContentBounds { get; set; }
        /// <summary>
        /// Does nothing in this stub, unlike DevExpress, which computes the layout of the panel's
        /// groups here.
        /// </summary>
        public virtual void UpdatePanelLayout() { }
    }
    public class RibbonPanelComplexLayoutCalculator : RibbonPanelLayoutCalculator
    {
        public RibbonPanelComplexLayoutCalculator(RibbonPanelViewInfo panelInfo) : base(panelInfo) { }
    }

    public class RibbonItemViewInfo
    {
        public RibbonItemViewInfo(RibbonViewInfo viewInfo) { ViewInfo = viewInfo; }
        public RibbonViewInfo ViewInfo { get; }
        public Rectangle Bounds { get; set; }
        public virtual void CalcViewInfo(Rectangle bounds) { Bounds = bounds; }
    }

    public class RibbonPageGroupViewInfo : RibbonItemViewInfo
    {
        public RibbonPageGroupViewInfo(RibbonViewInfo viewInfo, RibbonPageGroup pageGroup) : base(viewInfo) { PageGroup = pageGroup; }
        public RibbonPageGroup PageGroup { get; }
        public int PrecalculatedWidth { get; set; }
    }

    public class RibbonItemCalculator
    {
        public RibbonItemCalculator(RibbonItemViewInfo vi) { ViewInfo = vi; }
        public RibbonItemViewInfo ViewInfo { get; }
    }

    public class RibbonDesignTimeItemViewInfo : RibbonItemViewInfo
    {
        public RibbonDesignTimeItemViewInfo(RibbonViewInfo viewInfo, IRibbonItem item) : base(viewInfo) { ItemCalculator = new RibbonItemCalculator(this); }
        public RibbonPageGroupViewInfo OwnerPageGroup { get; set; }
        public RibbonItemCalculator ItemCalculator { get; }
    }
}

namespace DevExpress.XtraBars.Ribbon.Gallery { public class GalleryControlGallery { } }
