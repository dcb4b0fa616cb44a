/*
 * Shows one employee's own schedule: a month-only scheduler of their working shifts, and a grid of
 * shift-change and relay requests that carry their GUID. The host first puts identity into static
 * Management fields through setManage and setManageEmp, and can pass parameters through setPara.
 * Load then configures the views and calls QueryData, which fills both tabs for
 * Management.strEMP_GUID. Right-clicking a shift offers request items that open F_CHANGE_SHIFT,
 * and the ribbon audit button opens the same form for a pending grid row; a successful result
 * reloads both tabs. Each appointment's Description holds its working-shift GUID, which the menu
 * handlers and tooltips use to fetch the shift record.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraScheduler;
using DevExpress.XtraScheduler.Localization;
using BASE.Logic;
using DBUtility;
using DevExpress.Utils;
using DevExpress.XtraGrid.Views.Grid;

namespace SCHEDULE
{
    public partial class U_MYSCHEDULE : DevExpress.XtraEditors.XtraUserControl
    {
        /// <summary>
        /// 页面传入的参数
        /// </summary>
        System.Collections.Hashtable hashtablePara;

        /// <summary>
        /// Only builds the designer controls; no data is loaded until Load runs.
        /// </summary>
        public U_MYSCHEDULE()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Shortcut to the month view's appointment display options, which PrepareViews changes.
        /// </summary>
        protected AppointmentDisplayOptions DisplayOptions
        {
            get { return schedulerControl.MonthView.AppointmentDisplayOptions; }
        }

        /// <summary>
        /// Backing property for the parameters set by setPara; PrepareViews reads it and null means
        /// no parameters.
        /// </summary>
        private Hashtable HashtablePara { get => hashtablePara; set => hashtablePara = value; }

        /// <summary>
        /// 设置管理者
        /// </summary>
        /// <param name="objGuid"></param>
        /// <param name="objName"></param>
        /// <param name="objCode"></param>
        public void setManage(object objGuid, object objName, object objCode)
        {
            // These static fields are shared by every screen that reads Management. strUSERNAME
            // labels the exception logs written below. Calling ToString on a null argument throws
            // NullReferenceException here.
            Management.strUSERGUID = objGuid.ToString();
            Management.strUSERNAME = objName.ToString();
            Management.strUSERCODE = objCode.ToString();
        }

        /// <summary>
        /// 设置员工
        /// </summary>
        /// <param name="objGuid"></param>
        /// <param name="objName"></param>
        /// <param name="objCode"></param>
        /// <param name="objCity"></param>
        public void setManageEmp(object objGuid, object objName, object objCode, object objCity)
        {
            // strEMP_GUID must be set before Load runs, because QueryData skips all loading when
            // it is empty. BindAppointment also parses it as a Guid, so it must be in a valid GUID
            // format.
            Management.strEMP_GUID = objGuid.ToString();
            Management.strEMP_NAME = objName.ToString();
            Management.strEMP_CODE = objCode.ToString();
            Management.strCITY_CODE = objCity.ToString();
        }

        /// <summary>
        /// 设置界面显示的内容
        /// </summary>
        /// <param name="hs"></param>
        public void setPara(Hashtable hs)
        {
            // Must be called before Load, because PrepareViews reads the parameters only once,
            // during Load.
            this.HashtablePara = hs;
        }


        private void BindAppointment()
        {
            // Round-tripping through Guid puts the id in a standard format and throws
            // FormatException if it is not a GUID; Load and Refresh catch and log that exception.
            string empGuid = new Guid(Management.strEMP_GUID).ToString();
            DataSet ds = SCHEDULE_LOGIC.GetWorkingShiftList(empGuid);

            // These mappings tie table columns to appointment properties. Description carries
            // WS_GUID, which the request handlers and GetCustomDescription read back through
            // apt.Description. Changing this mapping would break those lookups.
            this.schedulerStorage.Appointments.Mappings.Description = "WS_GUID";
            this.schedulerStorage.Appointments.Mappings.End = "END_TIME";
            this.schedulerStorage.Appointments.Mappings.Label = "PROJECT_GUID";
            this.schedulerStorage.Appointments.Mappings.Location = "SHIFT_NAME";
            this.schedulerStorage.Appointments.Mappings.Start = "BEING_TIME";
            this.schedulerStorage.Appointments.Mappings.Status = "AppStatus";
            this.schedulerStorage.Appointments.Mappings.Subject = "PROJECT_NAME";
            this.schedulerStorage.Appointments.Mappings.Type = "AppType";
            // When the query returns no table, the previous data source stays bound, so the old
            // appointments remain on screen.
            if (ds != null && ds.Tables != null && ds.Tables.Count > 0)
            {
                this.schedulerStorage.Appointments.DataSource = ds.Tables[0].DefaultView;
                this.schedulerControl.Storage.Appointments.DataSource = ds.Tables[0].DefaultView;
            }
            // Moves the month view to the current date after every reload, including a refresh.
            this.schedulerControl.GoToToday();
        }

        /// <summary>
        /// 准备显示格式
        /// </summary>
        private void PrepareViews()
        {
            // Turning off every view except Month leaves the month view as the only layout the
            // control can show.
            this.schedulerControl.DayView.Enabled = false;
            this.schedulerControl.WeekView.Enabled = false;
            this.schedulerControl.WorkWeekView.Enabled = false;
            this.schedulerControl.TimelineView.Enabled = false;

            // SchedulerLocalizer.Active is static, so this localizer applies to all scheduler
            // controls in the process, not just this one.
            ScheduleLocalizer cust = new ScheduleLocalizer();
            SchedulerLocalizer.Active = cust;

            this.schedulerControl.MonthView.CompressWeekend = false;

            // Appointment times are drawn as text, and the status strip shows the time span.
            this.DisplayOptions.TimeDisplayType = AppointmentTimeDisplayType.Text;
            this.DisplayOptions.StatusDisplayType = AppointmentStatusDisplayType.Time;
            this.schedulerControl.OptionsView.NavigationButtons.Visibility = NavigationButtonVisibility.Never;

            //获取参数
            if (HashtablePara != null)
            {
                
                // A TabIndex value that does not parse leaves tabIndex at 0, so the first tab is
                // chosen. Negative values leave the current tab unchanged. For example, "1" opens
                // the request grid and "x" opens the schedule.
                if (HashtablePara.ContainsKey("TabIndex"))
                {
                    if (HashtablePara["TabIndex"] != null && !string.IsNullOrEmpty(HashtablePara["TabIndex"].ToString()))
                    {
                        int tabIndex = 0;
                        int.TryParse(HashtablePara["TabIndex"].ToString(), out tabIndex);
                        if (tabIndex >= 0)
                        {
                            xtraTabControl1.SelectedTabPageIndex = tabIndex;
                        }
                    }
                }
                if (HashtablePara.ContainsKey("IsToDo"))
                {
                    if (HashtablePara["IsToDo"] != null && !string.IsNullOrEmpty(HashtablePara["IsToDo"].ToString()))
                    {
                        if (HashtablePara["IsToDo"].ToString().Equals("true"))
                        {
                        }
                    }
                }
                if (HashtablePara.ContainsKey("IsDid"))
                {
                    if (HashtablePara["IsDid"] != null && !string.IsNullOrEmpty(HashtablePara["IsDid"].ToString()))
                    {
                        if (HashtablePara["IsDid"].ToString().Equals("true"))
                        {
                        }
                    }
                }
            }

        }
        /// <summary>
        /// Sends the current employee GUID under the requester, adjusted-employee and approver
        /// keys, so the query receives the same id for all three roles.
        /// </summary>
        private void BindAdjuWsList()
        {

            Hashtable ht = new Hashtable();
            string empGuid = Management.strEMP_GUID;
            ht.Add("REQUEST_EMP_GUID", empGuid);
            ht.Add("ADJU_EMP_GUID", empGuid);
            ht.Add("APPR_PERN_GUID", empGuid);
            DataSet ds = SCHEDULE_LOGIC.GetAdjuWsList(ht);
            if (ds != null && ds.Tables != null && ds.Tables.Count > 0)
            {
                // BestFitColumns runs only after a successful bind, so the column widths match the
                // new rows.
                this.dgv_all.DataSource = ds.Tables[0].DefaultView;
                this.grdHeader.BestFitColumns();
            }
        }

        /// <summary>
        /// Reloads both tabs. Load, the refresh button and every successful request dialog call it,
        /// and all of them rely on strEMP_GUID already being set.
        /// </summary>
        private void QueryData()
        {
            if (!string.IsNullOrEmpty(Management.strEMP_GUID))
            {
                BindAppointment();
                BindAdjuWsList();
            }
        }

        #region event

        /// <summary>
        /// PrepareViews runs before the ribbon check, so a tab chosen through the TabIndex
        /// parameter sets whether the audit group is visible. The audit group only appears on the
        /// request grid tab.
        /// </summary>
        private void U_MYSCHEDULE_Load(object sender, EventArgs e)
        {
            try
            {
                this.PrepareViews();

                this.QueryData();
                int tabIndex = this.xtraTabControl1.SelectedTabPageIndex;
                if (tabIndex == 0)
                {
                    this.ribbonPageGroup2.Visible = false;
                }
                else
                {
                    this.ribbonPageGroup2.Visible = true;
                }
            }
            catch(Exception ex)
            {
                // Errors are logged under the user name and the control's Text, and the user is
                // shown the mark that the log returns.
                string mark = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                DBUtility.Log.ShowExceptionMessage(mark);
            }
        }




        /// <summary>
        /// Marking the event handled stops the scheduler from opening its own appointment editor,
        /// which AllowDisplayAppointmentForm.Always would otherwise permit.
        /// </summary>
        private void schedulerControl1_EditAppointmentFormShowing(object sender, AppointmentFormEventArgs e)
        {
            e.Handled = true;
        }

        #region"菜单栏事件"

        /// <summary>
        /// 关闭界面
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void bbi_Close_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                // Disposes the container that hosts this control, which closes the screen along
                // with it. A null Parent throws, and the catch logs it.
                this.Parent.Dispose();
            }
            catch (Exception ex)
            {
                string mark = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                DBUtility.Log.ShowExceptionMessage(mark);
            }
        }

        /// <summary>
        /// 刷新界面
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void bbi_Refresh_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                this.QueryData();
            }
            catch (Exception ex)
            {
                string mark = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                DBUtility.Log.ShowExceptionMessage(mark);
            }
        }

        #endregion


        /// <summary>
        /// Removes the built-in create, open and delete commands from the scheduler's own menus, in
        /// line with the designer options that forbid creating, editing and deleting appointments.
        /// </summary>
        private void schedulerControl_PreparePopupMenu(object sender, PreparePopupMenuEventArgs e)
        {
            if (e.Menu.Id == SchedulerMenuItemId.DefaultMenu || e.Menu.Id == SchedulerMenuItemId.DayViewGroupByNone)
            {
                e.Menu.RemoveMenuItem(SchedulerMenuItemId.NewAppointment);
                e.Menu.RemoveMenuItem(SchedulerMenuItemId.NewAllDayEvent);
                e.Menu.RemoveMenuItem(SchedulerMenuItemId.NewRecurringAppointment);
                e.Menu.RemoveMenuItem(SchedulerMenuItemId.NewRecurringEvent);
            }
            if (e.Menu.Id == SchedulerMenuItemId.AppointmentMenu)
            {

                e.Menu.RemoveMenuItem(SchedulerMenuItemId.OpenAppointment);
                e.Menu.RemoveMenuItem(SchedulerMenuItemId.DeleteAppointment);
                e.Menu.RemoveMenuItem(SchedulerMenuItemId.DeleteSeries);

            }
        }

        private void schedulerControl_MouseClick(object sender, MouseEventArgs e)
        {
            // The first selected appointment decides the menu. Shifts starting from 7 days before
            // now onward get all three items. Otherwise, or with nothing selected, only "go to
            // today" is left.
            if (e.Button == MouseButtons.Right)
            {
                int cnt = this.schedulerControl.SelectedAppointments.Count;

                if (cnt > 0)
                {
                    Appointment apt = this.schedulerControl.SelectedAppointments[0];
                    // The reference time comes from DBUtility.SETCSS.GetSysDate_yyyyMMdd_hhmmss
                    // rather than the local clock, so the 7-day window is measured against that
                    // source.
                    DateTime now = Convert.ToDateTime( DBUtility.SETCSS.GetSysDate_yyyyMMdd_hhmmss());
                    DateTime startTime = apt.Start;

                    // Example: a shift that started 3 days ago gives -3, which is at least -7, so
                    // the full menu appears. One that started 10 days ago gives -10, which falls
                    // below -7, so the request items are removed.
                    if ((startTime - now).TotalDays  >= -7)
                    {
                        // The branches below remove items, so the full set is rebuilt here in its
                        // original order whenever the count shows something is missing.
                        if (contextMenuStrip1.Items.Count != 3)
                        {
                            contextMenuStrip1.Items.Clear();
                            contextMenuStrip1.Items.Add(this.tsmi_ChangeShift);
                            contextMenuStrip1.Items.Add(this.tsmi_Relay);
                            contextMenuStrip1.Items.Add(this.tsmi_GoToDay);
                        }
                        this.contextMenuStrip1.Show(Control.MousePosition);
                    }
                    else
                    {
                        this.contextMenuStrip1.Items.Remove(this.tsmi_ChangeShift);
                        this.contextMenuStrip1.Items.Remove(this.tsmi_Relay);
                        this.contextMenuStrip1.Show(Control.MousePosition);
                    }
                }
                else
                {
                    this.contextMenuStrip1.Items.Remove(this.tsmi_ChangeShift);
                    this.contextMenuStrip1.Items.Remove(this.tsmi_Relay);
                    this.contextMenuStrip1.Show(Control.MousePosition);
                }
            }
        }

        /// <summary>
        /// Builds a draft request for the selected shift: the requester is the current employee,
        /// the request time is the shift start, and the type code is "TIAO". The draft opens in
        /// F_CHANGE_SHIFT with mode 1, and both tabs reload only on OK.
        /// </summary>
        private void tsmi_ChangeShift_Click(object sender, EventArgs e)
        {
            try
            {
                int cnt = this.schedulerControl.SelectedAppointments.Count;

                if (cnt > 0)
                {
                    Appointment apt = this.schedulerControl.SelectedAppointments[0];
                    string desc = apt.Description;
                    // The appointment Description holds the WS_GUID mapped in BindAppointment, and
                    // that GUID fetches the shift record whose project is passed to the form.
                    T_WORKING_SHIFT workModel = BASE.Logic.SCHEDULE_LOGIC.GetT_WORKING_SHIFTModel(desc);
                    T_ADJU_WS aModel = new T_ADJU_WS();
                    string projectId = workModel.PROJECT_GUID.ToString();
                    aModel.REQUEST_EMP_GUID = new Guid(  Management.strEMP_GUID);
                    aModel.REQUEST_TIME = apt.Start;
                    aModel.ADJU_TYPE = "TIAO";
                    F_CHANGE_SHIFT frm = new F_CHANGE_SHIFT(projectId, 1, aModel);
                    if (frm.ShowDialog() == DialogResult.OK)
                    {
                        this.QueryData();
                    }
                }
            }
            catch (Exception ex)
            {
                string mark = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                DBUtility.Log.ShowExceptionMessage(mark);
            }
        }

        /// <summary>
        /// Same flow as tsmi_ChangeShift_Click, but the request is tagged with type code "TI".
        /// </summary>
        private void tsmi_Relay_Click(object sender, EventArgs e)
        {
            try
            {
                int cnt = this.schedulerControl.SelectedAppointments.Count;

                if (cnt > 0)
                {
                    Appointment apt = this.schedulerControl.SelectedAppointments[0];
                    string desc = apt.Description;
                    T_WORKING_SHIFT workModel = BASE.Logic.SCHEDULE_LOGIC.GetT_WORKING_SHIFTModel(desc);
                    T_ADJU_WS aModel = new T_ADJU_WS();
                    string projectId = workModel.PROJECT_GUID.ToString();
                    aModel.REQUEST_EMP_GUID = new Guid(Management.strEMP_GUID);
                    aModel.REQUEST_TIME = apt.Start;
                    aModel.ADJU_TYPE = "TI";
                    F_CHANGE_SHIFT frm = new F_CHANGE_SHIFT(projectId, 1, aModel);
                    if (frm.ShowDialog() == DialogResult.OK)
                    {
                        this.QueryData();
                    }
                }
            }
            catch (Exception ex)
            {
                string mark = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                DBUtility.Log.ShowExceptionMessage(mark);
            }
        }

        private void tsmi_CopyText_Click(object sender, EventArgs e)
        {
            try
            {
            }
            catch (Exception ex)
            {
                string mark = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                DBUtility.Log.ShowExceptionMessage(mark);
            }
        }

        /// <summary>
        /// Only brings the scheduler back to the current date; no data is reloaded.
        /// </summary>
        private void tsmi_GoToDay_Click(object sender, EventArgs e)
        {
            this.schedulerControl.GoToToday();
        }

        /// <summary>
        /// Shows the audit group only on the request tab, then recomputes bbi_Audit for the focused
        /// row so the button matches the tab just shown.
        /// </summary>
        private void xtraTabControl1_SelectedPageChanged(object sender, DevExpress.XtraTab.TabPageChangedEventArgs e)
        {
            try
            {
                int tabIndex = this.xtraTabControl1.SelectedTabPageIndex;
                if (tabIndex == 0)
                {
                    this.ribbonPageGroup2.Visible = false;
                }
                else
                {
                    this.ribbonPageGroup2.Visible = true;
                }
                // Called with null arguments; the handler reads only the grid's own state and
                // never uses sender or e.
                this.grdHeader_FocusedRowChanged(null,null);
            }
            catch (Exception ex)
            {
                string mark = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                DBUtility.Log.ShowExceptionMessage(mark);
            }
        }

        /// <summary>
        /// Handles the audit button. When the current employee is the adjusted employee and
        /// ADJU_STUS is still "未确认", the form opens in mode 2 for the ADJU_WS_GUID shift. When they
        /// are the approver and APPR_STUS is "未确认", it opens in mode 3 for the REQUEST_WS_GUID
        /// shift. Either branch requires ADJU_WS_STUS to be neither "同意" nor "拒绝". A cancelled
        /// dialog returns without reloading. When neither branch matches, the data still reloads.
        /// </summary>
        private void barButtonItem3_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                int selectedRow = this.grdHeader.FocusedRowHandle;
                if (selectedRow >= 0 && this.grdHeader.SelectedRowsCount > 0)
                {
                    // DBNull cells turn into empty strings through ToString, and the IsNullOrEmpty
                    // checks below reject those.
                    string guid = this.grdHeader.GetRowCellValue(selectedRow, "ADJU_GUID").ToString();
                    string ADJU_EMP_GUID = this.grdHeader.GetRowCellValue(selectedRow, "ADJU_EMP_GUID").ToString();
                    string ADJU_STUS = this.grdHeader.GetRowCellValue(selectedRow, "ADJU_STUS").ToString();
                    string APPR_PERN_GUID = this.grdHeader.GetRowCellValue(selectedRow, "APPR_PERN_GUID").ToString();
                    string APPR_STUS = this.grdHeader.GetRowCellValue(selectedRow, "APPR_STUS").ToString();
                    string ADJU_WS_STUS = this.grdHeader.GetRowCellValue(selectedRow, "ADJU_WS_STUS").ToString();

                    string empGuid = Management.strEMP_GUID;
                    

                    if (!string.IsNullOrEmpty(ADJU_EMP_GUID) && ADJU_EMP_GUID.Equals(empGuid) && !string.IsNullOrEmpty(ADJU_STUS) && ADJU_STUS.Equals("未确认") && !ADJU_WS_STUS.Equals("同意") && !ADJU_WS_STUS.Equals("拒绝"))
                    {
                        T_ADJU_WS aModel = new T_ADJU_WS();
                        aModel = SCHEDULE_LOGIC.GetAdjuWsModel(guid);
                        string desc = aModel.ADJU_WS_GUID.ToString();

                        T_WORKING_SHIFT workModel = SCHEDULE_LOGIC.GetT_WORKING_SHIFTModel(desc);

                        string projectId = workModel.PROJECT_GUID.ToString();
                        F_CHANGE_SHIFT frm = new F_CHANGE_SHIFT(projectId, 2, aModel);
                        if (frm.ShowDialog() != DialogResult.OK)
                        {
                            return;
                        }
                    }
                    else if (!string.IsNullOrEmpty(APPR_PERN_GUID) && APPR_PERN_GUID.Equals(empGuid) && !string.IsNullOrEmpty(APPR_STUS) && APPR_STUS.Equals("未确认") && !ADJU_WS_STUS.Equals("同意") && !ADJU_WS_STUS.Equals("拒绝"))
                    {
                        T_ADJU_WS aModel = new T_ADJU_WS();
                        aModel = SCHEDULE_LOGIC.GetAdjuWsModel(guid);
                        string desc = aModel.REQUEST_WS_GUID.ToString();

                        T_WORKING_SHIFT workModel = SCHEDULE_LOGIC.GetT_WORKING_SHIFTModel(desc);

                        string projectId = workModel.PROJECT_GUID.ToString();
                        F_CHANGE_SHIFT frm = new F_CHANGE_SHIFT(projectId, 3, aModel);
                        if (frm.ShowDialog() != DialogResult.OK)
                        {
                            return;
                        }
                    }
                    
                    this.QueryData();
                    // Re-evaluates bbi_Audit against the reloaded rows, because the status of the
                    // row just handled may have changed.
                    this.grdHeader_FocusedRowChanged(null, null);
                    
                    // Focus returns to the same request by its ADJU_GUID. Only when that id is
                    // empty does the code fall back to the old row position, limited to the last
                    // row. Example: row 5 of a grid that now has 4 rows focuses row 3.
                    if (guid != "")
                    {
                        Management.GvRowFocuse(guid, this.grdHeader, "ADJU_GUID");
                    }
                    else
                    {


                        int GVRowCount = this.grdHeader.RowCount;
                        if (selectedRow > GVRowCount - 1)
                        {
                            this.grdHeader.ClearSelection();
                            this.grdHeader.SelectRow(GVRowCount - 1);
                            this.grdHeader.FocusedRowHandle = GVRowCount - 1;
                        }
                        else
                        {
                            this.grdHeader.ClearSelection();
                            this.grdHeader.SelectRow(selectedRow);
                            this.grdHeader.FocusedRowHandle = selectedRow;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                string mark = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                DBUtility.Log.ShowExceptionMessage(mark);
            }
        }

        /// <summary>
        /// Turns bbi_Audit on only for a row still waiting on the current employee, either as the
        /// adjusted employee or as the approver, whose ADJU_WS_STUS is not yet "同意" or "拒绝". With
        /// no focused or selected row, the button keeps its previous state.
        /// </summary>
        private void grdHeader_FocusedRowChanged(object sender, DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs e)
        {
            try
            {
                int selectedRow = this.grdHeader.FocusedRowHandle;
                if (selectedRow >= 0 && this.grdHeader.SelectedRowsCount > 0)
                {
                    
                    string guid = this.grdHeader.GetRowCellValue(selectedRow, "ADJU_GUID").ToString();
                    string ADJU_EMP_GUID = this.grdHeader.GetRowCellValue(selectedRow, "ADJU_EMP_GUID").ToString();
                    string ADJU_STUS = this.grdHeader.GetRowCellValue(selectedRow, "ADJU_STUS").ToString();
                    string APPR_PERN_GUID = this.grdHeader.GetRowCellValue(selectedRow, "APPR_PERN_GUID").ToString();
                    string APPR_STUS = this.grdHeader.GetRowCellValue(selectedRow, "APPR_STUS").ToString();
                    string ADJU_WS_STUS = this.grdHeader.GetRowCellValue(selectedRow, "ADJU_WS_STUS").ToString();

                    string empGuid = Management.strEMP_GUID;

                    // The outer parentheses make the final status checks apply to both role tests,
                    // giving the same rule that barButtonItem3_ItemClick applies before opening
                    // the form.
                    if ((!string.IsNullOrEmpty(ADJU_EMP_GUID) && ADJU_EMP_GUID.Equals(empGuid) && !string.IsNullOrEmpty(ADJU_STUS) && ADJU_STUS.Equals("未确认") || (!string.IsNullOrEmpty(APPR_PERN_GUID) && APPR_PERN_GUID.Equals(empGuid) && !string.IsNullOrEmpty(APPR_STUS) && APPR_STUS.Equals("未确认"))) && !ADJU_WS_STUS.Equals("同意") && !ADJU_WS_STUS.Equals("拒绝"))
                    {
                        this.bbi_Audit.Enabled = true;
                    }
                    else
                    {
                        this.bbi_Audit.Enabled = false;
                    }
                }
            }
            catch (Exception ex)
            {
                string mark = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                DBUtility.Log.ShowExceptionMessage(mark);
            }
        }


        #endregion


        /// <summary>
        /// Runs only for appointment tooltips; any other hovered object returns and keeps the
        /// default tip.
        /// </summary>
        private void toolTipController1_BeforeShow(object sender, ToolTipControllerShowEventArgs e)
        {

            ToolTipController controller = sender as ToolTipController;
            DevExpress.XtraScheduler.Drawing.AppointmentViewInfo aptVI = controller.ActiveObject as DevExpress.XtraScheduler.Drawing.AppointmentViewInfo;
            if (aptVI == null) return;
            Appointment apt = aptVI.Appointment;
            if (apt == null) return;

            e.IconType = ToolTipIconType.Information;
            // The default tooltip text becomes the title before e.ToolTip is replaced, so the
            // order of these two lines matters.
            e.Title = e.ToolTip;
            e.ToolTipLocation = ToolTipLocation.RightBottom;
            e.ToolTip = GetCustomDescription(apt);
            

        }


        /// <summary>
        /// Every time a tooltip opens, this runs two record lookups and one list query. It builds
        /// the shift name with its start and end times, then adds one segment per returned row.
        /// Example: shift "A" from 9:00 to 17:00 with rows (S1, C1) and (S2, C2) gives
        /// "A(9:00~17:00) S1 挂 C1; S2 挂 C2; ".
        /// </summary>
        private string GetCustomDescription(Appointment apt)
        {
            string description = string.Empty;
            string wsGuid = apt.Description;
            T_WORKING_SHIFT workModel = SCHEDULE_LOGIC.GetT_WORKING_SHIFTModel(wsGuid);
            string shiftGuid = workModel.SHIFT_GUID.ToString();
            T_SHIFT shiftModel = SCHEDULE_LOGIC.GetShiftModel(shiftGuid);
            string shiftName = shiftModel.SHIFT_NAME;
            // ToShortTimeString follows the current culture, so the exact time format depends on
            // the machine settings.
            string start = workModel.BEING_TIME.ToShortTimeString();
            string end = workModel.END_TIME.ToShortTimeString();
            description = shiftName + "(" + start + "~" + end + ") ";

            string empGuid = Management.strEMP_GUID;
            DataSet ds = SCHEDULE_LOGIC.GetEmpChatNoList(wsGuid, empGuid);
            if (ds != null && ds.Tables != null && ds.Tables.Count > 0)
            {
                DataTable dt = ds.Tables[0];
                foreach (DataRow row in dt.Rows)
                {
                    string onlineShopName = row["ONLINE_SHOP_NAME"].ToString();
                    string chatNo = row["CHAT_NO"].ToString();

                    description = description + onlineShopName + " 挂 " + chatNo + "; ";
                }
            }
            return description;
        }

    }
}
