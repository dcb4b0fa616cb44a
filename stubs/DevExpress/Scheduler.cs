// DevExpress stand-in: DevExpress.XtraScheduler (a month calendar of the storage's appointments), with its Drawing and Localization namespaces.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Data;
using DevExpress.Utils;
using DevExpress.XtraScheduler.Drawing;
using DevExpress.XtraScheduler.Localization;

namespace DevExpress.XtraScheduler
{
    public enum SchedulerViewType { Day, Week, Month, WorkWeek, Timeline }
    public enum UsedAppointmentType { None, Recurring, NonRecurring, All }
    public enum AppointmentConflictsMode { Allowed, Forbidden }
    public enum AllowDisplayAppointmentForm { Auto, Always, Never }
    public enum RecurrentAppointmentAction { Ask, Series, Occurrence, Cancel }
    public enum FirstDayOfWeek { SystemDefault, Sunday, Monday }
    public enum NavigationButtonVisibility { Auto, Always, Never }
    public enum ResourceNavigatorVisibility { Auto, Always, Never }
    public enum AppointmentTimeDisplayType { Auto, Clock, Text }
    public enum AppointmentStatusDisplayType { Never, Time, Bounds }
    public enum AppointmentType { Normal, Pattern, Occurrence, ChangedOccurrence, DeletedOccurrence }

    public enum SchedulerMenuItemId
    {
        DefaultMenu, AppointmentMenu, DayViewGroupByNone,
        NewAppointment, NewAllDayEvent, NewRecurringAppointment, NewRecurringEvent,
        OpenAppointment, DeleteAppointment, DeleteSeries
    }

    public class Appointment
    {
        internal object Row;
        public DateTime Start { get; set; }
        public DateTime End { get; set; }
        public string Subject { get; set; } = "";
        public string Description { get; set; } = "";
        public string Location { get; set; } = "";
        public object Label { get; set; }
        public object Status { get; set; }
        public AppointmentType Type { get; set; }
    }

    /// <summary>Names of the data source fields that give each appointment property.</summary>
    public class AppointmentMappingInfo
    {
        internal Action Changed;
        /// <summary>
        /// Only these eight fields can be mapped, unlike DevExpress, which also maps fields such as
        /// AllDay, RecurrenceInfo and ResourceId. So in this stub a recurring series is never
        /// expanded into occurrences, and each row is drawn once between its own Start and End.
        /// </summary>
        string start, end, subject, description, location, label, status, type;
        public string Start { get { return start; } set { start = value; Notify(); } }
        public string End { get { return end; } set { end = value; Notify(); } }
        public string Subject { get { return subject; } set { subject = value; Notify(); } }
        public string Description { get { return description; } set { description = value; Notify(); } }
        public string Location { get { return location; } set { location = value; Notify(); } }
        public string Label { get { return label; } set { label = value; Notify(); } }
        public string Status { get { return status; } set { status = value; Notify(); } }
        public string Type { get { return type; } set { type = value; Notify(); } }
        void Notify() { if (Changed != null) Changed(); }
    }

    /// <summary>The appointments made from the rows of DataSource through Mappings.</summary>
    public class AppointmentStorage
    {
        object dataSource;
        IBindingList bound;
        readonly List<Appointment> items = new List<Appointment>();
        internal event EventHandler Changed;

        internal AppointmentStorage() { Mappings.Changed = Reload; }

        public AppointmentMappingInfo Mappings { get; } = new AppointmentMappingInfo();
        public int Count { get { return items.Count; } }
        public Appointment this[int index] { get { return items[index]; } }
        internal IEnumerable<Appointment> Items { get { return items; } }

        public object DataSource
        {
            get { return dataSource; }
            set
            {
                if (bound != null) bound.ListChanged -= ListChanged;
                dataSource = value;
                bound = ListHelper.ToList(value) as IBindingList;
                if (bound != null) bound.ListChanged += ListChanged;
                Reload();
            }
        }

        void ListChanged(object sender, ListChangedEventArgs e) { Reload(); }

        void Reload()
        {
            items.Clear();
            AppointmentMappingInfo m = Mappings;
            foreach (object row in ListHelper.ToList(dataSource))
            {
                object start = ListHelper.GetValue(row, m.Start), end = ListHelper.GetValue(row, m.End), type = ListHelper.GetValue(row, m.Type);
                if (!(start is DateTime)) continue;
                int t;
                Appointment a = new Appointment
                {
                    Row = ListHelper.Key(row),
                    Start = (DateTime)start,
                    End = end is DateTime && (DateTime)end >= (DateTime)start ? (DateTime)end : (DateTime)start,
                    Subject = Text(ListHelper.GetValue(row, m.Subject)),
                    Description = Text(ListHelper.GetValue(row, m.Description)),
                    Location = Text(ListHelper.GetValue(row, m.Location)),
                    Label = ListHelper.GetValue(row, m.Label),
                    Status = ListHelper.GetValue(row, m.Status),
                    Type = type != null && int.TryParse(type.ToString(), out t) ? (AppointmentType)t : AppointmentType.Normal
                };
                items.Add(a);
            }
            if (Changed != null) Changed(this, EventArgs.Empty);
        }

        static string Text(object v) { return v == null || v is DBNull ? "" : v.ToString(); }

        /// <summary>Removes an appointment together with its data row.</summary>
        internal void Remove(Appointment a)
        {
            System.Data.DataRow r = a.Row as System.Data.DataRow;
            if (r != null) r.Delete();
            else { items.Remove(a); if (Changed != null) Changed(this, EventArgs.Empty); }
        }
    }

    public class SchedulerStorage : Component, ISupportInitialize
    {
        public SchedulerStorage() { }
        public SchedulerStorage(IContainer container) { if (container != null) container.Add(this); }
        public AppointmentStorage Appointments { get; } = new AppointmentStorage();
        /// <summary>
        /// This flag is stored only. This stub has no reminders, whereas in DevExpress the flag
        /// turns appointment reminders on or off.
        /// </summary>
        public bool EnableReminders { get; set; }
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }

    public class TimeRuler { }
    public class SchedulerViewBase { public bool Enabled { get; set; } = true; }
    public class DayView : SchedulerViewBase { public List<TimeRuler> TimeRulers { get; } = new List<TimeRuler>(); }
    public class WorkWeekView : DayView { }
    public class WeekView : SchedulerViewBase { }
    public class TimelineView : SchedulerViewBase { }

    public class AppointmentDisplayOptions
    {
        public AppointmentTimeDisplayType TimeDisplayType { get; set; }
        public AppointmentStatusDisplayType StatusDisplayType { get; set; }
    }

    public class MonthView : SchedulerViewBase
    {
        /// <summary>
        /// This is stored only. The grid always gives Saturday and Sunday full columns of their
        /// own, unlike DevExpress, which shares one column between them when this is true.
        /// </summary>
        public bool CompressWeekend { get; set; } = true;
        public AppointmentDisplayOptions AppointmentDisplayOptions { get; } = new AppointmentDisplayOptions();
    }

    public class SchedulerViewRepository
    {
        public DayView DayView { get; } = new DayView();
        public WorkWeekView WorkWeekView { get; } = new WorkWeekView();
        public WeekView WeekView { get; } = new WeekView();
        public MonthView MonthView { get; } = new MonthView();
        public TimelineView TimelineView { get; } = new TimelineView();
    }

    public class NavigationButtonOptions { public NavigationButtonVisibility Visibility { get; set; } }
    public class ResourceNavigator { public ResourceNavigatorVisibility Visibility { get; set; } }

    public class SchedulerOptionsView
    {
        public FirstDayOfWeek FirstDayOfWeek { get; set; }
        public NavigationButtonOptions NavigationButtons { get; } = new NavigationButtonOptions();
    }

    public class SchedulerOptionsBehavior
    {
        /// <summary>
        /// Both actions are stored only. This stub has no series, so deleting removes just the
        /// clicked appointment's row and editing offers no choice, where DevExpress asks first or
        /// acts on the series or the occurrence as set here.
        /// </summary>
        public RecurrentAppointmentAction RecurrentAppointmentDeleteAction { get; set; }
        public RecurrentAppointmentAction RecurrentAppointmentEditAction { get; set; }
    }

    public class SchedulerOptionsCustomization
    {
        /// <summary>
        /// Of these options only AllowAppointmentDelete and AllowDisplayAppointmentForm are read.
        /// This stub has no dragging, resizing, creating, copying or in-place editing, all of which
        /// DevExpress provides under these settings.
        /// </summary>
        public AppointmentConflictsMode AllowAppointmentConflicts { get; set; }
        public UsedAppointmentType AllowAppointmentCopy { get; set; } = UsedAppointmentType.All;
        public UsedAppointmentType AllowAppointmentCreate { get; set; } = UsedAppointmentType.All;
        public UsedAppointmentType AllowAppointmentDelete { get; set; } = UsedAppointmentType.All;
        public UsedAppointmentType AllowAppointmentDrag { get; set; } = UsedAppointmentType.All;
        public UsedAppointmentType AllowAppointmentDragBetweenResources { get; set; } = UsedAppointmentType.All;
        public UsedAppointmentType AllowAppointmentEdit { get; set; } = UsedAppointmentType.All;
        public bool AllowAppointmentMultiSelect { get; set; } = true;
        public UsedAppointmentType AllowAppointmentResize { get; set; } = UsedAppointmentType.All;
        public AllowDisplayAppointmentForm AllowDisplayAppointmentForm { get; set; }
        public UsedAppointmentType AllowInplaceEditor { get; set; } = UsedAppointmentType.All;
    }

    public class SchedulerMenuItem
    {
        internal SchedulerMenuItem(SchedulerMenuItemId id, string caption) { Id = id; Caption = caption; }
        public SchedulerMenuItemId Id { get; private set; }
        public string Caption { get; set; }
    }

    public class SchedulerPopupMenu
    {
        internal SchedulerPopupMenu(SchedulerMenuItemId id) { Id = id; }
        public SchedulerMenuItemId Id { get; private set; }
        public List<SchedulerMenuItem> Items { get; } = new List<SchedulerMenuItem>();
        public void RemoveMenuItem(SchedulerMenuItemId id) { Items.RemoveAll(i => i.Id == id); }
    }

    public class PreparePopupMenuEventArgs : EventArgs
    {
        public PreparePopupMenuEventArgs(SchedulerPopupMenu menu) { Menu = menu; }
        public SchedulerPopupMenu Menu { get; private set; }
    }

    public delegate void PreparePopupMenuEventHandler(object sender, PreparePopupMenuEventArgs e);

    public class AppointmentFormEventArgs : EventArgs
    {
        public AppointmentFormEventArgs(Appointment apt) { Appointment = apt; }
        public Appointment Appointment { get; private set; }
        public bool Handled { get; set; }
    }

    public delegate void AppointmentFormEventHandler(object sender, AppointmentFormEventArgs e);

    /// <summary>
    /// A month calendar of its storage's appointments: six weeks from the week of the shown month's
    /// first day. Click selects an appointment, double-click asks for its form, right-click offers the
    /// popup menu that PreparePopupMenu trims, hovering shows the ToolTipController's hint.
    /// </summary>
    public class SchedulerControl : Control, ISupportInitialize
    {
        const int HeaderHeight = 26, DayNamesHeight = 18, LineHeight = 17;
        SchedulerStorage storage;
        DateTime month = new DateTime(DateTime.Today.Year, DateTime.Today.Month, 1);
        readonly List<Appointment> selected = new List<Appointment>();
        readonly List<KeyValuePair<Rectangle, Appointment>> drawn = new List<KeyValuePair<Rectangle, Appointment>>();
        Appointment hovered;
        ToolTipController ownTips;

        public SchedulerControl()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint | ControlStyles.Selectable, true);
            BackColor = Color.White;
        }

        /// <summary>
        /// ActiveViewType and the Views settings are stored but never read here: this stub always
        /// draws a six-week month grid, while DevExpress switches between day, work-week, week,
        /// month and timeline layouts.
        /// </summary>
        public SchedulerViewType ActiveViewType { get; set; } = SchedulerViewType.Month;
        public SchedulerViewRepository Views { get; } = new SchedulerViewRepository();
        public DayView DayView { get { return Views.DayView; } }
        public WeekView WeekView { get { return Views.WeekView; } }
        public WorkWeekView WorkWeekView { get { return Views.WorkWeekView; } }
        public MonthView MonthView { get { return Views.MonthView; } }
        public TimelineView TimelineView { get { return Views.TimelineView; } }
        public SchedulerOptionsView OptionsView { get; } = new SchedulerOptionsView();
        public SchedulerOptionsBehavior OptionsBehavior { get; } = new SchedulerOptionsBehavior();
        public SchedulerOptionsCustomization OptionsCustomization { get; } = new SchedulerOptionsCustomization();
        public ResourceNavigator ResourceNavigator { get; } = new ResourceNavigator();
        public ToolTipController ToolTipController { get; set; }
        public object MenuManager { get; set; }
        public IList<Appointment> SelectedAppointments { get { return selected.AsReadOnly(); } }
        public event PreparePopupMenuEventHandler PreparePopupMenu;
        public event AppointmentFormEventHandler EditAppointmentFormShowing;

        public SchedulerStorage Storage
        {
            get { return storage; }
            set
            {
                if (storage != null) storage.Appointments.Changed -= StorageChanged;
                storage = value;
                if (storage != null) storage.Appointments.Changed += StorageChanged;
                StorageChanged(null, null);
            }
        }

        /// <summary>The first day shown.</summary>
        public DateTime Start
        {
            get
            {
                DayOfWeek first = OptionsView.FirstDayOfWeek == FirstDayOfWeek.Monday ? DayOfWeek.Monday : OptionsView.FirstDayOfWeek == FirstDayOfWeek.Sunday ? DayOfWeek.Sunday : CultureInfo.CurrentCulture.DateTimeFormat.FirstDayOfWeek;
                return month.AddDays(-(((int)month.DayOfWeek - (int)first + 7) % 7));
            }
            // In DevExpress the value set becomes the first visible day. This stub instead shows
            // the month holding the value's seventh day, so the getter then returns that month's
            // first grid day, which can differ from the value set.
            set { DateTime d = value.AddDays(6); month = new DateTime(d.Year, d.Month, 1); Invalidate(); }
        }

        public void GoToToday() { month = new DateTime(DateTime.Today.Year, DateTime.Today.Month, 1); Invalidate(); }

        void StorageChanged(object sender, EventArgs e)
        {
            List<object> keys = selected.Select(a => a.Row).ToList();
            selected.Clear();
            if (storage != null) selected.AddRange(storage.Appointments.Items.Where(a => keys.Contains(a.Row)));
            hovered = null;
            Invalidate();
        }

        Rectangle DayCell(int index)
        {
            int w = Math.Max(1, ClientSize.Width / 7), h = Math.Max(1, (ClientSize.Height - HeaderHeight - DayNamesHeight) / 6);
            return new Rectangle(index % 7 * w, HeaderHeight + DayNamesHeight + index / 7 * h, w, h);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            drawn.Clear();
            g.FillRectangle(SystemBrushes.Control, 0, 0, ClientSize.Width, HeaderHeight);
            TextRenderer.DrawText(g, "◀", Font, new Rectangle(0, 0, 30, HeaderHeight), Color.Black);
            TextRenderer.DrawText(g, "▶", Font, new Rectangle(ClientSize.Width - 30, 0, 30, HeaderHeight), Color.Black);
            TextRenderer.DrawText(g, month.ToString("Y"), new Font(Font, FontStyle.Bold), new Rectangle(30, 0, ClientSize.Width - 60, HeaderHeight), Color.Black);
            DateTime start = Start;
            string[] names = CultureInfo.CurrentCulture.DateTimeFormat.AbbreviatedDayNames;
            for (int i = 0; i < 7; i++)
            {
                Rectangle c = DayCell(i);
                TextRenderer.DrawText(g, names[(int)start.AddDays(i).DayOfWeek], Font, new Rectangle(c.X, HeaderHeight, c.Width, DayNamesHeight), Color.DimGray);
            }
            List<Appointment> all = storage == null ? new List<Appointment>() : storage.Appointments.Items.OrderBy(a => a.Start).ToList();
            for (int i = 0; i < 42; i++)
            {
                DateTime day = start.AddDays(i);
                Rectangle c = DayCell(i);
                if (day == DateTime.Today) g.FillRectangle(Brushes.LightYellow, c);
                else if (day.Month != month.Month) g.FillRectangle(Brushes.WhiteSmoke, c);
                g.DrawRectangle(Pens.Silver, c);
                TextRenderer.DrawText(g, day.Day.ToString(), Font, new Rectangle(c.X, c.Y, c.Width - 4, LineHeight), day.Month == month.Month ? Color.Black : Color.Gray, TextFormatFlags.Right);
                int y = c.Y + LineHeight;
                foreach (Appointment a in all.Where(a => a.Start.Date <= day && (a.End > a.Start ? a.End.AddTicks(-1) : a.End).Date >= day))
                {
                    if (y + LineHeight > c.Bottom) { TextRenderer.DrawText(g, "…", Font, new Rectangle(c.X, c.Bottom - LineHeight, c.Width - 4, LineHeight), Color.Black, TextFormatFlags.Right); break; }
                    Rectangle r = new Rectangle(c.X + 2, y, c.Width - 4, LineHeight - 2);
                    bool sel = selected.Contains(a);
                    g.FillRectangle(sel ? Brushes.SteelBlue : Brushes.LightSteelBlue, r);
                    g.DrawRectangle(Pens.SteelBlue, r);
                    TextRenderer.DrawText(g, AppointmentText(a), Font, r, sel ? Color.White : Color.Black, TextFormatFlags.Left | TextFormatFlags.EndEllipsis | TextFormatFlags.VerticalCenter);
                    drawn.Add(new KeyValuePair<Rectangle, Appointment>(r, a));
                    y += LineHeight;
                }
            }
        }

        static string AppointmentText(Appointment a)
        {
            string s = a.Start.ToString("t") + "-" + a.End.ToString("t") + " " + a.Subject;
            return a.Location == "" ? s : s + " (" + a.Location + ")";
        }

        Appointment AppointmentAt(Point p) { return drawn.Where(kv => kv.Key.Contains(p)).Select(kv => kv.Value).FirstOrDefault(); }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            Focus();
            if (e.Y < HeaderHeight && e.Button == MouseButtons.Left)
            {
                if (e.X < 30) month = month.AddMonths(-1);
                else if (e.X > ClientSize.Width - 30) month = month.AddMonths(1);
            }
            Appointment a = AppointmentAt(e.Location);
            if (e.Y >= HeaderHeight)
            {
                selected.Clear();
                if (a != null) selected.Add(a);
            }
            Invalidate();
            base.OnMouseDown(e);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Right) ShowPopupMenu(e.Location);
            base.OnMouseUp(e);
        }

        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            Appointment a = AppointmentAt(e.Location);
            if (a != null) ShowAppointmentForm(a);
            base.OnMouseDoubleClick(e);
        }

        protected override void OnMouseWheel(MouseEventArgs e) { month = month.AddMonths(e.Delta > 0 ? -1 : 1); Invalidate(); base.OnMouseWheel(e); }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            Appointment a = AppointmentAt(e.Location);
            if (a != hovered)
            {
                hovered = a;
                ToolTipController tips = ToolTipController ?? (ownTips ?? (ownTips = new ToolTipController()));
                if (a == null) tips.HideHint(this);
                else tips.ShowHint(this, new AppointmentViewInfo(a), AppointmentText(a), e.Location);
            }
            base.OnMouseMove(e);
        }

        void ShowPopupMenu(Point p)
        {
            Appointment a = selected.FirstOrDefault();
            SchedulerLocalizer loc = SchedulerLocalizer.Active;
            // The default menu, for a right-click where no appointment is selected, is left empty,
            // so no menu opens over a free cell, whereas DevExpress offers commands such as New
            // Appointment there.
            SchedulerPopupMenu menu = new SchedulerPopupMenu(a != null ? SchedulerMenuItemId.AppointmentMenu : SchedulerMenuItemId.DefaultMenu);
            if (a != null)
            {
                menu.Items.Add(new SchedulerMenuItem(SchedulerMenuItemId.OpenAppointment, loc.GetLocalizedString(SchedulerStringId.MenuCmd_OpenAppointment)));
                if (OptionsCustomization.AllowAppointmentDelete != UsedAppointmentType.None)
                    menu.Items.Add(new SchedulerMenuItem(SchedulerMenuItemId.DeleteAppointment, loc.GetLocalizedString(SchedulerStringId.MenuCmd_DeleteAppointment)));
            }
            if (PreparePopupMenu != null) PreparePopupMenu(this, new PreparePopupMenuEventArgs(menu));
            if (menu.Items.Count == 0) return;
            ContextMenuStrip cms = new ContextMenuStrip();
            foreach (SchedulerMenuItem item in menu.Items)
            {
                SchedulerMenuItemId id = item.Id;
                cms.Items.Add(item.Caption, null, delegate
                {
                    if (id == SchedulerMenuItemId.OpenAppointment) ShowAppointmentForm(a);
                    else if (id == SchedulerMenuItemId.DeleteAppointment) storage.Appointments.Remove(a);
                });
            }
            cms.Show(this, p);
        }

        /// <summary>Asks the caller first; when not handled, shows the appointment's details.</summary>
        void ShowAppointmentForm(Appointment a)
        {
            AppointmentFormEventArgs e = new AppointmentFormEventArgs(a);
            if (EditAppointmentFormShowing != null) EditAppointmentFormShowing(this, e);
            if (e.Handled || OptionsCustomization.AllowDisplayAppointmentForm == AllowDisplayAppointmentForm.Never) return;
            // DevExpress opens an editable appointment form here. This stub only shows the
            // appointment's text, times and description in a message box, so nothing can be
            // changed.
            MessageBox.Show(this, AppointmentText(a) + "\n" + a.Start + " - " + a.End + "\n" + a.Description, SchedulerLocalizer.Active.GetLocalizedString(SchedulerStringId.Caption_Appointment));
        }

        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }
}

namespace DevExpress.XtraScheduler.Drawing
{
    public class AppointmentViewInfo
    {
        internal AppointmentViewInfo(Appointment appointment) { Appointment = appointment; }
        public Appointment Appointment { get; private set; }
    }
}

namespace DevExpress.XtraScheduler.Localization
{
    public enum SchedulerStringId { MenuCmd_OpenAppointment, MenuCmd_DeleteAppointment, Caption_Appointment }

    /// <summary>Texts the scheduler shows; a subclass set as Active replaces them.</summary>
    public class SchedulerLocalizer
    {
        static SchedulerLocalizer active = new SchedulerLocalizer();
        public static SchedulerLocalizer Active { get { return active; } set { active = value ?? new SchedulerLocalizer(); } }

        public virtual string GetLocalizedString(SchedulerStringId id)
        {
            switch (id)
            {
                case SchedulerStringId.MenuCmd_OpenAppointment: return "Open";
                case SchedulerStringId.MenuCmd_DeleteAppointment: return "Delete";
                default: return "Appointment";
            }
        }
    }
}
