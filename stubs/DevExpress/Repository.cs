// Stand-in for DevExpress.XtraEditors.Repository, .Controls, .Mask (no registry serves DevExpress): editor settings
// shared by standalone editors and grid/bar in-place editors. Written from the project's callers.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Internal;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Mask;
using DevExpress.XtraEditors.Registrator;

namespace DevExpress.XtraEditors.Controls
{
    public enum ButtonPredefines { Default, Glyph, Close, Right, Left, Up, Down, Ellipsis, Combo, DropDown, OK, Plus, Minus, Redo, Undo, Delete, Search, Clear, Separator }
    public enum EditValueChangedFiringMode { Default, Buffered }
    public enum BorderStyles { Default, NoBorder, Simple, Flat, HotFlat, UltraFlat, Style3D, Office2003 }
    public enum TextEditStyles { Standard, DisableTextEditor, HideTextEditor }
    public enum ResizeMode { Default, FrameResize, LiveResize }
    public enum BestFitMode { None, BestFit, BestFitResizePopup }
    public enum PopupCloseMode { Normal, Cancel, Immediate, CloseUpKey, ButtonClick }
    public enum ShowDropDown { SingleClick, DoubleClick, Never }

    public class ChangingEventArgs : CancelEventArgs
    {
        public ChangingEventArgs(object oldValue, object newValue) { OldValue = oldValue; NewValue = newValue; }
        public object OldValue { get; }
        public object NewValue { get; set; }
    }
    public delegate void ChangingEventHandler(object sender, ChangingEventArgs e);

    /// <summary>A button shown at the right of a ButtonEdit.</summary>
    public class EditorButton
    {
        public EditorButton() { }
        public EditorButton(ButtonPredefines kind) { Kind = kind; }
        public EditorButton(ButtonPredefines kind, string caption) { Kind = kind; Caption = caption; }
        /// <summary>
        /// The image options, shortcut, appearance, super tip and transparency arguments are
        /// dropped here and have no matching properties in this stub, unlike DevExpress, whose
        /// EditorButton keeps them.
        /// </summary>
        public EditorButton(ButtonPredefines kind, string caption, int width, bool enabled, bool visible, bool isLeft, object imageOptions, object shortcut, object appearance, object appearanceHovered, object appearancePressed, object appearanceDisabled, string toolTip, object tag, object superTip, DefaultBoolean enableImageTransparency)
        { Kind = kind; Caption = caption; Width = width; Enabled = enabled; Visible = visible; IsLeft = isLeft; ToolTip = toolTip; Tag = tag; }
        /// <summary>
        /// The image location, shortcut, appearance, super tip and transparency arguments are
        /// ignored in this stub, unlike DevExpress, which stores them on the button.
        /// </summary>
        public EditorButton(ButtonPredefines kind, string caption, int width, bool enabled, bool visible, bool isLeft, ImageLocation imageLocation, Image image, object shortcut, object appearance, string toolTip, object tag, object superTip, bool enableImageTransparency)
        { Kind = kind; Caption = caption; Width = width; Enabled = enabled; Visible = visible; IsLeft = isLeft; Image = image; ToolTip = toolTip; Tag = tag; }
        public ButtonPredefines Kind { get; set; }
        public string Caption { get; set; }
        public int Width { get; set; } = -1;
        public bool Enabled { get; set; } = true;
        public bool Visible { get; set; } = true;
        public bool IsLeft { get; set; }
        public Image Image { get; set; }
        public string ToolTip { get; set; }
        public object Tag { get; set; }
        public int Index { get; internal set; }
        public ImageOptions ImageOptions { get; } = new ImageOptions();
    }
    public enum ImageLocation { Default, MiddleCenter, MiddleLeft, MiddleRight, TopCenter, BottomCenter }

    public class EditorButtonCollection : List<EditorButton>
    {
        internal Action changed;
        public new void Add(EditorButton b) { b.Index = Count; base.Add(b); changed?.Invoke(); }
        public void AddRange(EditorButton[] bs) { foreach (var b in bs) { b.Index = Count; base.Add(b); } changed?.Invoke(); }
        public new void Clear() { base.Clear(); changed?.Invoke(); }
    }

    public class ButtonPressedEventArgs : EventArgs
    {
        public ButtonPressedEventArgs(EditorButton button) { Button = button; }
        public EditorButton Button { get; }
    }
    public delegate void ButtonPressedEventHandler(object sender, ButtonPressedEventArgs e);

    /// <summary>A column of a lookup's drop-down list.</summary>
    public class LookUpColumnInfo
    {
        public LookUpColumnInfo() { }
        public LookUpColumnInfo(string fieldName) { FieldName = fieldName; Caption = fieldName; }
        public LookUpColumnInfo(string fieldName, string caption) { FieldName = fieldName; Caption = caption; }
        public LookUpColumnInfo(string fieldName, int width) { FieldName = fieldName; Caption = fieldName; Width = width; }
        public LookUpColumnInfo(string fieldName, string caption, int width) : this(fieldName, caption) { Width = width; }
        public LookUpColumnInfo(string fieldName, int width, string caption) : this(fieldName, caption) { Width = width; }
        public LookUpColumnInfo(string fieldName, string caption, int width, FormatType formatType, string formatString, bool visible, HorzAlignment alignment)
            : this(fieldName, caption, width) { FormatType = formatType; FormatString = formatString; Visible = visible; Alignment = alignment; }
        public LookUpColumnInfo(string fieldName, string caption, int width, FormatType formatType, string formatString, bool visible, HorzAlignment alignment, Data.ColumnSortOrder sortOrder)
            : this(fieldName, caption, width, formatType, formatString, visible, alignment) { SortOrder = sortOrder; }
        /// <summary>
        /// The allowSort argument is dropped in this stub, unlike DevExpress, where the column
        /// keeps it as its sort permission.
        /// </summary>
        public LookUpColumnInfo(string fieldName, string caption, int width, FormatType formatType, string formatString, bool visible, HorzAlignment alignment, Data.ColumnSortOrder sortOrder, DefaultBoolean allowSort)
            : this(fieldName, caption, width, formatType, formatString, visible, alignment, sortOrder) { }
        public string FieldName { get; set; }
        public string Caption { get; set; }
        public int Width { get; set; }
        public bool Visible { get; set; } = true;
        public FormatType FormatType { get; set; }
        public string FormatString { get; set; }
        public HorzAlignment Alignment { get; set; }
        public Data.ColumnSortOrder SortOrder { get; set; }
    }

    public class LookUpColumnInfoCollection : List<LookUpColumnInfo>
    {
        public void AddRange(LookUpColumnInfo[] cols) => base.AddRange(cols);
        public LookUpColumnInfo this[string fieldName] => this.FirstOrDefault(c => c.FieldName == fieldName);
    }

    public class ImageComboBoxItem
    {
        public ImageComboBoxItem() { }
        public ImageComboBoxItem(object value) { Value = value; Description = Convert.ToString(value); }
        public ImageComboBoxItem(string description, object value) { Description = description; Value = value; }
        public ImageComboBoxItem(string description, int imageIndex) { Description = description; Value = description; ImageIndex = imageIndex; }
        public ImageComboBoxItem(string description, object value, int imageIndex) { Description = description; Value = value; ImageIndex = imageIndex; }
        public string Description { get; set; }
        public object Value { get; set; }
        public int ImageIndex { get; set; } = -1;
        public override string ToString() => Description;
    }

    public class ImageComboBoxItemCollection : List<ImageComboBoxItem>
    {
        internal Action changed;
        public void AddRange(ImageComboBoxItem[] items) { base.AddRange(items); changed?.Invoke(); }
        public new void Add(ImageComboBoxItem item) { base.Add(item); changed?.Invoke(); }
        public ImageComboBoxItem GetItem(object value) => this.FirstOrDefault(i => ListHelper.SameValue(i.Value, value));
    }

    public class ComboBoxItemCollection : List<object>
    {
        internal Action changed;
        public new void Add(object o) { base.Add(o); changed?.Invoke(); }
        public void AddRange(object[] items) { base.AddRange(items); changed?.Invoke(); }
        public void AddRange(IEnumerable items) { foreach (var i in items) base.Add(i); changed?.Invoke(); }
        public new void Clear() { base.Clear(); changed?.Invoke(); }
        /// <summary>
        /// This does nothing in this stub, so each Add, AddRange or Clear made between BeginUpdate
        /// and EndUpdate still raises changed at once, and EndUpdate raises it one more time.
        /// DevExpress holds such notifications back until the matching EndUpdate.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() => changed?.Invoke();
    }

    public class RadioGroupItem
    {
        public RadioGroupItem() { }
        public RadioGroupItem(object value, string description) { Value = value; Description = description; }
        public RadioGroupItem(object value, string description, bool enabled) : this(value, description) { Enabled = enabled; }
        public object Value { get; set; }
        public string Description { get; set; }
        public bool Enabled { get; set; } = true;
        public object Tag { get; set; }
    }

    public class RadioGroupItemCollection : List<RadioGroupItem>
    {
        internal Action changed;
        public void AddRange(RadioGroupItem[] items) { base.AddRange(items); changed?.Invoke(); }
        public new void Add(RadioGroupItem i) { base.Add(i); changed?.Invoke(); }
    }

    /// <summary>An entry of a checked list or checked combo.</summary>
    public class CheckedListBoxItem
    {
        public CheckedListBoxItem() { }
        public CheckedListBoxItem(object value) { Value = value; Description = Convert.ToString(value); }
        public CheckedListBoxItem(object value, bool isChecked) : this(value) { CheckState = isChecked ? CheckState.Checked : CheckState.Unchecked; }
        public CheckedListBoxItem(object value, string description) { Value = value; Description = description; }
        public CheckedListBoxItem(object value, string description, CheckState state) : this(value, description) { CheckState = state; }
        public CheckedListBoxItem(object value, string description, CheckState state, bool enabled) : this(value, description, state) { Enabled = enabled; }
        public object Value { get; set; }
        public string Description { get; set; }
        public CheckState CheckState { get; set; }
        public bool Enabled { get; set; } = true;
        public object Tag { get; set; }
        internal object Row;
        public override string ToString() => Description ?? Convert.ToString(Value);
    }

    public class CheckedListBoxItemCollection : IEnumerable
    {
        readonly CheckedListBoxControl owner;
        internal readonly List<CheckedListBoxItem> Inner = new List<CheckedListBoxItem>();
        internal Action changed;
        public CheckedListBoxItemCollection() { }
        internal CheckedListBoxItemCollection(CheckedListBoxControl owner) { this.owner = owner; }
        void Changed() { owner?.Rebuild(); changed?.Invoke(); }
        public int Count => Inner.Count;
        public CheckedListBoxItem this[int index] => Inner[index];
        public CheckedListBoxItem this[object value] => Inner.FirstOrDefault(i => ListHelper.SameValue(i.Value, value));
        public int Add(CheckedListBoxItem item) { Inner.Add(item); Changed(); return Inner.Count - 1; }
        public int Add(object value) => Add(value as CheckedListBoxItem ?? new CheckedListBoxItem(value));
        public int Add(object value, bool isChecked) => Add(new CheckedListBoxItem(value, isChecked));
        public int Add(object value, string description) => Add(new CheckedListBoxItem(value, description));
        public int Add(object value, string description, CheckState state, bool enabled) => Add(new CheckedListBoxItem(value, description, state, enabled));
        public void AddRange(CheckedListBoxItem[] items) { Inner.AddRange(items); Changed(); }
        public void AddRange(object[] items) { foreach (var i in items) Inner.Add(i as CheckedListBoxItem ?? new CheckedListBoxItem(i)); Changed(); }
        public void Clear() { Inner.Clear(); Changed(); }
        public void Remove(CheckedListBoxItem item) { Inner.Remove(item); Changed(); }
        public void RemoveAt(int index) { Inner.RemoveAt(index); Changed(); }
        public int IndexOf(CheckedListBoxItem item) => Inner.IndexOf(item);
        /// <summary>
        /// This is empty in this stub, so changes made before EndUpdate each rebuild the owner and
        /// raise changed straight away, and EndUpdate rebuilds again. DevExpress defers these
        /// updates until EndUpdate.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() => Changed();
        public IEnumerator GetEnumerator() => Inner.GetEnumerator();
    }

    public class ItemCheckEventArgs : EventArgs
    {
        public ItemCheckEventArgs(int index, CheckState state) { Index = index; State = state; }
        public int Index { get; }
        public CheckState State { get; }
    }
    public delegate void ItemCheckEventHandler(object sender, ItemCheckEventArgs e);

    public class ItemCheckingEventArgs : CancelEventArgs
    {
        public ItemCheckingEventArgs(int index, CheckState newValue, CheckState oldValue) { Index = index; NewValue = newValue; OldValue = oldValue; }
        public int Index { get; }
        public CheckState NewValue { get; set; }
        public CheckState OldValue { get; }
    }
    public delegate void ItemCheckingEventHandler(object sender, ItemCheckingEventArgs e);

    public class QueryResultValueEventArgs : EventArgs { public object Value { get; set; } }
    public delegate void QueryResultValueEventHandler(object sender, QueryResultValueEventArgs e);

    public class QueryDisplayTextEventArgs : EventArgs
    {
        public QueryDisplayTextEventArgs(object editValue, string displayText) { EditValue = editValue; DisplayText = displayText; }
        public object EditValue { get; }
        public string DisplayText { get; set; }
    }
    public delegate void QueryDisplayTextEventHandler(object sender, QueryDisplayTextEventArgs e);

    public class CustomDisplayTextEventArgs : EventArgs
    {
        public CustomDisplayTextEventArgs(object value, string displayText) { Value = value; DisplayText = displayText; }
        public object Value { get; }
        public string DisplayText { get; set; }
    }
    public delegate void CustomDisplayTextEventHandler(object sender, CustomDisplayTextEventArgs e);

    public enum ExceptionMode { Default, DisplayError, ThrowException, NoAction, Ignore }
    public class InvalidValueExceptionEventArgs : EventArgs
    {
        public InvalidValueExceptionEventArgs(string errorText, object value) { ErrorText = errorText; Value = value; }
        public string ErrorText { get; set; }
        public object Value { get; }
        public Exception Exception { get; set; }
    }
    public delegate void InvalidValueExceptionEventHandler(object sender, InvalidValueExceptionEventArgs e);

    public class ClosedEventArgs : EventArgs
    {
        public ClosedEventArgs(PopupCloseMode mode) { CloseMode = mode; }
        public PopupCloseMode CloseMode { get; }
    }
    public delegate void ClosedEventHandler(object sender, ClosedEventArgs e);
}

namespace DevExpress.XtraEditors.Mask
{
    public enum MaskType { None, DateTime, DateTimeAdvancingCaret, Numeric, RegEx, Regular, Simple, Custom, TimeSpan }

    public class MaskProperties
    {
        public MaskType MaskType { get; set; }
        public string EditMask { get; set; } = "";
        public bool UseMaskAsDisplayFormat { get; set; }
        public char PlaceHolder { get; set; } = '_';
        public System.Globalization.CultureInfo Culture { get; set; }
    }

    /// <summary>Named mask settings (Set(key, value)).</summary>
    public class MaskSettings
    {
        readonly Dictionary<string, object> values = new Dictionary<string, object>();
        public void Set(string key, object value) => values[key] = value;
        public object Get(string key) => values.TryGetValue(key, out var v) ? v : null;
        public void Configure<T>() { }
    }
}

namespace DevExpress.XtraEditors.Repository
{
    /// <summary>Settings of an editor; also used as the in-place editor of grid columns and bar edit items.</summary>
    public class RepositoryItem : Component, ISupportInitialize
    {
        bool readOnly; string nullText = ""; int updating;
        public event EventHandler PropertiesChanged;
        protected void Changed() { if (updating == 0) PropertiesChanged?.Invoke(this, EventArgs.Empty); }
        public void BeginUpdate() => updating++;
        public void EndUpdate() { if (updating > 0) updating--; Changed(); }
        int loading;
        public void BeginInit() { loading++; BeginUpdate(); }
        public void EndInit() { if (loading > 0) loading--; EndUpdate(); }
        /// <summary>True between BeginInit and EndInit (a form's InitializeComponent): values set then raise no change events.</summary>
        public bool IsLoading => loading > 0;

        public BaseEdit OwnerEdit { get; internal set; }
        public virtual string EditorTypeName => GetType().Name.StartsWith("RepositoryItem") ? GetType().Name.Substring(14) : GetType().Name;
        public string Name { get; set; }
        public object Tag { get; set; }
        public bool AutoHeight { get; set; } = true;
        public bool ReadOnly { get => readOnly; set { readOnly = value; Changed(); } }
        public bool Enabled { get; set; } = true;
        public bool AllowFocused { get; set; } = true;
        public DefaultBoolean AllowNullInput { get; set; }
        public string NullText { get => nullText; set { nullText = value; Changed(); } }
        public string NullValuePrompt { get; set; }
        public AccessibleRole AccessibleRole { get; set; }
        public BorderStyles BorderStyle { get; set; }
        public EditValueChangedFiringMode EditValueChangedFiringMode { get; set; }
        public LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new LookAndFeel.UserLookAndFeel();
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public AppearanceObject AppearanceDisabled { get; } = new AppearanceObject();
        public AppearanceObject AppearanceFocused { get; } = new AppearanceObject();
        public AppearanceObject AppearanceReadOnly { get; } = new AppearanceObject();
        public AppearanceObject AppearanceDropDown { get; } = new AppearanceObject();
        public FormatInfo DisplayFormat { get; } = new FormatInfo();
        public FormatInfo EditFormat { get; } = new FormatInfo();

        public virtual string GetDisplayText(object value)
        {
            var t = DisplayFormat.GetDisplayText(value);
            var e = new CustomDisplayTextEventArgs(value, t);
            CustomDisplayText?.Invoke(this, e);
            return e.DisplayText;
        }

        /// <summary>
        /// In this stub only ReadOnly, NullText, AutoHeight and the display format's type and
        /// string are copied. Of the events, only the source's EditValueChanged handlers are
        /// carried over, by a forwarding handler. DevExpress's Assign copies the source item's
        /// settings and its event handlers as a whole.
        /// </summary>
        public virtual void Assign(RepositoryItem item)
        {
            if (item == null) return;
            ReadOnly = item.ReadOnly; NullText = item.NullText; AutoHeight = item.AutoHeight;
            DisplayFormat.FormatType = item.DisplayFormat.FormatType; DisplayFormat.FormatString = item.DisplayFormat.FormatString;
            EditValueChanged += (s, e) => item.EditValueChanged?.Invoke(s, e);
        }
        public virtual BaseEdit CreateEditor()
        {
            var info = EditorRegistrationInfo.Default.Editors[EditorTypeName];
            var type = info?.EditorType ?? typeof(BaseEdit).Assembly.GetType("DevExpress.XtraEditors." + EditorTypeName) ?? typeof(TextEdit);
            var ed = (BaseEdit)Activator.CreateInstance(type);
            ed.UseProperties(this);
            return ed;
        }

        public event EventHandler EditValueChanged;
        public event ChangingEventHandler EditValueChanging;
        public event CustomDisplayTextEventHandler CustomDisplayText;
        public event InvalidValueExceptionEventHandler InvalidValue;
        /// <summary>
        /// This stub has no raise method for Validating, KeyDown, Click, Enter, Leave or
        /// DoubleClick. A field-like event can only be invoked from its own class, and this class
        /// never invokes them, so their handlers never run here. In DevExpress the editor raises
        /// these events through its repository item.
        /// </summary>
        public event EventHandler Validating;
        public event MouseEventHandler MouseUp;
        internal void RaiseMouseUp(object sender, MouseEventArgs e) => MouseUp?.Invoke(sender, e);
        public event KeyEventHandler KeyDown;
        public event EventHandler Click;
        public event EventHandler Enter;
        public event EventHandler Leave;
        public event EventHandler DoubleClick;
        internal void RaiseEditValueChanged(object sender, EventArgs e) => EditValueChanged?.Invoke(sender, e);
        internal void RaiseEditValueChanging(object sender, ChangingEventArgs e) => EditValueChanging?.Invoke(sender, e);
        internal void RaiseInvalidValue(object sender, InvalidValueExceptionEventArgs e) => InvalidValue?.Invoke(sender, e);
    }
    public enum ExportMode { Default, Value, DisplayText }

    public class RepositoryItemCollection : List<RepositoryItem>
    {
        public void AddRange(RepositoryItem[] items) => base.AddRange(items);
        public RepositoryItem Add(string editorTypeName)
        {
            var r = EditorRegistrationInfo.Default.CreateRepositoryItem(editorTypeName) ?? new RepositoryItemTextEdit();
            Add(r); return r;
        }
    }

    public class PersistentRepository : Component
    {
        public PersistentRepository() { }
        public PersistentRepository(IContainer c) { c?.Add(this); }
        public RepositoryItemCollection Items { get; } = new RepositoryItemCollection();
    }

    public class RepositoryItemTextEdit : RepositoryItem
    {
        int maxLength; char pwd; bool sysPwd;
        public int MaxLength { get => maxLength; set { maxLength = value; Changed(); } }
        public char PasswordChar { get => pwd; set { pwd = value; Changed(); } }
        public bool UseSystemPasswordChar { get => sysPwd; set { sysPwd = value; Changed(); } }
        public MaskProperties Mask { get; } = new MaskProperties();
        public MaskSettings MaskSettings { get; } = new MaskSettings();
        public bool ValidateOnEnterKey { get; set; }
        public HorzAlignment HAlignment { get; set; }
        public bool UseMaskAsDisplayFormat { get => Mask.UseMaskAsDisplayFormat; set => Mask.UseMaskAsDisplayFormat = value; }
        public override string GetDisplayText(object value)
        {
            if (value == null || value is DBNull) return "";
            if (Mask.UseMaskAsDisplayFormat && !string.IsNullOrEmpty(Mask.EditMask) && value is IFormattable f && DisplayFormat.FormatType == FormatType.None)
                try { return f.ToString(Mask.EditMask, null); } catch (FormatException) { }
            return base.GetDisplayText(value);
        }
    }

    public class RepositoryItemMemoEdit : RepositoryItemTextEdit
    {
        public int LinesCount { get; set; }
        public ScrollBars ScrollBars { get; set; }
        public bool WordWrap { get; set; } = true;
    }

    public class RepositoryItemButtonEdit : RepositoryItemTextEdit
    {
        bool showButtons = true; TextEditStyles style;
        public RepositoryItemButtonEdit() { Buttons.changed = Changed; }
        public EditorButtonCollection Buttons { get; } = new EditorButtonCollection();
        public bool ShowButtons { get => showButtons; set { showButtons = value; Changed(); } }
        public TextEditStyles TextEditStyle { get => style; set { style = value; Changed(); } }
        public event ButtonPressedEventHandler ButtonClick;
        public event ButtonPressedEventHandler ButtonPressed;
        internal void RaiseButtonClick(object s, ButtonPressedEventArgs e) => ButtonClick?.Invoke(s, e);
        internal void RaiseButtonPressed(object s, ButtonPressedEventArgs e) => ButtonPressed?.Invoke(s, e);
    }

    public class RepositoryItemPopupBase : RepositoryItemButtonEdit
    {
        public bool ShowPopupShadow { get; set; } = true;
        public bool PopupSizeable { get; set; } = true;
        public bool ShowPopupCloseButton { get; set; } = true;
        public Size PopupFormSize { get; set; }
        public Size PopupFormMinSize { get; set; }
        public ResizeMode PopupResizeMode { get; set; }
        /// <summary>
        /// Popup and Closed are never invoked by this class, and only this class can invoke them,
        /// so handlers never run in this stub. DevExpress raises them when the drop-down opens and
        /// closes.
        /// </summary>
        public event EventHandler Popup;
        public event ClosedEventHandler Closed;
    }

    public class RepositoryItemPopupBaseAutoSearchEdit : RepositoryItemPopupBase { }

    /// <summary>Lookup settings: rows of DataSource, the key in ValueMember and the text in DisplayMember.</summary>
    public class RepositoryItemLookUpEditBase : RepositoryItemPopupBaseAutoSearchEdit
    {
        object dataSource; string valueMember = "", displayMember = "";
        public object DataSource { get => dataSource; set { if (dataSource is BindingSource old) old.ListChanged -= OnListChanged; dataSource = value; if (value is BindingSource bs) bs.ListChanged += OnListChanged; Changed(); } }
        void OnListChanged(object s, ListChangedEventArgs e) { if (e.ListChangedType == ListChangedType.Reset || e.ListChangedType == ListChangedType.ItemAdded || e.ListChangedType == ListChangedType.ItemDeleted) Changed(); }
        public string ValueMember { get => valueMember; set { valueMember = value ?? ""; Changed(); } }
        public string DisplayMember { get => displayMember; set { displayMember = value ?? ""; Changed(); } }
        public int DropDownRows { get; set; } = 7;
        public BestFitMode BestFitMode { get; set; }
        internal object ValueOf(object row) => string.IsNullOrEmpty(ValueMember) ? row : ListHelper.GetValue(row, ValueMember);
        internal object DisplayOf(object row) => string.IsNullOrEmpty(DisplayMember) ? row : ListHelper.GetValue(row, DisplayMember);
        public object GetDataSourceRowByKeyValue(object keyValue)
        {
            foreach (var row in ListHelper.GetList(DataSource)) if (ListHelper.SameValue(ValueOf(row), keyValue)) return row;
            return null;
        }
        public object GetKeyValueByDisplayText(string text)
        {
            foreach (var row in ListHelper.GetList(DataSource)) if (ListHelper.Text(DisplayOf(row)) == text) return ValueOf(row);
            return null;
        }
        public object GetDataSourceValue(string fieldName, int rowIndex)
        {
            var l = ListHelper.GetList(DataSource);
            return rowIndex >= 0 && rowIndex < l.Count ? ListHelper.GetValue(l[rowIndex], fieldName) : null;
        }
        public int GetDataSourceRowIndex(string fieldName, object value)
        {
            var l = ListHelper.GetList(DataSource);
            for (int i = 0; i < l.Count; i++) if (ListHelper.SameValue(ListHelper.GetValue(l[i], fieldName), value)) return i;
            return -1;
        }
        public override string GetDisplayText(object value)
        {
            if (value == null || value is DBNull) return NullText ?? "";
            var row = GetDataSourceRowByKeyValue(value);
            return row == null ? base.GetDisplayText(value) : base.GetDisplayText(DisplayOf(row));
        }
    }

    public class RepositoryItemLookUpEdit : RepositoryItemLookUpEditBase
    {
        public LookUpColumnInfoCollection Columns { get; } = new LookUpColumnInfoCollection();
        public bool ShowHeader { get; set; } = true;
        public bool ShowFooter { get; set; } = true;
        public void ForceInitialize() => Changed();
        public void PopulateColumns()
        {
            Columns.Clear();
            foreach (PropertyDescriptor pd in ListHelper.GetProperties(ListHelper.GetList(DataSource))) Columns.Add(new LookUpColumnInfo(pd.Name, pd.DisplayName));
        }
    }
    public enum SearchMode { OnlyInPopup, AutoComplete, AutoFilter, AutoSearch }

    public enum GridLookUpViewType { Default, GridView, BandedView }
    public class RepositoryItemGridLookUpEdit : RepositoryItemLookUpEditBase
    {
        public XtraGrid.Views.Grid.GridView PopupView { get; set; } = new XtraGrid.Views.Grid.GridView();
        public XtraGrid.Views.Grid.GridView View { get => PopupView; set => PopupView = value; }
        public GridLookUpViewType ViewType { get; set; }
        public RepositoryItemCollection RepositoryItems { get; } = new RepositoryItemCollection();
    }
    public class RepositoryItemSearchLookUpEdit : RepositoryItemGridLookUpEdit { }

    public class RepositoryItemComboBox : RepositoryItemPopupBaseAutoSearchEdit
    {
        public RepositoryItemComboBox() { Items.changed = Changed; }
        public ComboBoxItemCollection Items { get; } = new ComboBoxItemCollection();
        public int DropDownRows { get; set; } = 7;
        public bool UseCtrlScroll { get; set; }
        /// <summary>
        /// Nothing in this class invokes SelectedIndexChanged, so handlers never run in this stub.
        /// DevExpress raises it when the combo box's selected item changes.
        /// </summary>
        public event EventHandler SelectedIndexChanged;
    }

    public class RepositoryItemImageComboBox : RepositoryItemComboBox
    {
        public RepositoryItemImageComboBox() { Items.changed = Changed; }
        public new ImageComboBoxItemCollection Items { get; } = new ImageComboBoxItemCollection();
        public object SmallImages { get; set; }
        public object LargeImages { get; set; }
        public object HtmlImages { get; set; }
        public HorzAlignment GlyphAlignment { get; set; }
        public override string GetDisplayText(object value)
        {
            var i = Items.GetItem(value);
            return i != null ? i.Description : base.GetDisplayText(value);
        }
    }

    /// <summary>Checked combo settings: Items or DataSource rows; EditValue is the checked values joined by SeparatorChar.</summary>
    public class RepositoryItemCheckedComboBoxEdit : RepositoryItemPopupBase
    {
        object dataSource; string valueMember = "", displayMember = "";
        public RepositoryItemCheckedComboBoxEdit() { Items.changed = Changed; }
        public CheckedListBoxItemCollection Items { get; } = new CheckedListBoxItemCollection();
        public object DataSource { get => dataSource; set { dataSource = value; Changed(); } }
        public string ValueMember { get => valueMember; set { valueMember = value ?? ""; Changed(); } }
        public string DisplayMember { get => displayMember; set { displayMember = value ?? ""; Changed(); } }
        public char SeparatorChar { get; set; } = ',';
        public bool SelectAllItemVisible { get; set; } = true;
        public int DropDownRows { get; set; } = 7;
        /// <summary>The entries: from DataSource when set, else Items.</summary>
        public List<CheckedListBoxItem> GetItems()
        {
            if (dataSource == null) return Items.Cast<CheckedListBoxItem>().ToList();
            var r = new List<CheckedListBoxItem>();
            foreach (var row in ListHelper.GetList(dataSource))
                r.Add(new CheckedListBoxItem(string.IsNullOrEmpty(valueMember) ? row : ListHelper.GetValue(row, valueMember),
                    ListHelper.Text(string.IsNullOrEmpty(displayMember) ? row : ListHelper.GetValue(row, displayMember))) { Row = row });
            return r;
        }
        public IEnumerable<string> SplitValue(object value) =>
            ListHelper.Text(value).Split(SeparatorChar).Select(s => s.Trim()).Where(s => s.Length > 0);
        public override string GetDisplayText(object value)
        {
            var items = GetItems();
            var parts = SplitValue(value).Select(v => items.FirstOrDefault(i => ListHelper.Text(i.Value).Trim() == v)?.Description ?? v);
            return string.Join(SeparatorChar + " ", parts);
        }
    }
    public enum EditValueTypeCollection { CSV, List }

    public class RepositoryItemSpinEdit : RepositoryItemButtonEdit
    {
        decimal min, max, inc = 1m; bool isFloat = true;
        public decimal MinValue { get => min; set { min = value; Changed(); } }
        public decimal MaxValue { get => max; set { max = value; Changed(); } }
        public decimal Increment { get => inc; set { inc = value; Changed(); } }
        public bool IsFloatValue { get => isFloat; set { isFloat = value; Changed(); } }
    }
    public enum SpinStyles { Vertical, Horizontal }

    public class RepositoryItemDateEdit : RepositoryItemPopupBase
    {
        public RepositoryItemDateEdit() { DisplayFormat.FormatType = FormatType.DateTime; DisplayFormat.FormatString = "d"; }
        public RepositoryItemTimeEdit CalendarTimeProperties { get; } = new RepositoryItemTimeEdit();
        public bool ShowYearNavigationButtons { get; set; }
        public DefaultBoolean HighlightTodayCell { get; set; }
        public DateTime MinValue { get; set; }
        public DateTime MaxValue { get; set; }
    }
    public enum VistaDisplayMode { Default, True, False }
    public enum TimeEditStyle { SpinButtons, TouchUI }

    public class RepositoryItemTimeEdit : RepositoryItemButtonEdit
    {
        public RepositoryItemTimeEdit() { DisplayFormat.FormatType = FormatType.DateTime; DisplayFormat.FormatString = "T"; }
        public TimeEditStyle TimeEditStyle { get; set; }
    }

    public class RepositoryItemCheckEdit : RepositoryItem
    {
        string caption = "";
        public string Caption { get => caption; set { caption = value; Changed(); } }
        public HorzAlignment GlyphAlignment { get; set; }
    }

    public class RepositoryItemColorEdit : RepositoryItemPopupBase
    {
        public Color NullColor { get; set; } = Color.Empty;
        public bool ShowCustomColors { get; set; } = true;
        public Color AutomaticColor { get; set; }
    }
    public class RepositoryItemColorPickEdit : RepositoryItemColorEdit { }

    public class RepositoryItemPopupContainerEdit : RepositoryItemPopupBase
    {
        public PopupContainerControl PopupControl { get; set; }
        public event QueryResultValueEventHandler QueryResultValue;
        public event QueryDisplayTextEventHandler QueryDisplayText;
        internal void RaiseQueryResultValue(object s, QueryResultValueEventArgs e) => QueryResultValue?.Invoke(s, e);
        internal void RaiseQueryDisplayText(object s, QueryDisplayTextEventArgs e) => QueryDisplayText?.Invoke(s, e);
    }

    public class RepositoryItemRadioGroup : RepositoryItem
    {
        public RepositoryItemRadioGroup() { Items.changed = Changed; }
        public RadioGroupItemCollection Items { get; } = new RadioGroupItemCollection();
        public int Columns { get; set; }
    }

    public class RepositoryItemPictureEdit : RepositoryItem
    {
        public PictureSizeMode SizeMode { get; set; }
    }
    public enum PictureSizeMode { Clip, Stretch, Zoom, Squeeze, StretchHorizontal, StretchVertical }

    public class RepositoryItemBlobBaseEdit : RepositoryItemPopupBase { }

    public class RepositoryItemImageEdit : RepositoryItemBlobBaseEdit
    {
        public object Images { get; set; }
        public PictureSizeMode SizeMode { get; set; }
        /// <summary>An Image from an Image or from image bytes.</summary>
        public static Image ToImage(object value)
        {
            if (value is Image i) return i;
            if (value is byte[] b && b.Length > 0) try { return Image.FromStream(new MemoryStream(b)); } catch (ArgumentException) { }
            return null;
        }
    }

    public class RepositoryItemZoomTrackBar : RepositoryItem
    {
        public int Minimum { get; set; }
        public int Maximum { get; set; } = 10;
    }
}

namespace DevExpress.XtraEditors.Controls
{
    public enum CheckStyles { Standard, Radio, UserDefined }
}
