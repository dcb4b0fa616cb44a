// DevExpress stand-in: DevExpress.XtraEditors (forms, editors, buttons, labels, panels) with its Controls, Mask and Repository namespaces.
using System;
using System.Collections;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using DevExpress.Data;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Mask;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Views.Grid;

namespace DevExpress.XtraEditors.Controls
{
    public enum ButtonPredefines { Ellipsis, Combo, Glyph }
    public enum BorderStyles { Default, NoBorder, Simple }
    public enum TextEditStyles { Standard, DisableTextEditor }

    public class EditorButton
    {
        bool enabled = true;
        internal EditorButtonCollection Owner;
        public EditorButton() : this(ButtonPredefines.Ellipsis) { }
        public EditorButton(ButtonPredefines kind) { Kind = kind; }
        public ButtonPredefines Kind { get; set; }
        public bool Enabled { get { return enabled; } set { enabled = value; if (Owner != null) Owner.Notify(); } }
    }

    public class EditorButtonCollection : Collection<EditorButton>
    {
        internal Action Changed;
        internal void Notify() { if (Changed != null) Changed(); }
        public void AddRange(EditorButton[] buttons) { foreach (EditorButton b in buttons) Add(b); }
        protected override void InsertItem(int index, EditorButton item) { item.Owner = this; base.InsertItem(index, item); Notify(); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); Notify(); }
    }

    public class ButtonPressedEventArgs : EventArgs
    {
        public ButtonPressedEventArgs(EditorButton button) { Button = button; }
        public EditorButton Button { get; private set; }
    }

    public delegate void ButtonPressedEventHandler(object sender, ButtonPressedEventArgs e);

    public class ComboBoxItemCollection : Collection<object>
    {
        public void AddRange(object[] items) { foreach (object o in items) Add(o); }
    }
}

namespace DevExpress.XtraEditors.Mask
{
    /// <summary>
    /// Only None and RegEx exist in this stub, while DevExpress also offers other mask kinds such
    /// as Numeric and DateTime.
    /// </summary>
    public enum MaskType { None, RegEx }

    public class MaskProperties
    {
        public MaskType MaskType { get; set; }
        public string EditMask { get; set; } = "";

        /// <summary>True when the text may be typed: a RegEx mask must match the whole text.</summary>
        internal bool Accepts(string text)
        {
            // Every keystroke must leave text that fully matches EditMask, so an entry that is
            // still too short to match is refused. A DevExpress RegEx mask accepts such incomplete
            // input while the user is typing.
            return MaskType != MaskType.RegEx || text.Length == 0 || Regex.IsMatch(text, "^(?:" + EditMask + ")$");
        }
    }
}

namespace DevExpress.XtraEditors.Repository
{
    /// <summary>Editor settings shared by the editors made from it (standalone, in grid cells, in bar items).</summary>
    public class RepositoryItem : Component, ISupportInitialize
    {
        bool readOnly;
        int maxLength;
        internal event EventHandler Changed;
        public string Name { get; set; }
        public bool AutoHeight { get; set; } = true;
        public bool ReadOnly { get { return readOnly; } set { readOnly = value; OnChanged(); } }
        public int MaxLength { get { return maxLength; } set { maxLength = value; OnChanged(); } }
        /// <summary>
        /// Only the lookup items show NullText for a missing value. Every other editor in this stub
        /// shows an empty box for null, while DevExpress shows NullText in any editor whose value
        /// is null.
        /// </summary>
        public string NullText { get; set; } = "";
        public string NullValuePrompt { get; set; }
        public bool NullValuePromptShowForEmptyValue { get; set; }
        public DefaultBoolean AllowNullInput { get; set; }
        public bool HideSelection { get; set; }
        public MaskProperties Mask { get; } = new MaskProperties();
        public event KeyPressEventHandler KeyPress;
        public event KeyEventHandler KeyDown;
        public event EventHandler EditValueChanged;

        protected void OnChanged() { if (Changed != null) Changed(this, EventArgs.Empty); }
        internal void RaiseKeyPress(object editor, KeyPressEventArgs e) { if (KeyPress != null) KeyPress(editor, e); }
        internal void RaiseKeyDown(object editor, KeyEventArgs e) { if (KeyDown != null) KeyDown(editor, e); }
        internal void RaiseEditValueChanged(object editor) { if (EditValueChanged != null) EditValueChanged(editor, EventArgs.Empty); }

        internal virtual BaseEdit CreateEditor() { return new TextEdit(this); }

        internal virtual string GetDisplayText(object value)
        {
            if (value == null || value is DBNull) return "";
            return value is DateTime ? ((DateTime)value).ToString("d") : value.ToString();
        }

        /// <summary>
        /// BeginInit and EndInit do nothing in this stub, so every property set raises Changed at
        /// once. In DevExpress these calls hold back change handling until EndInit.
        /// </summary>
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }

    public class RepositoryItemTextEdit : RepositoryItem { }
    public class RepositoryItemCheckEdit : RepositoryItem { }

    public class RepositoryItemButtonEdit : RepositoryItemTextEdit
    {
        TextEditStyles style;
        public RepositoryItemButtonEdit() { Buttons.Changed = OnChanged; }
        public EditorButtonCollection Buttons { get; } = new EditorButtonCollection();
        public TextEditStyles TextEditStyle { get { return style; } set { style = value; OnChanged(); } }
        public event ButtonPressedEventHandler ButtonClick;
        internal void RaiseButtonClick(object editor, ButtonPressedEventArgs e) { if (ButtonClick != null) ButtonClick(editor, e); }
        internal override BaseEdit CreateEditor() { return new ButtonEdit(this); }
    }

    public class RepositoryItemDateEdit : RepositoryItemButtonEdit
    {
        /// <summary>
        /// MinValue and MaxValue are only stored, and neither typing nor the calendar popup is
        /// limited to them. A DevExpress DateEdit keeps its value inside this range.
        /// </summary>
        public DateTime MinValue { get; set; }
        public DateTime MaxValue { get; set; }
        public RepositoryItemTimeEdit VistaTimeProperties { get; } = new RepositoryItemTimeEdit();
        internal override BaseEdit CreateEditor() { return new DateEdit(this); }
    }

    public class RepositoryItemTimeEdit : RepositoryItemButtonEdit
    {
        internal override BaseEdit CreateEditor() { return new TimeEdit(this); }
        internal override string GetDisplayText(object value)
        {
            return value is DateTime ? ((DateTime)value).ToString("T") : base.GetDisplayText(value);
        }
    }

    public class RepositoryItemSpinEdit : RepositoryItemButtonEdit
    {
        /// <summary>
        /// This value is only stored, so neither typed text nor spinning is rounded. In DevExpress,
        /// setting it to false limits the editor to whole numbers.
        /// </summary>
        public bool IsFloatValue { get; set; } = true;
        public decimal MinValue { get; set; }
        public decimal MaxValue { get; set; }
        internal override BaseEdit CreateEditor() { return new SpinEdit(this); }
    }

    public class RepositoryItemComboBox : RepositoryItemButtonEdit
    {
        public ComboBoxItemCollection Items { get; } = new ComboBoxItemCollection();
        internal override BaseEdit CreateEditor() { return new ComboBoxEdit(this); }
    }

    public class RepositoryItemImageComboBox : RepositoryItemComboBox
    {
        public HorzAlignment GlyphAlignment { get; set; }
    }

    /// <summary>A lookup: values of ValueMember shown as DisplayMember from the rows of DataSource.</summary>
    public class RepositoryItemLookUpEditBase : RepositoryItemButtonEdit
    {
        object dataSource;
        public RepositoryItemLookUpEditBase() { TextEditStyle = TextEditStyles.DisableTextEditor; }
        public object DataSource { get { return dataSource; } set { dataSource = value; OnChanged(); } }
        public string DisplayMember { get; set; } = "";
        public string ValueMember { get; set; } = "";
        public Size PopupFormSize { get; set; }
        public bool ShowFooter { get; set; }

        internal object FindRow(object value)
        {
            if (value == null || value is DBNull) return null;
            foreach (object row in ListHelper.ToList(dataSource))
            {
                object v = ListHelper.GetValue(row, ValueMember);
                if (v != null && (v.Equals(value) || string.Equals(v.ToString(), value.ToString(), StringComparison.OrdinalIgnoreCase)))
                    return row;
            }
            return null;
        }

        internal override string GetDisplayText(object value)
        {
            object row = FindRow(value);
            if (row == null) return value == null || value is DBNull ? NullText : "";
            object d = ListHelper.GetValue(row, DisplayMember == "" ? ValueMember : DisplayMember);
            return base.GetDisplayText(d);
        }

        /// <summary>
        /// Both lookup kinds open a GridLookUpEdit in this stub, including a plain
        /// RepositoryItemLookUpEdit. In DevExpress that item makes a LookUpEdit, which has its own
        /// list popup.
        /// </summary>
        internal override BaseEdit CreateEditor() { return new GridLookUpEdit(this); }
    }

    public class RepositoryItemLookUpEdit : RepositoryItemLookUpEditBase { }

    public class RepositoryItemGridLookUpEdit : RepositoryItemLookUpEditBase
    {
        public GridView View { get; set; }
    }

    public class RepositoryItemCollection : Collection<RepositoryItem>
    {
        public void AddRange(RepositoryItem[] items) { foreach (RepositoryItem i in items) Add(i); }
    }
}

namespace DevExpress.XtraEditors
{
    /// <summary>A form in the suite's default font, Tahoma 8.25.</summary>
    public class XtraForm : Form { public XtraForm() { Font = new Font("Tahoma", 8.25F); } }
    public class XtraUserControl : UserControl { }
    public class SimpleButton : Button { }

    public class LabelControl : Label
    {
        public LabelControl() { AutoSize = true; Appearance.Changed += delegate { Appearance.ApplyTo(this); }; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
    }

    public class GroupControl : GroupBox, ISupportInitialize
    {
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }

    public class PanelControl : Panel, ISupportInitialize
    {
        BorderStyles border;
        public PanelControl() { base.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle; }
        public new BorderStyles BorderStyle
        {
            get { return border; }
            set { border = value; base.BorderStyle = value == BorderStyles.NoBorder ? System.Windows.Forms.BorderStyle.None : System.Windows.Forms.BorderStyle.FixedSingle; }
        }
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }

    public enum SplitFixedPanel { None, Panel1, Panel2 }
    public enum SplitCollapsePanel { None, Panel1, Panel2 }
    public class SplitGroupPanel : Panel { }

    /// <summary>Two panels side by side (Horizontal) or one above the other, split by a draggable bar.</summary>
    public class SplitContainerControl : Control, ISupportInitialize
    {
        const int Bar = 6;
        bool horizontal = true;
        int position = 100, dragFrom = -1;
        SplitFixedPanel fixedPanel = SplitFixedPanel.Panel1;

        public SplitContainerControl()
        {
            Controls.Add(Panel1);
            Controls.Add(Panel2);
        }

        public SplitGroupPanel Panel1 { get; } = new SplitGroupPanel();
        public SplitGroupPanel Panel2 { get; } = new SplitGroupPanel();
        public bool Horizontal { get { return horizontal; } set { horizontal = value; PerformLayout(); } }
        public SplitFixedPanel FixedPanel { get { return fixedPanel; } set { fixedPanel = value; PerformLayout(); } }
        public SplitCollapsePanel CollapsePanel { get; set; }
        /// <summary>Size of the fixed panel (Panel1 unless Panel2 is fixed).</summary>
        public int SplitterPosition { get { return position; } set { position = Math.Max(0, value); PerformLayout(); } }

        protected override void OnLayout(LayoutEventArgs e)
        {
            int total = horizontal ? ClientSize.Width : ClientSize.Height;
            int first = Math.Max(0, Math.Min(total - Bar, fixedPanel == SplitFixedPanel.Panel2 ? total - Bar - position : position));
            int second = Math.Max(0, total - first - Bar);
            if (horizontal)
            {
                Panel1.SetBounds(0, 0, first, ClientSize.Height);
                Panel2.SetBounds(first + Bar, 0, second, ClientSize.Height);
            }
            else
            {
                Panel1.SetBounds(0, 0, ClientSize.Width, first);
                Panel2.SetBounds(0, first + Bar, ClientSize.Width, second);
            }
            base.OnLayout(e);
        }

        protected override void OnMouseDown(MouseEventArgs e) { dragFrom = horizontal ? e.X : e.Y; base.OnMouseDown(e); }
        protected override void OnMouseUp(MouseEventArgs e) { dragFrom = -1; base.OnMouseUp(e); }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            Cursor = horizontal ? Cursors.VSplit : Cursors.HSplit;
            if (dragFrom >= 0 && e.Button == MouseButtons.Left)
            {
                int at = horizontal ? e.X : e.Y;
                SplitterPosition = position + (fixedPanel == SplitFixedPanel.Panel2 ? dragFrom - at : at - dragFrom);
                dragFrom = at;
            }
            base.OnMouseMove(e);
        }

        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }

    /// <summary>A small editor button: arrow, dots or up/down spin halves.</summary>
    class EditorButtonControl : Control
    {
        readonly bool spin;
        readonly ButtonPredefines kind;
        internal Action<bool> Pressed;

        public EditorButtonControl(EditorButton b, bool spin)
        {
            this.spin = spin;
            kind = b.Kind;
            Enabled = b.Enabled;
            Width = 18;
            Dock = DockStyle.Right;
            SetStyle(ControlStyles.Selectable, false);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            if (e.Button == MouseButtons.Left && Pressed != null) Pressed(e.Y < Height / 2);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            ControlPaint.DrawButton(e.Graphics, ClientRectangle, Enabled ? ButtonState.Normal : ButtonState.Inactive);
            Brush b = Enabled ? Brushes.Black : Brushes.Gray;
            int cx = Width / 2, cy = Height / 2;
            if (spin)
            {
                e.Graphics.FillPolygon(b, new[] { new Point(cx - 3, cy - 2), new Point(cx + 4, cy - 2), new Point(cx, cy - 6) });
                e.Graphics.FillPolygon(b, new[] { new Point(cx - 3, cy + 2), new Point(cx + 4, cy + 2), new Point(cx, cy + 6) });
            }
            else if (kind == ButtonPredefines.Combo)
                e.Graphics.FillPolygon(b, new[] { new Point(cx - 4, cy - 2), new Point(cx + 5, cy - 2), new Point(cx, cy + 3) });
            else
                for (int i = -4; i <= 4; i += 4) e.Graphics.FillRectangle(b, cx + i - 1, cy + 2, 2, 2);
        }
    }

    /// <summary>The editors' popup. Mono's Close() leaves the hidden popup holding the keyboard, so keys typed next are lost; closing it as Escape does lets the keyboard go.</summary>
    class EditorPopup : ToolStripDropDown
    {
        internal void Dismiss() { if (!ProcessDialogKey(Keys.Escape)) Close(); }
    }

    /// <summary>Base of the editors: a text box showing EditValue, with the buttons of its Properties.</summary>
    public class BaseEdit : Control
    {
        internal readonly RepositoryItem props;
        internal readonly TextBox box;
        readonly Panel buttons = new Panel { Dock = DockStyle.Right, Width = 0 };
        object editValue;
        bool updating;
        EditorPopup dropDown;

        internal BaseEdit(RepositoryItem item, bool multiline)
        {
            props = item;
            box = new TextBox { Dock = DockStyle.Fill, Multiline = multiline };
            if (multiline) box.ScrollBars = ScrollBars.Vertical;
            box.TextChanged += BoxTextChanged;
            box.KeyPress += BoxKeyPress;
            box.KeyDown += delegate(object s, KeyEventArgs e) { OnKeyDown(e); props.RaiseKeyDown(this, e); };
            box.Click += delegate { OnClick(EventArgs.Empty); if (box.ReadOnly && !props.ReadOnly) ShowPopup(); };
            box.DoubleClick += delegate { OnDoubleClick(EventArgs.Empty); };
            box.Leave += delegate { UpdateText(); };
            Controls.Add(box);
            Controls.Add(buttons);
            Size = new Size(100, 21);
            props.Changed += PropsChanged;
            PropsChanged(null, null);
        }

        /// <summary>Editor settings; each editor type hides this with its own item type.</summary>
        public RepositoryItem Properties { get { return props; } }

        public virtual object EditValue { get { return editValue; } set { SetValue(value, true); } }

        public override string Text
        {
            get { return box == null ? base.Text : box.Text; }
            set { if (box == null) base.Text = value; else { object v; EditValue = TryParse(value ?? "", out v) ? v : null; } }
        }

        public event EventHandler EditValueChanged;

        protected virtual bool TextEditable { get { return true; } }
        protected virtual bool SpinButtons { get { return false; } }
        protected virtual string FormatValue(object value) { return value == null || value is DBNull ? "" : value.ToString(); }
        protected virtual bool TryParse(string text, out object value) { value = text; return true; }
        protected virtual void OnButtonPressed(EditorButton button, bool upper) { }
        protected virtual void ShowPopup() { }

        internal void SetValue(object value, bool updateText)
        {
            if (value is DBNull) value = null;
            bool changed = !Equals(editValue, value);
            editValue = value;
            if (updateText) UpdateText();
            if (!changed) return;
            if (EditValueChanged != null) EditValueChanged(this, EventArgs.Empty);
            props.RaiseEditValueChanged(this);
        }

        internal void UpdateText()
        {
            string t = FormatValue(editValue);
            if (box.Text == t) return;
            updating = true;
            box.Text = t;
            updating = false;
        }

        void BoxTextChanged(object sender, EventArgs e)
        {
            OnTextChanged(e);
            object v;
            if (!updating && TryParse(box.Text, out v)) SetValue(v, false);
        }

        void BoxKeyPress(object sender, KeyPressEventArgs e)
        {
            if (!char.IsControl(e.KeyChar) && !box.ReadOnly)
            {
                string t = box.Text.Remove(box.SelectionStart, box.SelectionLength).Insert(box.SelectionStart, e.KeyChar.ToString());
                if (!props.Mask.Accepts(t)) { e.Handled = true; return; }
            }
            OnKeyPress(e);
            if (!e.Handled) props.RaiseKeyPress(this, e);
        }

        void PropsChanged(object sender, EventArgs e)
        {
            box.ReadOnly = props.ReadOnly || !TextEditable;
            box.MaxLength = props.MaxLength > 0 ? props.MaxLength : 32767;
            RepositoryItemButtonEdit be = props as RepositoryItemButtonEdit;
            buttons.Controls.Clear();
            if (be != null)
                foreach (EditorButton b in be.Buttons)
                {
                    EditorButtonControl c = new EditorButtonControl(b, SpinButtons);
                    EditorButton button = b;
                    c.Pressed = delegate(bool upper) { OnButtonPressed(button, upper); OnClick(EventArgs.Empty); };
                    buttons.Controls.Add(c);
                }
            buttons.Width = buttons.Controls.Count * 18;
            UpdateText();
        }

        protected override void OnGotFocus(EventArgs e) { base.OnGotFocus(e); box.Focus(); }

        /// <summary>Mono's TextBox takes back the height it was made with when its window is created; fill the editor again.</summary>
        protected override void OnCreateControl() { base.OnCreateControl(); PerformLayout(); }

        protected override void Dispose(bool disposing)
        {
            if (disposing) props.Changed -= PropsChanged;
            base.Dispose(disposing);
        }

        internal void ShowDropDown(Control content)
        {
            if (dropDown == null) dropDown = new EditorPopup { Padding = Padding.Empty };
            dropDown.Items.Clear();
            content.Font = Font;
            dropDown.Items.Add(new ToolStripControlHost(content) { AutoSize = false, Size = content.Size, Margin = Padding.Empty, Padding = Padding.Empty });
            dropDown.Show(this, new Point(0, Height));
            content.Focus();
        }

        internal void CloseDropDown()
        {
            if (dropDown == null || !dropDown.Visible) return;
            dropDown.Dismiss();
            box.Focus();
        }
    }

    public class TextEdit : BaseEdit
    {
        public TextEdit() : this(new RepositoryItemTextEdit()) { }
        internal TextEdit(RepositoryItem item) : base(item, false) { }
        internal TextEdit(RepositoryItem item, bool multiline) : base(item, multiline) { }
        public new RepositoryItemTextEdit Properties { get { return props as RepositoryItemTextEdit; } }
    }

    public class MemoEdit : TextEdit
    {
        /// <summary>
        /// The Properties of this editor are a RepositoryItemTextEdit in this stub. In DevExpress a
        /// MemoEdit has RepositoryItemMemoEdit properties.
        /// </summary>
        public MemoEdit() : base(new RepositoryItemTextEdit(), true) { }
    }

    public class ButtonEdit : TextEdit
    {
        public ButtonEdit() : this(new RepositoryItemButtonEdit()) { }
        internal ButtonEdit(RepositoryItem item) : base(item) { }
        public new RepositoryItemButtonEdit Properties { get { return (RepositoryItemButtonEdit)props; } }
        public event ButtonPressedEventHandler ButtonClick;

        protected override bool TextEditable { get { return Properties.TextEditStyle == TextEditStyles.Standard; } }

        protected override void OnButtonPressed(EditorButton button, bool upper)
        {
            ButtonPressedEventArgs e = new ButtonPressedEventArgs(button);
            if (ButtonClick != null) ButtonClick(this, e);
            Properties.RaiseButtonClick(this, e);
            ShowPopup();
        }
    }

    public class DateEdit : ButtonEdit
    {
        public DateEdit() : this(new RepositoryItemDateEdit()) { }
        internal DateEdit(RepositoryItem item) : base(item) { }
        public new RepositoryItemDateEdit Properties { get { return (RepositoryItemDateEdit)props; } }

        public DateTime DateTime
        {
            get { object v; return EditValue is DateTime ? (DateTime)EditValue : EditValue != null && TryParse(EditValue.ToString(), out v) && v != null ? (DateTime)v : DateTime.MinValue; }
            set { EditValue = value; }
        }

        protected override string FormatValue(object value) { return props.GetDisplayText(value); }

        protected override bool TryParse(string text, out object value)
        {
            DateTime d;
            value = null;
            if (text.Trim() == "") return true;
            if (!DateTime.TryParse(text, out d)) return false;
            value = d;
            return true;
        }

        protected override void ShowPopup()
        {
            if (props.ReadOnly) return;
            MonthCalendar cal = new MonthCalendar { MaxSelectionCount = 1, Font = Font };
            cal.Size = cal.GetPreferredSize(Size.Empty);
            if (EditValue is DateTime) cal.SetDate((DateTime)EditValue);
            cal.DateSelected += delegate(object s, DateRangeEventArgs e) { EditValue = e.Start.Date; CloseDropDown(); };
            ShowDropDown(cal);
        }
    }

    public class TimeEdit : ButtonEdit
    {
        public TimeEdit() : this(new RepositoryItemTimeEdit()) { }
        internal TimeEdit(RepositoryItem item) : base(item) { }
        public new RepositoryItemTimeEdit Properties { get { return (RepositoryItemTimeEdit)props; } }

        public DateTime Time
        {
            get { object v; return EditValue is DateTime ? (DateTime)EditValue : EditValue != null && TryParse(EditValue.ToString(), out v) && v != null ? (DateTime)v : DateTime.MinValue; }
            set { EditValue = value; }
        }

        protected override bool TextEditable { get { return true; } }
        protected override bool SpinButtons { get { return true; } }
        protected override string FormatValue(object value) { return props.GetDisplayText(value); }

        /// <summary>A typed time keeps the date of the current value.</summary>
        protected override bool TryParse(string text, out object value)
        {
            DateTime t;
            value = null;
            if (text.Trim() == "") return true;
            if (!DateTime.TryParse(text, out t)) return false;
            value = (EditValue is DateTime ? ((DateTime)EditValue).Date : DateTime.MinValue.Date) + t.TimeOfDay;
            return true;
        }

        /// <summary>Spins the hour, minute or second under the caret.</summary>
        protected override void OnButtonPressed(EditorButton button, bool upper)
        {
            if (props.ReadOnly) return;
            int part = box.Text.Substring(0, Math.Min(box.SelectionStart, box.Text.Length)).Split(':').Length - 1;
            TimeSpan step = part == 0 ? TimeSpan.FromHours(1) : part == 1 ? TimeSpan.FromMinutes(1) : TimeSpan.FromSeconds(1);
            DateTime t = Time;
            DateTime n = upper ? t + step : t - step;
            EditValue = t.Date + n.TimeOfDay;
        }
    }

    public class SpinEdit : ButtonEdit
    {
        public SpinEdit() : base(new RepositoryItemSpinEdit()) { }
        public new RepositoryItemSpinEdit Properties { get { return (RepositoryItemSpinEdit)props; } }
        internal SpinEdit(RepositoryItem item) : base(item) { }
        protected override bool TextEditable { get { return true; } }
        protected override bool SpinButtons { get { return true; } }

        protected override bool TryParse(string text, out object value)
        {
            decimal d;
            value = null;
            if (text.Trim() == "") return true;
            if (!decimal.TryParse(text, out d)) return false;
            value = d;
            return true;
        }

        protected override void OnButtonPressed(EditorButton button, bool upper)
        {
            if (props.ReadOnly) return;
            decimal v = EditValue == null ? 0 : Convert.ToDecimal(EditValue) + (upper ? 1 : -1);
            RepositoryItemSpinEdit p = Properties;
            if (p.MaxValue > p.MinValue) v = Math.Max(p.MinValue, Math.Min(p.MaxValue, v));
            EditValue = v;
        }
    }

    public class ComboBoxEdit : ButtonEdit
    {
        public ComboBoxEdit() : this(new RepositoryItemComboBox()) { }
        internal ComboBoxEdit(RepositoryItem item) : base(item) { }
        public new RepositoryItemComboBox Properties { get { return (RepositoryItemComboBox)props; } }

        public int SelectedIndex
        {
            get
            {
                for (int i = 0; i < Properties.Items.Count; i++)
                    if (Equals(Properties.Items[i], EditValue) || EditValue != null && Properties.Items[i] != null && Properties.Items[i].ToString() == EditValue.ToString()) return i;
                return -1;
            }
            set { EditValue = value >= 0 && value < Properties.Items.Count ? Properties.Items[value] : null; }
        }

        public object SelectedItem { get { int i = SelectedIndex; return i < 0 ? null : Properties.Items[i]; } }

        protected override void ShowPopup()
        {
            if (props.ReadOnly || Properties.Items.Count == 0) return;
            ListBox list = new ListBox { IntegralHeight = false, Font = Font, Width = Math.Max(Width, 60) };
            list.Height = Math.Min(200, Properties.Items.Count * list.ItemHeight + 6);
            foreach (object o in Properties.Items) list.Items.Add(o ?? "");
            list.SelectedIndex = SelectedIndex;
            EventHandler pick = delegate { if (list.SelectedIndex >= 0) EditValue = Properties.Items[list.SelectedIndex]; CloseDropDown(); };
            list.Click += pick;
            list.KeyDown += delegate(object s, KeyEventArgs e) { if (e.KeyCode == Keys.Enter) pick(s, e); };
            ShowDropDown(list);
        }
    }

    /// <summary>Lookup editor: holds a ValueMember value and shows the DisplayMember of its row; the popup lists the rows in Properties.View.</summary>
    public class GridLookUpEdit : ButtonEdit
    {
        public GridLookUpEdit() : this(new RepositoryItemGridLookUpEdit()) { }
        internal GridLookUpEdit(RepositoryItem item) : base(item) { }
        public new RepositoryItemGridLookUpEdit Properties { get { return props as RepositoryItemGridLookUpEdit; } }
        RepositoryItemLookUpEditBase Lookup { get { return (RepositoryItemLookUpEditBase)props; } }

        public object GetSelectedDataRow() { return Lookup.FindRow(EditValue); }
        protected override string FormatValue(object value) { return props.GetDisplayText(value); }
        protected override bool TryParse(string text, out object value) { value = null; return false; }

        protected override void ShowPopup()
        {
            if (props.ReadOnly) return;
            RepositoryItemGridLookUpEdit gp = Properties;
            GridView view = gp != null && gp.View != null ? gp.View : new GridView();
            GridControl grid = new GridControl { MainView = view };
            grid.Size = new Size(Math.Max(Width, Math.Max(Lookup.PopupFormSize.Width, 240)), Lookup.PopupFormSize.Height > 0 ? Lookup.PopupFormSize.Height : 220);
            grid.DataSource = Lookup.DataSource;
            object row = GetSelectedDataRow();
            for (int i = 0; row != null && i < view.RowCount; i++)
                if (view.GetRow(i) == row) view.FocusedRowHandle = i;
            grid.RowPicked = delegate(int handle)
            {
                EditValue = view.GetRowCellValue(handle, Lookup.ValueMember);
                CloseDropDown();
            };
            ShowDropDown(grid);
        }
    }
}
