// Stand-in for DevExpress.XtraEditors.Registrator, .ViewInfo and .Drawing (no registry serves DevExpress): lets the
// project register custom editors and paint them; a registered painter draws its editor in OnPaint.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.Utils.Drawing;
using DevExpress.XtraEditors.Drawing;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraEditors.ViewInfo;

namespace DevExpress.XtraEditors.Registrator
{
    /// <summary>
    /// Registers editors by name, each with a properties type and a painter, and creates a
    /// repository item from a registered name. View-info objects carry an editor's bounds, state
    /// and display text to the painters. BaseEditPainter fills the bounds with the appearance back
    /// colour and then draws the display text in the fore colour.
    /// </summary>
    public class EditorClassInfo
    {
        /// <summary>
        /// The designTimeVisible and image arguments are dropped in this stub, while DevExpress
        /// keeps them on the registration.
        /// </summary>
        public EditorClassInfo(string name, Type editorType, Type propertiesType, Type viewInfoType, BaseEditPainter painter, bool designTimeVisible, Image image)
        { Name = name; EditorType = editorType; PropertiesType = propertiesType; ViewInfoType = viewInfoType; Painter = painter; }
        public EditorClassInfo(string name, Type editorType, Type propertiesType, Type viewInfoType, BaseEditPainter painter, bool designTimeVisible, Image image, Type accessibleType)
            : this(name, editorType, propertiesType, viewInfoType, painter, designTimeVisible, image) { }
        public string Name { get; }
        public Type EditorType { get; }
        public Type PropertiesType { get; }
        public Type ViewInfoType { get; }
        public BaseEditPainter Painter { get; }
    }

    public class EditorClassInfoCollection : List<EditorClassInfo>
    {
        public EditorClassInfo this[string name] => this.LastOrDefault(e => e.Name == name);
        public bool Contains(string name) => this[name] != null;
    }

    /// <summary>Registered custom editors by name.</summary>
    public class EditorRegistrationInfo
    {
        public static EditorRegistrationInfo Default { get; } = new EditorRegistrationInfo();
        public EditorClassInfoCollection Editors { get; } = new EditorClassInfoCollection();
        internal RepositoryItem CreateRepositoryItem(string name)
        {
            var info = Editors[name];
            return info?.PropertiesType == null ? null : (RepositoryItem)Activator.CreateInstance(info.PropertiesType);
        }
    }

    [AttributeUsage(AttributeTargets.Class)]
    public class UserRepositoryItemAttribute : Attribute
    {
        public UserRepositoryItemAttribute(string registerMethodName) { RegisterMethodName = registerMethodName; }
        public string RegisterMethodName { get; }
    }
}

namespace DevExpress.XtraEditors
{
}

namespace DevExpress.Utils.Drawing
{
    public enum ObjectState { Normal = 0, Hot = 1, Pressed = 2, Disabled = 4, Selected = 8 }
}

namespace DevExpress.XtraEditors.ViewInfo
{
    public class BaseStyleControlViewInfo
    {
        public BaseStyleControlViewInfo(Control owner) { OwnerControl = owner; }
        public Control OwnerControl { get; }
        public Rectangle Bounds { get; set; }
        public ObjectState State { get; set; }
        public LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new LookAndFeel.UserLookAndFeel();
    }

    public class SimpleButtonViewInfo : BaseStyleControlViewInfo
    {
        public SimpleButtonViewInfo(SimpleButton owner) : base(owner) { }
        protected virtual EditorButtonPainter GetButtonPainter() => new EditorButtonPainter();
        internal EditorButtonPainter Painter => GetButtonPainter();
    }

    /// <summary>State of an editor for its painter.</summary>
    public class BaseEditViewInfo
    {
        public BaseEditViewInfo(RepositoryItem item) { Item = item; }
        public RepositoryItem Item { get; }
        public RepositoryItem Owner => Item;
        public Rectangle Bounds { get; set; }
        public ObjectState State { get; set; }
        public object EditValue { get; set; }
        public string DisplayText { get; set; }
        public BaseEdit OwnerEdit => Item.OwnerEdit;
        public virtual void CalcViewInfo(Graphics g) { }
    }

    public class TextEditViewInfo : BaseEditViewInfo { public TextEditViewInfo(RepositoryItem item) : base(item) { } }
    public class ButtonEditViewInfo : TextEditViewInfo { public ButtonEditViewInfo(RepositoryItem item) : base(item) { } }
    public class PopupBaseEditViewInfo : ButtonEditViewInfo { public PopupBaseEditViewInfo(RepositoryItem item) : base(item) { } }
    public class BlobBaseEditViewInfo : PopupBaseEditViewInfo { public BlobBaseEditViewInfo(RepositoryItem item) : base(item) { } }
    public class ImageEditViewInfo : BlobBaseEditViewInfo { public ImageEditViewInfo(RepositoryItem item) : base(item) { } }
}

namespace DevExpress.XtraEditors.Drawing
{
    public class PaintHelper
    {
        public void DrawImage(Graphics g, Image image, Rectangle r) => g.DrawImage(image, r);
        public void DrawFocusRectangle(Graphics g, Rectangle r, Color fore, Color back) { using (var p = new Pen(fore) { DashStyle = System.Drawing.Drawing2D.DashStyle.Dot }) g.DrawRectangle(p, r); }
    }

    public class GraphicsCacheEx : GraphicsCache
    {
        public GraphicsCacheEx(Graphics g) : base(g) { }
        public PaintHelper Paint { get; } = new PaintHelper();
    }

    public class ControlGraphicsInfoArgs : ObjectInfoArgs
    {
        public ControlGraphicsInfoArgs(BaseEditViewInfo viewInfo, GraphicsCache cache, Rectangle bounds)
        { ViewInfo = viewInfo; Cache = cache as GraphicsCacheEx ?? new GraphicsCacheEx(cache.Graphics); Bounds = bounds; }
        public BaseEditViewInfo ViewInfo { get; }
        public new GraphicsCacheEx Cache { get => (GraphicsCacheEx)base.Cache; set => base.Cache = value; }
        public new Graphics Graphics => base.Cache.Graphics;
        public PaintHelper Paint => Cache.Paint;
    }

    public class EditorButtonObjectInfoArgs : ObjectInfoArgs
    {
        public PaintHelper Paint { get; } = new PaintHelper();
    }

    /// <summary>Paints an editor: background then content.</summary>
    public class BaseEditPainter
    {
        public virtual void Draw(ControlGraphicsInfoArgs info)
        {
            DrawParentBackground(info);
            DrawContent(info);
        }
        protected virtual void DrawContent(ControlGraphicsInfoArgs info)
        {
            var vi = info.ViewInfo;
            using (var b = new SolidBrush(vi.Item.Appearance.ForeColor.IsEmpty ? SystemColors.ControlText : vi.Item.Appearance.ForeColor))
                info.Graphics.DrawString(vi.DisplayText ?? "", vi.Item.Appearance.Font ?? Control.DefaultFont, b, info.Bounds);
        }
        protected virtual void DrawParentBackground(ControlGraphicsInfoArgs info)
        {
            var c = info.ViewInfo.Item.Appearance.BackColor;
            using (var b = new SolidBrush(c.IsEmpty ? SystemColors.Window : c)) info.Graphics.FillRectangle(b, info.Bounds);
        }
    }

    public class TextEditPainter : BaseEditPainter { }
    public class ButtonEditPainter : TextEditPainter
    {
        protected virtual void DrawGlyphCore(ControlGraphicsInfoArgs info, ButtonEditViewInfo be) { }
        protected override void DrawContent(ControlGraphicsInfoArgs info)
        {
            if (info.ViewInfo is ButtonEditViewInfo be) DrawGlyphCore(info, be);
            base.DrawContent(info);
        }
    }
    public class BlobBaseEditPainter : ButtonEditPainter { }

    public class EditorButtonPainter
    {
        protected virtual void DrawFocusRect(EditorButtonObjectInfoArgs e, Rectangle rect) => e.Paint.DrawFocusRectangle(e.Graphics, rect, Color.Black, Color.White);
    }
    public class SkinEditorButtonPainter : EditorButtonPainter
    {
        /// <summary>
        /// The skin provider is ignored here, so buttons are not painted with skin elements as they
        /// are in DevExpress.
        /// </summary>
        public SkinEditorButtonPainter(Skins.ISkinProvider provider) { }
    }
}
