// DevExpress stand-in: DevExpress.XtraBars (bar items), DevExpress.XtraBars.Ribbon (ribbon with pages and groups) and DevExpress.XtraTab (tab control).
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraBars
{
    public enum BarItemVisibility { Always, Never, OnlyInCustomizing, OnlyInRuntime }

    public class BarItemLink
    {
        internal BarItemLink(BarItem item, bool beginGroup) { Item = item; BeginGroup = beginGroup; }
        public BarItem Item { get; private set; }
        public bool BeginGroup { get; set; }
    }

    public class ItemClickEventArgs : EventArgs
    {
        public ItemClickEventArgs(BarItem item, BarItemLink link) { Item = item; Link = link; }
        public BarItem Item { get; private set; }
        public BarItemLink Link { get; private set; }
    }

    public delegate void ItemClickEventHandler(object sender, ItemClickEventArgs e);

    /// <summary>A command of a ribbon: shown by the ribbon's groups, hidden when Visibility is Never.</summary>
    public class BarItem : Component
    {
        string caption = "";
        bool enabled = true;
        BarItemVisibility visibility;
        internal RibbonControl Ribbon;
        internal readonly List<Control> Shown = new List<Control>();

        public string Name { get; set; }
        public int Id { get; set; }
        public int LargeImageIndex { get; set; } = -1;
        public RibbonItemStyles RibbonStyle { get; set; }
        public string Caption { get { return caption; } set { caption = value ?? ""; Relayout(); } }
        public BarItemVisibility Visibility { get { return visibility; } set { visibility = value; Relayout(); } }

        public bool Enabled
        {
            get { return enabled; }
            set { enabled = value; foreach (Control c in Shown) c.Enabled = value; }
        }

        public event ItemClickEventHandler ItemClick;

        public void PerformClick() { if (enabled && ItemClick != null) ItemClick(this, new ItemClickEventArgs(this, null)); }
        void Relayout() { if (Ribbon != null) Ribbon.Relayout(); }
    }

    public class BarButtonItem : BarItem { }

    public class BarStaticItem : BarItem
    {
        public StringAlignment TextAlignment { get; set; }
    }

    /// <summary>A bar item holding a value edited by an editor made from Edit.</summary>
    public class BarEditItem : BarItem
    {
        object editValue;
        public RepositoryItem Edit { get; set; }
        public int Width { get; set; } = 100;
        public HorzAlignment CaptionAlignment { get; set; }
        public event EventHandler EditValueChanged;

        public object EditValue
        {
            get { return editValue; }
            set
            {
                if (Equals(editValue, value)) return;
                editValue = value;
                foreach (BaseEdit e in Shown.OfType<BaseEdit>()) e.EditValue = value;
                if (EditValueChanged != null) EditValueChanged(this, EventArgs.Empty);
            }
        }
    }
}

namespace DevExpress.XtraBars.Ribbon
{
    public enum RibbonItemStyles { Default, Large, SmallWithText, SmallWithoutText }
    public enum RibbonQuickAccessToolbarLocation { Default, Above, Below, Hidden }

    public class RibbonPageGroupItemLinkCollection : Collection<BarItemLink>
    {
        internal RibbonPageGroup Group;
        public BarItemLink Add(BarItem item) { return Add(item, false); }
        public BarItemLink Add(BarItem item, bool beginGroup) { BarItemLink l = new BarItemLink(item, beginGroup); Add(l); return l; }
    }

    public class RibbonPageGroup : Component
    {
        bool visible = true;
        internal RibbonPage Page;
        public RibbonPageGroup() { ItemLinks = new RibbonPageGroupItemLinkCollection { Group = this }; }
        public RibbonPageGroupItemLinkCollection ItemLinks { get; private set; }
        public string Name { get; set; }
        public string Text { get; set; } = "";
        public bool ShowCaptionButton { get; set; } = true;
        public bool Visible { get { return visible; } set { visible = value; if (Page != null && Page.Ribbon != null) Page.Ribbon.Relayout(); } }
    }

    public class RibbonPageGroupCollection : Collection<RibbonPageGroup>
    {
        internal RibbonPage Page;
        public void AddRange(RibbonPageGroup[] groups) { foreach (RibbonPageGroup g in groups) Add(g); }
        protected override void InsertItem(int index, RibbonPageGroup item) { item.Page = Page; base.InsertItem(index, item); }
    }

    public class RibbonPage : Component
    {
        internal RibbonControl Ribbon;
        public RibbonPage() { Groups = new RibbonPageGroupCollection { Page = this }; }
        public RibbonPageGroupCollection Groups { get; private set; }
        public string Name { get; set; }
        public string Text { get; set; } = "";
    }

    public class RibbonPageCollection : Collection<RibbonPage>
    {
        internal RibbonControl Ribbon;
        public void AddRange(RibbonPage[] pages) { foreach (RibbonPage p in pages) Add(p); }
        protected override void InsertItem(int index, RibbonPage item) { item.Ribbon = Ribbon; base.InsertItem(index, item); Ribbon.Relayout(); }
    }

    public class RibbonBarItems : Collection<BarItem>
    {
        internal RibbonControl Ribbon;
        public void AddRange(BarItem[] items) { foreach (BarItem i in items) Add(i); }
        protected override void InsertItem(int index, BarItem item) { item.Ribbon = Ribbon; base.InsertItem(index, item); }
    }

    /// <summary>
    /// A ribbon docked at the top: page captions, then the groups of the selected page with their
    /// items (large buttons; edit and static items stacked three to a column) and group captions.
    /// </summary>
    public class RibbonControl : Control, ISupportInitialize
    {
        RibbonPage selectedPage;
        bool queued;

        public RibbonControl()
        {
            Dock = DockStyle.Top;
            Height = 119;
            Pages = new RibbonPageCollection { Ribbon = this };
            Items = new RibbonBarItems { Ribbon = this };
            ExpandCollapseItem = new BarButtonItem();
            BackColor = Color.FromArgb(223, 232, 246);
        }

        public RibbonPageCollection Pages { get; private set; }
        public RibbonBarItems Items { get; private set; }
        public RepositoryItemCollection RepositoryItems { get; } = new RepositoryItemCollection();
        /// <summary>
        /// ExpandCollapseItem is created but never shown by this stub's layout, unlike the real
        /// ribbon's collapse button.
        /// </summary>
        public BarButtonItem ExpandCollapseItem { get; private set; }
        /// <summary>
        /// ApplicationButtonText, Images, MaxItemId and ToolbarLocation are only stored by this
        /// stub. Nothing reads them, so no application button or quick access toolbar appears.
        /// </summary>
        public string ApplicationButtonText { get; set; }
        public object Images { get; set; }
        public object LargeImages { get; set; }
        public int MaxItemId { get; set; }
        public RibbonQuickAccessToolbarLocation ToolbarLocation { get; set; }
        public RibbonPage SelectedPage { get { return selectedPage ?? Pages.FirstOrDefault(); } set { selectedPage = value; Relayout(); } }

        internal void Relayout()
        {
            if (queued || !IsHandleCreated) return;
            queued = true;
            BeginInvoke((Action)Rebuild);
        }

        protected override void OnHandleCreated(EventArgs e) { base.OnHandleCreated(e); Rebuild(); }

        void Rebuild()
        {
            queued = false;
            foreach (BarItem i in Items) i.Shown.Clear();
            foreach (RibbonPage p in Pages) foreach (RibbonPageGroup g in p.Groups) foreach (BarItemLink l in g.ItemLinks) l.Item.Shown.Clear();
            Control[] old = Controls.Cast<Control>().ToArray();
            Controls.Clear();
            foreach (Control c in old) c.Dispose();
            int x = 4;
            foreach (RibbonPage p in Pages)
            {
                RibbonPage page = p;
                Label tab = new Label { Text = p.Text, AutoSize = true, Location = new Point(x, 3), Padding = new Padding(6, 2, 6, 2), BackColor = p == SelectedPage ? Color.White : BackColor };
                tab.Click += delegate { OnClick(EventArgs.Empty); SelectedPage = page; };
                Controls.Add(tab);
                x += tab.PreferredWidth + 4;
            }
            x = 2;
            RibbonPage sel = SelectedPage;
            if (sel != null)
                foreach (RibbonPageGroup g in sel.Groups)
                    if (g.Visible) x += BuildGroup(g, x) + 2;
        }

        int BuildGroup(RibbonPageGroup g, int left)
        {
            Panel panel = new Panel { Location = new Point(left, 24), Height = Height - 26, BorderStyle = BorderStyle.FixedSingle, BackColor = Color.FromArgb(240, 244, 250) };
            panel.Click += delegate { OnClick(EventArgs.Empty); };
            int x = 3, y = 2, row = 0, colWidth = 0, itemsHeight = panel.Height - 20;
            foreach (BarItemLink link in g.ItemLinks)
            {
                BarItem item = link.Item;
                if (item.Visibility == BarItemVisibility.Never) continue;
                Control c = MakeItemControl(item);
                if (item is BarButtonItem)
                {
                    if (row > 0) { x += colWidth + 3; row = 0; colWidth = 0; }
                    c.SetBounds(x, y, Math.Max(56, c.PreferredSize.Width), itemsHeight - 4);
                    x += c.Width + 2;
                }
                else
                {
                    c.Location = new Point(x, y + row * 24);
                    colWidth = Math.Max(colWidth, c.Width);
                    if (++row == 3) { x += colWidth + 3; row = 0; colWidth = 0; }
                }
                c.Enabled = item.Enabled;
                item.Shown.Add(c);
                panel.Controls.Add(c);
            }
            if (row > 0) x += colWidth + 3;
            Label caption = new Label { Text = g.Text, AutoSize = false, TextAlign = ContentAlignment.MiddleCenter, Dock = DockStyle.Bottom, Height = 18, ForeColor = Color.DimGray };
            panel.Controls.Add(caption);
            panel.Width = Math.Max(x + 2, caption.PreferredWidth + 8);
            Controls.Add(panel);
            return panel.Width;
        }

        Control MakeItemControl(BarItem item)
        {
            BarEditItem edit = item as BarEditItem;
            if (edit != null)
            {
                Panel p = new Panel { Height = 22 };
                Label l = new Label { Text = edit.Caption, AutoSize = true, Location = new Point(0, 3) };
                BaseEdit ed = (edit.Edit ?? new RepositoryItemTextEdit()).CreateEditor();
                ed.SetValue(edit.EditValue, true);
                ed.SetBounds(l.PreferredWidth + 4, 0, edit.Width, 21);
                ed.EditValueChanged += delegate { edit.EditValue = ed.EditValue; };
                p.Controls.Add(l);
                p.Controls.Add(ed);
                p.Width = ed.Right + 2;
                edit.Shown.Add(ed);
                return p;
            }
            if (item is BarStaticItem) return new Label { Text = item.Caption, AutoSize = true };
            ImageCollection images = LargeImages as ImageCollection;
            Button b = new Button { Text = item.Caption, FlatStyle = FlatStyle.Flat, TextImageRelation = TextImageRelation.ImageAboveText, Image = images == null ? null : images.Images[item.LargeImageIndex] };
            b.FlatAppearance.BorderSize = 0;
            b.Click += delegate { OnClick(EventArgs.Empty); item.PerformClick(); };
            return b;
        }

        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { Relayout(); }
    }
}

namespace DevExpress.XtraTab
{
    public class XtraTabPage : TabPage { }

    public class TabPageChangedEventArgs : EventArgs
    {
        public TabPageChangedEventArgs(XtraTabPage prevPage, XtraTabPage page) { PrevPage = prevPage; Page = page; }
        public XtraTabPage PrevPage { get; private set; }
        public XtraTabPage Page { get; private set; }
    }

    public delegate void TabPageChangedEventHandler(object sender, TabPageChangedEventArgs e);

    /// <summary>
    /// This stub derives from the Windows Forms TabControl, whereas DevExpress's XtraTabControl is
    /// its own control and not a TabControl.
    /// </summary>
    public class XtraTabControl : TabControl, ISupportInitialize
    {
        XtraTabPage shown, pending;

        /// <summary>
        /// BorderStyle is only stored here and never changes how the control is drawn.
        /// </summary>
        public BorderStyles BorderStyle { get; set; }
        public event TabPageChangedEventHandler SelectedPageChanged;

        public XtraTabPage SelectedTabPage
        {
            get { return SelectedTab as XtraTabPage; }
            set { if (value != null && TabPages.Contains(value)) { SelectedTab = value; CheckChanged(); } else pending = value; }
        }

        public int SelectedTabPageIndex
        {
            get { return SelectedIndex; }
            set { if (value >= 0 && value < TabPages.Count) { SelectedIndex = value; CheckChanged(); } }
        }

        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            if (e.Control == pending) { pending = null; SelectedTab = (TabPage)e.Control; }
            if (shown == null) shown = SelectedTabPage;
        }

        protected override void OnSelectedIndexChanged(EventArgs e) { base.OnSelectedIndexChanged(e); CheckChanged(); }

        void CheckChanged()
        {
            XtraTabPage now = SelectedTabPage;
            if (now == shown) return;
            XtraTabPage prev = shown;
            shown = now;
            if (SelectedPageChanged != null) SelectedPageChanged(this, new TabPageChangedEventArgs(prev, now));
        }

        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }
}
