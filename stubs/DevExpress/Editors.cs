// Stand-in for DevExpress.XtraEditors (no registry serves DevExpress): editors built on WinForms controls.
// Each editor hosts a plain WinForms control and keeps EditValue in step with it; lookups list their DataSource rows.
// Written from the project's callers; style values are kept and do nothing else.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Internal;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraEditors.Registrator;

namespace DevExpress.XtraEditors
{
    public enum LabelAutoSizeMode { Default, None, Horizontal, Vertical }

    public interface IStyleController { }

    public class StyleController : Component, IStyleController
    {
        public StyleController() { }
        public StyleController(IContainer c) { c?.Add(this); }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
    }

    public class ImageOptions
    {
        public Image Image { get; set; }
        public Image LargeImage { get; set; }
        public int ImageIndex { get; set; } = -1;
        public object Images { get; set; }
        public ContentAlignment Location { get; set; }
    }

    /// <summary>Base of the editors and controls: style values only.</summary>
    public class BaseControl : Control, ISupportInitialize
    { void ISupportInitialize.BeginInit() { } void ISupportInitialize.EndInit() { }
        public object StyleController { get; set; }
        public object MenuManager { get; set; }
        public LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new LookAndFeel.UserLookAndFeel();
        public string ToolTip { get; set; }
        public Utils.ToolTipController ToolTipController { get; set; }
        public BorderStyles BorderStyle { get; set; }
    }

    /// <summary>Editor base: EditValue with EditValueChanging (cancellable) and EditValueChanged.</summary>
    public class BaseEdit : BaseControl
    {
        object editValue;
        bool syncing;
        RepositoryItem properties;
        protected Control inner;

        public BaseEdit()
        {
            SetStyle(ControlStyles.Selectable, true);
            SetStyle(ControlStyles.SupportsTransparentBackColor, true); 
            Size = new Size(100, 20);
            inner = CreateInner();
            if (inner != null) { inner.Dock = DockStyle.Fill; Controls.Add(inner); HookInner(inner); }
            DataBindings.CollectionChanged += (s, e) => { if (e.Action == CollectionChangeAction.Add && e.Element is Binding b) { b.Parse += ParseNull; b.Format += FormatNull; } };
        }

        /// <summary>Mono pushes a null (or DBNull) value into EditValue as DBNull, which a handler's cast to the bound type refuses; .NET pushes null.</summary>
        bool nullPushed;
        void FormatNull(object s, ConvertEventArgs e) => nullPushed = (e.Value == null || e.Value is DBNull) && e.DesiredType == typeof(object);

        /// <summary>Mono parses an empty value as DBNull, which a String property refuses; .NET hands such a property null.</summary>
        static void ParseNull(object s, ConvertEventArgs e)
        {
            if (e.Value is DBNull && !e.DesiredType.IsValueType && !(((Binding)s).BindingManagerBase?.Current is System.Data.DataRowView)) e.Value = null;
        }

        protected virtual Control CreateInner() => null;
        protected virtual void HookInner(Control c)
        {
            c.GotFocus += (s, e) => OnGotFocus(e);
            c.LostFocus += (s, e) => OnLostFocus(e);
            c.KeyDown += (s, e) => OnKeyDown(e);
            c.Click += (s, e) => OnClick(e);
            c.DoubleClick += (s, e) => OnDoubleClick(e);
            c.MouseDown += (s, e) => OnMouseDown(e);
            c.MouseUp += (s, e) => OnMouseUp(e);
            c.Validated += (s, e) => { foreach (Binding b in DataBindings) if (b.PropertyName == "EditValue" && b.DataSourceUpdateMode == DataSourceUpdateMode.OnValidation) b.WriteValue(); };
        }

        public virtual string EditorTypeName => GetType().Name;
        protected virtual RepositoryItem CreateProperties() => new RepositoryItem();

        public RepositoryItem Properties
        {
            get
            {
                if (properties == null)
                {
                    properties = EditorRegistrationInfo.Default.CreateRepositoryItem(EditorTypeName) ?? CreateProperties();
                    properties.OwnerEdit = this;
                    properties.PropertiesChanged += (s, e) => OnPropertiesChanged();
                }
                return properties;
            }
        }

        /// <summary>Edits with the given settings (an in-place editor of a bar item or grid column).</summary>
        internal void UseProperties(RepositoryItem item)
        {
            if (!CreateProperties().GetType().IsInstanceOfType(item)) { Properties.Assign(item); return; }
            properties = item;
            EventHandler h = (s, e) => OnPropertiesChanged();
            item.PropertiesChanged += h;
            Disposed += (s, e) => item.PropertiesChanged -= h;
            OnPropertiesChanged();
        }
        protected virtual void OnPropertiesChanged()
        {
            if (inner is TextBoxBase tb) tb.ReadOnly = Properties.ReadOnly;
            else if (inner != null && !(inner is Panel)) inner.Enabled = !Properties.ReadOnly;
            SyncToInner();
        }

        public virtual object EditValue
        {
            get => editValue;
            set
            {
                if (nullPushed) { nullPushed = false; if (value is DBNull) value = null; }
                if (ListHelper.SameValue(editValue, value) && (editValue == null) == (value == null)) return;
                if (syncing) { editValue = value; return; }
                if (Properties.IsLoading) { editValue = value; SyncToInner(); return; }
                var args = new ChangingEventArgs(editValue, value);
                OnEditValueChanging(args);
                if (args.Cancel) { SyncToInner(); return; }
                editValue = args.NewValue;
                SyncToInner();
                OnEditValueChanged(EventArgs.Empty);
            }
        }

        public object OldEditValue { get; private set; }
        public bool IsModified { get; set; }

        /// <summary>Called by the hosted control when the user changed it.</summary>
        protected void SetValueFromInner(object value)
        {
            if (syncing) return;
            if (ListHelper.SameValue(editValue, value)) return;
            var args = new ChangingEventArgs(editValue, value);
            OnEditValueChanging(args);
            if (args.Cancel) { SyncToInner(); return; }
            OldEditValue = editValue;
            editValue = args.NewValue;
            IsModified = true;
            OnEditValueChanged(EventArgs.Empty);
        }

        void SyncToInner()
        {
            if (syncing) return;
            syncing = true;
            try { UpdateInner(editValue); base.Text = DisplayText(editValue); }
            finally { syncing = false; }
        }
        protected void Resync() => SyncToInner();

        protected virtual void UpdateInner(object value) { }
        protected virtual string DisplayText(object value) => Properties.GetDisplayText(value);

        public override string Text
        {
            get => DisplayText(editValue);
            set => EditValue = value;
        }

        public event ChangingEventHandler EditValueChanging;
        public event EventHandler EditValueChanged;
        protected virtual void OnEditValueChanging(ChangingEventArgs e) { EditValueChanging?.Invoke(this, e); Properties.RaiseEditValueChanging(this, e); }
        protected virtual void OnEditValueChanged(EventArgs e) { EditValueChanged?.Invoke(this, e); Properties.RaiseEditValueChanged(this, e); OnTextChanged(e); }

        public bool ReadOnly { get => Properties.ReadOnly; set => Properties.ReadOnly = value; }
        public virtual void SelectAll() { if (inner is TextBoxBase tb) tb.SelectAll(); }
        public virtual void Reset() => EditValue = null;
        public void ShowPopup() => OnShowPopup();
        public void ClosePopup() => OnClosePopup();
        protected virtual void OnShowPopup() { }
        protected virtual void OnClosePopup() { }
        /// <summary>
        /// Setting ErrorText only stores the string here, so nothing appears on screen. In
        /// DevExpress, a non-empty ErrorText shows an error icon with that text as its hint.
        /// </summary>
        public string ErrorText { get; set; }
        protected override void OnEnabledChanged(EventArgs e) { base.OnEnabledChanged(e); }
        protected override void OnMouseUp(MouseEventArgs e) { base.OnMouseUp(e); Properties.RaiseMouseUp(this, e); }
        /// <summary>
        /// Nothing here ever raises InvalidValue. In DevExpress, an editor raises it when its
        /// entered value fails validation, so handlers attached to it never run here.
        /// </summary>
        public event InvalidValueExceptionEventHandler InvalidValue;
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var info = Registrator.EditorRegistrationInfo.Default.Editors[EditorTypeName];
            if (inner != null || info?.Painter == null) return;
            var vi = info.ViewInfoType != null ? (ViewInfo.BaseEditViewInfo)Activator.CreateInstance(info.ViewInfoType, Properties) : new ViewInfo.BaseEditViewInfo(Properties);
            vi.Bounds = ClientRectangle; vi.EditValue = editValue; vi.DisplayText = Text;
            vi.State = ClientRectangle.Contains(PointToClient(MousePosition)) ? Utils.Drawing.ObjectState.Hot : Utils.Drawing.ObjectState.Normal;
            info.Painter.Draw(new Drawing.ControlGraphicsInfoArgs(vi, new Utils.Drawing.GraphicsCache(e.Graphics), ClientRectangle));
        }
        protected override void OnGotFocus(EventArgs e) { base.OnGotFocus(e); if (inner != null && !inner.Focused && inner.CanFocus) inner.Focus(); }
    }

    /// <summary>A one-line text editor (TextBox).</summary>
    public class TextEdit : BaseEdit
    {
        protected override Control CreateInner()
        {
            var tb = new TextBox { BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle };
            tb.TextChanged += (s, e) => SetValueFromInner(TextToValue(tb.Text));
            return tb;
        }
        protected virtual object TextToValue(string text) => text;
        protected override RepositoryItem CreateProperties() => new RepositoryItemTextEdit();
        public new RepositoryItemTextEdit Properties => (RepositoryItemTextEdit)base.Properties;
        protected override void UpdateInner(object value) { if (inner is TextBox tb) tb.Text = DisplayText(value); }
        protected override void OnPropertiesChanged()
        {
            if (inner is TextBox tb && base.Properties is RepositoryItemTextEdit p)
            {
                if (p.MaxLength > 0) tb.MaxLength = p.MaxLength;
                if (p.PasswordChar != '\0') tb.PasswordChar = p.PasswordChar;
                tb.UseSystemPasswordChar = p.UseSystemPasswordChar;
            }
            base.OnPropertiesChanged();
        }
        public int SelectionStart { get => (inner as TextBoxBase)?.SelectionStart ?? 0; set { if (inner is TextBoxBase tb) tb.SelectionStart = value; } }
        public void Paste() { if (inner is TextBoxBase tb) tb.Paste(); }
        public void Copy() { if (inner is TextBoxBase tb) tb.Copy(); }
    }

    public class MemoEdit : TextEdit
    {
        protected override Control CreateInner()
        {
            var tb = (TextBox)base.CreateInner();
            tb.Multiline = true; tb.ScrollBars = ScrollBars.Vertical;
            return tb;
        }
        protected override RepositoryItem CreateProperties() => new RepositoryItemMemoEdit();
        public new RepositoryItemMemoEdit Properties => (RepositoryItemMemoEdit)base.Properties;
        public string[] Lines { get => ((TextBox)inner).Lines; set => EditValue = string.Join(Environment.NewLine, value ?? new string[0]); }
    }

    /// <summary>Text editor with buttons at the right; a click raises ButtonClick and ButtonPressed.</summary>
    public class ButtonEdit : TextEdit
    {
        readonly FlowLayoutPanel buttons = new FlowLayoutPanel { Dock = DockStyle.Right, AutoSize = true, WrapContents = false, Margin = Padding.Empty, Padding = Padding.Empty };
        public ButtonEdit()
        {
            Controls.Add(buttons);
            buttons.BringToFront();
            inner.BringToFront();
        }
        protected override RepositoryItem CreateProperties() => new RepositoryItemButtonEdit();
        public new RepositoryItemButtonEdit Properties => (RepositoryItemButtonEdit)base.Properties;
        protected override void OnPropertiesChanged()
        {
            base.OnPropertiesChanged();
            if (buttons == null) return;
            buttons.Controls.Clear();
            if (!Properties.ShowButtons) return;
            foreach (EditorButton b in Properties.Buttons)
            {
                if (!b.Visible || ((b.Kind == ButtonPredefines.Combo || b.Kind == ButtonPredefines.DropDown || b.Kind == ButtonPredefines.Default) && (inner is ComboBox || inner is DateTimePicker))) continue;
                var eb = b;
                var btn = new Button { Text = string.IsNullOrEmpty(b.Caption) ? ButtonGlyph(b.Kind) : b.Caption, Width = 22, Height = Height, Margin = Padding.Empty, FlatStyle = FlatStyle.Flat, Enabled = b.Enabled, Tag = b };
                btn.Click += (s, e) => PressButton(eb);
                buttons.Controls.Add(btn);
            }
        }
        static string ButtonGlyph(ButtonPredefines k) => k == ButtonPredefines.Delete ? "x" : k == ButtonPredefines.Plus ? "+" : k == ButtonPredefines.Ellipsis ? "..." : "v";
        public void PerformClick(EditorButton button) => PressButton(button);
        protected virtual void PressButton(EditorButton b)
        {
            var e = new ButtonPressedEventArgs(b);
            ButtonPressed?.Invoke(this, e);
            Properties.RaiseButtonPressed(this, e);
            ButtonClick?.Invoke(this, e);
            Properties.RaiseButtonClick(this, e);
            if (b.Kind == ButtonPredefines.Combo || b.Kind == ButtonPredefines.DropDown) ShowPopup();
        }
        public event ButtonPressedEventHandler ButtonClick;
        public event ButtonPressedEventHandler ButtonPressed;
    }

    public class PopupBaseEdit : ButtonEdit
    {
        public event EventHandler Popup;
        public event Controls.ClosedEventHandler Closed;
        protected void RaisePopup() => Popup?.Invoke(this, EventArgs.Empty);
        protected void RaiseClosed() => Closed?.Invoke(this, new ClosedEventArgs(PopupCloseMode.Normal));
        public bool IsPopupOpen { get; protected set; }
    }

    /// <summary>Lookup: a drop-down list of the DataSource rows showing DisplayMember; EditValue is the ValueMember value.</summary>
    public class LookUpEditBase : PopupBaseEdit
    {
        protected ComboBox Combo => (ComboBox)inner;
        protected override Control CreateInner()
        {
            var cb = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, FlatStyle = FlatStyle.Flat };
            cb.SelectedIndexChanged += (s, e) => { if (cb.SelectedItem is LookupEntry le) SetValueFromInner(le.Value); };
            cb.DropDown += (s, e) => RaisePopup();
            cb.DropDownClosed += (s, e) => RaiseClosed();
            return cb;
        }
        protected override void OnShowPopup() { Combo.DroppedDown = true; }
        protected override void OnClosePopup() { Combo.DroppedDown = false; }
        internal class LookupEntry
        {
            public object Value; public string Text; public object Row;
            public override string ToString() => Text;
        }
        private protected virtual IEnumerable<LookupEntry> Entries() => Enumerable.Empty<LookupEntry>();
        protected override void OnPropertiesChanged()
        {
            base.OnPropertiesChanged();
            Reload();
        }
        protected void Reload()
        {
            if (inner == null) return;
            var cb = Combo;
            cb.BeginUpdate();
            try
            {
                cb.Items.Clear();
                // The list here begins with an extra entry for null that shows NullText, and
                // ItemIndex subtracts one to step over it. The DevExpress lookup popup lists only
                // the data source rows and has no such entry.
                cb.Items.Add(new LookupEntry { Value = null, Text = base.Properties.NullText ?? "" });
                foreach (var e in Entries()) cb.Items.Add(e);
            }
            finally { cb.EndUpdate(); }
            Resync();
        }
        protected override void UpdateInner(object value)
        {
            if (inner == null) return;
            foreach (var o in Combo.Items) if (o is LookupEntry le && le.Value != null && ListHelper.SameValue(le.Value, value)) { Combo.SelectedItem = o; return; }
            Combo.SelectedIndex = Combo.Items.Count > 0 ? 0 : -1;
        }
        protected override void OnCreateControl() { base.OnCreateControl(); Reload(); }
        public int ItemIndex
        {
            get => Combo.SelectedIndex - 1;
            set { if (value + 1 < Combo.Items.Count && Combo.Items[value + 1] is LookupEntry le) EditValue = le.Value; }
        }
    }

    public class LookUpEdit : LookUpEditBase
    {
        protected override RepositoryItem CreateProperties() => new RepositoryItemLookUpEdit();
        public new RepositoryItemLookUpEdit Properties => (RepositoryItemLookUpEdit)base.Properties;
        private protected override IEnumerable<LookupEntry> Entries()
        {
            foreach (var row in ListHelper.GetList(Properties.DataSource))
                yield return new LookupEntry { Row = row, Value = Properties.ValueOf(row), Text = ListHelper.Text(Properties.DisplayOf(row)) };
        }
        public string PropertyName { get; set; }
        public BindingMemberInfo BindingMemberInfo => DataBindings.Count > 0 ? DataBindings[0].BindingMemberInfo : new BindingMemberInfo(PropertyName ?? "");
    }

    /// <summary>
    /// Both classes here are the same plain drop-down list as LookUpEdit. In DevExpress,
    /// GridLookUpEdit opens a grid view of the rows, and SearchLookUpEdit adds a search box to that
    /// grid.
    /// </summary>
    public class GridLookUpEdit : LookUpEdit { }
    public class SearchLookUpEdit : LookUpEdit { }

    public class ComboBoxEdit : PopupBaseEdit
    {
        protected ComboBox Combo => (ComboBox)inner;
        protected override Control CreateInner()
        {
            var cb = new ComboBox { DropDownStyle = ComboBoxStyle.DropDown, FlatStyle = FlatStyle.Flat };
            cb.SelectedIndexChanged += (s, e) => { SetValueFromInner(ItemValue(cb.SelectedItem)); SelectedIndexChanged?.Invoke(this, e); };
            cb.TextChanged += (s, e) => { if (cb.SelectedIndex < 0 && cb.DropDownStyle == ComboBoxStyle.DropDown) SetValueFromInner(cb.Text); };
            cb.DropDown += (s, e) => RaisePopup();
            cb.DropDownClosed += (s, e) => RaiseClosed();
            return cb;
        }
        protected virtual object ItemValue(object item) => item;
        protected override RepositoryItem CreateProperties() => new RepositoryItemComboBox();
        public new RepositoryItemComboBox Properties => (RepositoryItemComboBox)base.Properties;
        protected override void OnPropertiesChanged()
        {
            base.OnPropertiesChanged();
            if (inner == null) return;
            Combo.DropDownStyle = base.Properties is RepositoryItemComboBox p && p.TextEditStyle != TextEditStyles.Standard ? ComboBoxStyle.DropDownList : ComboBoxStyle.DropDown;
            Combo.Items.Clear();
            foreach (var i in ((RepositoryItemComboBox)base.Properties).Items) Combo.Items.Add(i);
            Resync();
        }
        protected override void UpdateInner(object value)
        {
            if (inner == null) return;
            for (int i = 0; i < Combo.Items.Count; i++) if (ListHelper.SameValue(ItemValue(Combo.Items[i]), value)) { Combo.SelectedIndex = i; return; }
            Combo.SelectedIndex = -1;
            if (Combo.DropDownStyle == ComboBoxStyle.DropDown) Combo.Text = DisplayText(value);
        }
        protected override void OnShowPopup() { Combo.DroppedDown = true; }
        public int SelectedIndex { get => Combo.SelectedIndex; set => EditValue = value >= 0 && value < Combo.Items.Count ? ItemValue(Combo.Items[value]) : null; }
        public object SelectedItem { get => Combo.SelectedItem; set => EditValue = ItemValue(value); }
        public event EventHandler SelectedIndexChanged;
    }

    public class ImageComboBoxEdit : ComboBoxEdit
    {
        protected override RepositoryItem CreateProperties() => new RepositoryItemImageComboBox();
        public new RepositoryItemImageComboBox Properties => (RepositoryItemImageComboBox)base.Properties;
        protected override object ItemValue(object item) => item is ImageComboBoxItem i ? i.Value : item;
        protected override Control CreateInner() { var cb = (ComboBox)base.CreateInner(); cb.DropDownStyle = ComboBoxStyle.DropDownList; return cb; }
        protected override void OnPropertiesChanged()
        {
            if (inner == null) return;
            Combo.Items.Clear();
            foreach (var i in Properties.Items) Combo.Items.Add(i);
            Resync();
        }
        protected override string DisplayText(object value)
        {
            foreach (var i in Properties.Items) if (i is ImageComboBoxItem ic && ListHelper.SameValue(ic.Value, value)) return ic.Description;
            return ListHelper.Text(value);
        }
    }

    /// <summary>Checked combo: a drop-down list of check boxes; EditValue is the checked values joined by SeparatorChar.</summary>
    public class CheckedComboBoxEdit : PopupBaseEdit
    {
        ToolStripDropDown drop;
        protected override RepositoryItem CreateProperties() => new RepositoryItemCheckedComboBoxEdit();
        public new RepositoryItemCheckedComboBoxEdit Properties => (RepositoryItemCheckedComboBoxEdit)base.Properties;
        protected override Control CreateInner() { var tb = (TextBox)base.CreateInner(); tb.ReadOnly = true; tb.Click += (s, e) => OnShowPopup(); return tb; }
        protected override object TextToValue(string text) => EditValue;
        protected override void OnShowPopup()
        {
            var items = Properties.GetItems();
            var chosen = new HashSet<string>(Properties.SplitValue(EditValue));
            var list = new CheckedListBox { CheckOnClick = true, IntegralHeight = false, Width = Math.Max(Width, 150), Height = Math.Min(300, 20 + 18 * Math.Max(1, items.Count)) };
            foreach (var i in items) list.Items.Add(i, chosen.Contains(ListHelper.Text(i.Value).Trim()) || (EditValue == null && i.CheckState == CheckState.Checked));
            var host = new ToolStripControlHost(list) { AutoSize = false, Size = list.Size, Margin = Padding.Empty, Padding = Padding.Empty };
            drop = new ToolStripDropDown { Padding = Padding.Empty };
            drop.Items.Add(host);
            drop.Closed += (s, e) =>
            {
                var vals = list.CheckedItems.Cast<CheckedListBoxItem>().Select(i => ListHelper.Text(i.Value));
                foreach (var i in items) i.CheckState = list.CheckedItems.Contains(i) ? CheckState.Checked : CheckState.Unchecked;
                IsPopupOpen = false;
                EditValue = string.Join(Properties.SeparatorChar + " ", vals);
                RaiseClosed();
            };
            IsPopupOpen = true; RaisePopup();
            drop.Show(this, new Point(0, Height));
        }
        protected override void OnClosePopup() { drop?.Close(); }
        public void SetEditValue(object value) => EditValue = value;
    }

    /// <summary>Numeric editor (NumericUpDown); EditValue is a Decimal.</summary>
    public class SpinEdit : BaseEdit
    {
        NumericUpDown Spin => (NumericUpDown)inner;
        protected override Control CreateInner()
        {
            var n = new NumericUpDown { Minimum = decimal.MinValue, Maximum = decimal.MaxValue };
            n.ValueChanged += (s, e) => SetValueFromInner(n.Value);
            return n;
        }
        protected override RepositoryItem CreateProperties() => new RepositoryItemSpinEdit();
        public new RepositoryItemSpinEdit Properties => (RepositoryItemSpinEdit)base.Properties;
        public decimal Value { get => EditValue == null || EditValue is DBNull ? 0m : Convert.ToDecimal(EditValue); set => EditValue = value; }
        protected override void OnPropertiesChanged()
        {
            if (inner == null) return;
            var p = Properties;
            bool bounded = p.MinValue != 0 || p.MaxValue != 0;
            Spin.Minimum = bounded ? p.MinValue : decimal.MinValue;
            Spin.Maximum = bounded ? p.MaxValue : decimal.MaxValue;
            Spin.Increment = p.Increment;
            Spin.DecimalPlaces = p.IsFloatValue ? 2 : 0;
            base.OnPropertiesChanged();
        }
        protected override void UpdateInner(object value)
        {
            decimal d = 0;
            try { d = value == null || value is DBNull ? 0 : Convert.ToDecimal(value); } catch (Exception) { }
            Spin.Value = Math.Max(Spin.Minimum, Math.Min(Spin.Maximum, d));
        }
        public override object EditValue { get => base.EditValue ?? 0m; set => base.EditValue = value; }
    }

    /// <summary>Date editor (DateTimePicker); EditValue is a DateTime or Nothing.</summary>
    public class DateEdit : PopupBaseEdit
    {
        DateTimePicker Picker => (DateTimePicker)inner;
        protected override Control CreateInner()
        {
            var p = new DateTimePicker { Format = DateTimePickerFormat.Short, ShowCheckBox = false };
            p.ValueChanged += (s, e) => SetValueFromInner(AdjustFromPicker(p.Value));
            return p;
        }
        protected virtual object AdjustFromPicker(DateTime d) => d;
        protected override RepositoryItem CreateProperties() => new RepositoryItemDateEdit();
        public new RepositoryItemDateEdit Properties => (RepositoryItemDateEdit)base.Properties;
        public DateTime DateTime { get => EditValue is DateTime d ? d : DateTime.MinValue; set => EditValue = value; }
        protected override void UpdateInner(object value)
        {
            // A null value, or a date outside the picker's range, leaves the picker showing its
            // last date here. The DevExpress DateEdit clears its text and shows NullText when
            // EditValue is null.
            if (value is DateTime d && d >= Picker.MinDate && d <= Picker.MaxDate) Picker.Value = d;
        }
    }

    /// <summary>Time editor (DateTimePicker in time format); EditValue is a DateTime.</summary>
    public class TimeEdit : BaseEdit
    {
        DateTimePicker Picker => (DateTimePicker)inner;
        protected override Control CreateInner()
        {
            var p = new DateTimePicker { Format = DateTimePickerFormat.Time, ShowUpDown = true };
            p.ValueChanged += (s, e) => SetValueFromInner(p.Value);
            return p;
        }
        protected override RepositoryItem CreateProperties() => new RepositoryItemTimeEdit();
        public new RepositoryItemTimeEdit Properties => (RepositoryItemTimeEdit)base.Properties;
        public DateTime Time { get => EditValue is DateTime d ? d : DateTime.MinValue; set => EditValue = value; }
        protected override void UpdateInner(object value)
        {
            if (value is DateTime d && d >= Picker.MinDate && d <= Picker.MaxDate) Picker.Value = d;
            else if (value is TimeSpan ts) Picker.Value = DateTime.Today + ts;
        }
    }

    /// <summary>Check box editor; EditValue is a Boolean.</summary>
    public class CheckEdit : BaseEdit
    {
        CheckBox Box => (CheckBox)inner;
        protected override Control CreateInner()
        {
            var cb = new CheckBox();
            cb.CheckedChanged += (s, e) => { SetValueFromInner(cb.Checked); CheckedChanged?.Invoke(this, e); CheckStateChanged?.Invoke(this, e); };
            return cb;
        }
        protected override RepositoryItem CreateProperties() => new RepositoryItemCheckEdit();
        public new RepositoryItemCheckEdit Properties => (RepositoryItemCheckEdit)base.Properties;
        public bool Checked { get => EditValue is bool b ? b : (EditValue != null && !(EditValue is DBNull) && Convert.ToBoolean(EditValue)); set => EditValue = value; }
        /// <summary>
        /// A grayed state cannot exist here, because reading CheckState gives Checked or Unchecked
        /// and setting Indeterminate gives unchecked. The DevExpress CheckEdit can hold
        /// Indeterminate as a third state.
        /// </summary>
        public CheckState CheckState { get => Checked ? CheckState.Checked : CheckState.Unchecked; set => Checked = value == CheckState.Checked; }
        public override object EditValue { get => base.EditValue ?? false; set => base.EditValue = value; }
        protected override void UpdateInner(object value)
        {
            bool b = false;
            try { b = value != null && !(value is DBNull) && Convert.ToBoolean(value); } catch (Exception) { }
            if (Box.Checked != b) { Box.Checked = b; CheckedChanged?.Invoke(this, EventArgs.Empty); }
        }
        protected override void OnPropertiesChanged() { if (inner != null) Box.Text = Properties.Caption; base.OnPropertiesChanged(); }
        public override string Text { get => Properties.Caption; set => Properties.Caption = value; }
        public event EventHandler CheckedChanged;
        public event EventHandler CheckStateChanged;
    }

    /// <summary>Colour editor: a swatch that opens a ColorDialog; EditValue is a Color.</summary>
    public class ColorEdit : PopupBaseEdit
    {
        protected override Control CreateInner()
        {
            var p = new Panel { BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle };
            p.Click += (s, e) => OnShowPopup();
            return p;
        }
        /// <summary>
        /// Opening the popup here shows the modal WinForms ColorDialog, and the value changes only
        /// when the user picks OK. The DevExpress ColorEdit opens a drop-down palette under the
        /// editor instead.
        /// </summary>
        protected override void OnShowPopup()
        {
            using (var d = new ColorDialog { Color = Color })
                if (d.ShowDialog(FindForm()) == DialogResult.OK) SetValueFromInner(d.Color);
            Resync();
        }
        protected override RepositoryItem CreateProperties() => new RepositoryItemColorEdit();
        public new RepositoryItemColorEdit Properties => (RepositoryItemColorEdit)base.Properties;
        public Color Color { get => EditValue is Color c ? c : Color.Empty; set => EditValue = value; }
        protected override void UpdateInner(object value) { inner.BackColor = value is Color c && c != Color.Empty ? c : SystemColors.Window; }
    }

    public class ColorPickEdit : ColorEdit { }

    /// <summary>Shows a PopupContainerControl under the editor; QueryResultValue and QueryDisplayText set the value and text.</summary>
    public class PopupContainerEdit : PopupBaseEdit
    {
        ToolStripDropDown drop;
        protected override RepositoryItem CreateProperties() => new RepositoryItemPopupContainerEdit();
        public new RepositoryItemPopupContainerEdit Properties => (RepositoryItemPopupContainerEdit)base.Properties;
        protected override Control CreateInner() { var tb = (TextBox)base.CreateInner(); tb.ReadOnly = true; tb.Click += (s, e) => OnShowPopup(); return tb; }
        protected override void OnShowPopup()
        {
            var pc = Properties.PopupControl;
            if (pc == null) return;
            pc.OwnerEdit = this;
            var host = new ToolStripControlHost(pc) { AutoSize = false, Size = pc.Size, Margin = Padding.Empty, Padding = Padding.Empty };
            drop = new ToolStripDropDown { Padding = Padding.Empty };
            drop.Items.Add(host);
            drop.Closed += (s, e) => { drop.Items.Clear(); IsPopupOpen = false; CommitPopup(); RaiseClosed(); };
            IsPopupOpen = true;
            RaisePopup();
            drop.Show(this, new Point(0, Height));
        }
        protected override void OnClosePopup() { drop?.Close(); }
        void CommitPopup()
        {
            var q = new QueryResultValueEventArgs { Value = EditValue };
            QueryResultValue?.Invoke(this, q);
            Properties.RaiseQueryResultValue(this, q);
            EditValue = q.Value;
            Resync();
        }
        protected override string DisplayText(object value)
        {
            var q = new QueryDisplayTextEventArgs(value, ListHelper.Text(value));
            QueryDisplayText?.Invoke(this, q);
            Properties?.RaiseQueryDisplayText(this, q);
            return q.DisplayText;
        }
        public event QueryResultValueEventHandler QueryResultValue;
        public event QueryDisplayTextEventHandler QueryDisplayText;
    }

    /// <summary>The panel shown by a PopupContainerEdit.</summary>
    public class PopupContainerControl : Panel, ISupportInitialize
    { void ISupportInitialize.BeginInit() { } void ISupportInitialize.EndInit() { }
        public PopupContainerEdit OwnerEdit { get; set; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
    }

    public class XtraUserControl : UserControl { }
    public class PanelControl : Panel { public AppearanceObject Appearance { get; } = new AppearanceObject(); public BorderStyles BorderStyle2 { get; set; } }

    public class SidePanel : Panel
    {
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public int BorderThickness { get; set; } = 1;
        public override string Text { get; set; }
    }

    public class LabelControl : Label
    {
        public LabelControl() { AutoSize = true; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        LabelAutoSizeMode mode;
        /// <summary>
        /// Vertical and None both turn AutoSize off here, so the label keeps the size it was given.
        /// With Vertical, the DevExpress LabelControl keeps its width and grows its height to fit
        /// the wrapped text.
        /// </summary>
        public LabelAutoSizeMode AutoSizeMode { get => mode; set { mode = value; AutoSize = value != LabelAutoSizeMode.None && value != LabelAutoSizeMode.Vertical; } }
        public object StyleController { get; set; }
    }
    public class LabelControlAppearanceObject : AppearanceObject { }

    public class SimpleButton : Button
    {
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public ImageOptions ImageOptions { get; } = new ImageOptions();
        public object StyleController { get; set; }
        public LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new LookAndFeel.UserLookAndFeel();
        public bool AllowFocus { get; set; } = true;
        protected virtual ViewInfo.BaseStyleControlViewInfo CreateViewInfo() => new ViewInfo.SimpleButtonViewInfo(this);
    }

    /// <summary>Button that shows its DropDownControl (a PopupMenu) when clicked.</summary>
    public class DropDownButton : SimpleButton
    {
        public object MenuManager { get; set; }
        public XtraBars.PopupMenu DropDownControl { get; set; }
        /// <summary>
        /// Here a click anywhere on the button raises Click and then opens the menu under the
        /// button. The DevExpress DropDownButton opens the menu from its arrow part and, unless
        /// ActAsDropDown is set, gives a click on the main part only the Click event.
        /// </summary>
        protected override void OnClick(EventArgs e) { base.OnClick(e); DropDownControl?.ShowPopup(PointToScreen(new Point(0, Height))); }
    }

    public class XtraForm : Form
    {
        public LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new LookAndFeel.UserLookAndFeel();
        public AppearanceObject Appearance { get; } = new AppearanceObject();
    }

    /// <summary>
    /// Each overload here passes its arguments to the WinForms MessageBox, so the dialog is the
    /// standard system one. XtraMessageBox in DevExpress draws its own message box form in the
    /// application's skin.
    /// </summary>
    public static class XtraMessageBox
    {
        public static DialogResult Show(string text) => MessageBox.Show(text);
        public static DialogResult Show(string text, string caption) => MessageBox.Show(text, caption);
        public static DialogResult Show(string text, string caption, MessageBoxButtons buttons) => MessageBox.Show(text, caption, buttons);
        public static DialogResult Show(string text, string caption, MessageBoxButtons buttons, MessageBoxIcon icon) => MessageBox.Show(text, caption, buttons, icon);
        public static DialogResult Show(IWin32Window owner, string text) => MessageBox.Show(owner, text);
        public static DialogResult Show(IWin32Window owner, string text, string caption) => MessageBox.Show(owner, text, caption);
        public static DialogResult Show(IWin32Window owner, string text, string caption, MessageBoxButtons buttons, MessageBoxIcon icon) => MessageBox.Show(owner, text, caption, buttons, icon);
    }

    /// <summary>A list of items (ListBox).</summary>
    public class ListBoxControl : BaseControl
    {
        protected readonly ListBox list;
        public ListBoxControl() { list = CreateList(); list.Dock = DockStyle.Fill; Controls.Add(list); list.SelectedIndexChanged += (s, e) => SelectedIndexChanged?.Invoke(this, e); list.DoubleClick += (s, e) => OnDoubleClick(e); list.Click += (s, e) => OnClick(e); list.MouseDown += (s, e) => OnMouseDown(e); }
        protected virtual ListBox CreateList() => new ListBox { IntegralHeight = false };
        public ListBox.ObjectCollection Items => list.Items;
        public int SelectedIndex { get => list.SelectedIndex; set => list.SelectedIndex = value; }
        public object SelectedItem { get => list.SelectedItem; set => list.SelectedItem = value; }
        SelectionMode selectionMode = SelectionMode.One; bool multiColumn;
        /// <summary>Kept; a checked list shows single selection and one column (WinForms CheckedListBox limits).</summary>
        public SelectionMode SelectionMode { get => selectionMode; set { selectionMode = value; if (!(list is CheckedListBox) || value == SelectionMode.One || value == SelectionMode.None) list.SelectionMode = value; } }
        public bool MultiColumn { get => multiColumn; set { multiColumn = value; if (!(list is CheckedListBox)) list.MultiColumn = value; } }
        public int ItemCount => list.Items.Count;
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public event EventHandler SelectedIndexChanged;
    }

    /// <summary>A list of check boxes, filled from Items or a DataSource (DisplayMember/ValueMember/CheckMember).</summary>
    public class CheckedListBoxControl : ListBoxControl
    {
        CheckedListBox Clb => (CheckedListBox)list;
        object dataSource; string displayMember, valueMember, checkMember;
        bool filling;
        protected override ListBox CreateList()
        {
            var c = new CheckedListBox { IntegralHeight = false, CheckOnClick = true };
            c.ItemCheck += (s, e) =>
            {
                if (filling) return;
                var item = c.Items[e.Index] as CheckedListBoxItem;
                if (item != null) item.CheckState = e.NewValue;
                if (item != null && dataSource != null && !string.IsNullOrEmpty(checkMember)) ListHelper.SetValue(item.Row, checkMember, e.NewValue == CheckState.Checked);
                ItemCheck?.Invoke(this, new Controls.ItemCheckEventArgs(e.Index, e.NewValue));
                ItemChecking?.Invoke(this, new ItemCheckingEventArgs(e.Index, e.NewValue, e.CurrentValue));
            };
            return c;
        }
        public CheckedListBoxControl() { Items = new CheckedListBoxItemCollection(this); }
        public new CheckedListBoxItemCollection Items { get; }
        internal void Rebuild()
        {
            filling = true;
            try
            {
                Clb.Items.Clear();
                if (dataSource != null)
                {
                    Items.Inner.Clear();
                    foreach (var row in ListHelper.GetList(dataSource))
                    {
                        var v = string.IsNullOrEmpty(valueMember) ? row : ListHelper.GetValue(row, valueMember);
                        var text = ListHelper.Text(string.IsNullOrEmpty(displayMember) ? row : ListHelper.GetValue(row, displayMember));
                        var chk = !string.IsNullOrEmpty(checkMember) && ListHelper.GetValue(row, checkMember) is bool b && b;
                        Items.Inner.Add(new CheckedListBoxItem(v, text, chk ? CheckState.Checked : CheckState.Unchecked) { Row = row });
                    }
                }
                foreach (var i in Items.Inner) Clb.Items.Add(i, i.CheckState);
            }
            finally { filling = false; }
        }
        public object DataSource { get => dataSource; set { dataSource = value; if (value is BindingSource bs) bs.ListChanged += (s, e) => Rebuild(); Rebuild(); } }
        public string DisplayMember { get => displayMember; set { displayMember = value; if (dataSource != null) Rebuild(); } }
        public string ValueMember { get => valueMember; set { valueMember = value; if (dataSource != null) Rebuild(); } }
        public string CheckMember { get => checkMember; set { checkMember = value; if (dataSource != null) Rebuild(); } }
        public bool CheckOnClick { get => Clb.CheckOnClick; set => Clb.CheckOnClick = value; }
        public IList<object> CheckedItems => Items.Inner.Where(i => i.CheckState == CheckState.Checked).Select(i => (object)(i.Row ?? i)).ToList();
        public List<int> CheckedIndices => Enumerable.Range(0, Items.Count).Where(i => Items[i].CheckState == CheckState.Checked).ToList();
        public int CheckedItemsCount => CheckedIndices.Count;
        public new int ItemCount => Items.Count;
        public object GetItem(int index) { var i = Items[index]; return i.Row ?? i; }
        public bool GetItemChecked(int index) => Items[index].CheckState == CheckState.Checked;
        public void SetItemChecked(int index, bool value) => SetItemCheckState(index, value ? CheckState.Checked : CheckState.Unchecked);
        public void SetItemCheckState(int index, CheckState state) { Items[index].CheckState = state; if (index < Clb.Items.Count) Clb.SetItemCheckState(index, state); }
        public event Controls.ItemCheckEventHandler ItemCheck;
        public event ItemCheckingEventHandler ItemChecking;
    }

    /// <summary>Radio buttons for Properties.Items; EditValue is the chosen item's Value.</summary>
    public class RadioGroup : BaseEdit
    {
        protected override Control CreateInner() => new FlowLayoutPanel { FlowDirection = FlowDirection.TopDown, WrapContents = true };
        protected override RepositoryItem CreateProperties() => new RepositoryItemRadioGroup();
        public new RepositoryItemRadioGroup Properties => (RepositoryItemRadioGroup)base.Properties;
        protected override void OnPropertiesChanged()
        {
            if (inner == null) return;
            inner.Controls.Clear();
            foreach (var it in Properties.Items)
            {
                var item = it;
                var rb = new RadioButton { Text = item.Description, AutoSize = true, Tag = item, Enabled = item.Enabled };
                rb.CheckedChanged += (s, e) => { if (rb.Checked) { SetValueFromInner(item.Value); SelectedIndexChanged?.Invoke(this, e); } };
                inner.Controls.Add(rb);
            }
            Resync();
        }
        protected override void UpdateInner(object value)
        {
            foreach (RadioButton rb in inner.Controls) rb.Checked = ListHelper.SameValue(((RadioGroupItem)rb.Tag).Value, value);
        }
        public int SelectedIndex
        {
            get { for (int i = 0; i < Properties.Items.Count; i++) if (ListHelper.SameValue(Properties.Items[i].Value, EditValue)) return i; return -1; }
            set => EditValue = value >= 0 && value < Properties.Items.Count ? Properties.Items[value].Value : null;
        }
        public event EventHandler SelectedIndexChanged;
    }

    /// <summary>Picture editor; EditValue is an Image or image bytes.</summary>
    public class PictureEdit : BaseEdit
    {
        protected override Control CreateInner() => new PictureBox { SizeMode = PictureBoxSizeMode.Zoom };
        protected override RepositoryItem CreateProperties() => new RepositoryItemPictureEdit();
        public Image Image { get => EditValue as Image; set => EditValue = value; }
        protected override void UpdateInner(object value) { ((PictureBox)inner).Image = RepositoryItemImageEdit.ToImage(value); }
        protected override string DisplayText(object value) => "";
    }

    public class ImageEdit : PopupBaseEdit
    {
        protected override Control CreateInner() => new PictureBox { SizeMode = PictureBoxSizeMode.Zoom };
        protected override RepositoryItem CreateProperties() => new RepositoryItemImageEdit();
        public new RepositoryItemImageEdit Properties => (RepositoryItemImageEdit)base.Properties;
        public Image Image { get => RepositoryItemImageEdit.ToImage(EditValue); set => EditValue = value; }
        protected override void UpdateInner(object value) { if (inner is PictureBox pb) pb.Image = RepositoryItemImageEdit.ToImage(value); }
        protected override string DisplayText(object value) => "";
    }

    /// <summary>
    /// This control has no track bar here: it is an empty BaseEdit with no hosted control, so it
    /// shows nothing the user can move. The DevExpress ZoomTrackBarControl shows a slider with zoom
    /// buttons.
    /// </summary>
    public class ZoomTrackBarControl : BaseEdit { }
}
