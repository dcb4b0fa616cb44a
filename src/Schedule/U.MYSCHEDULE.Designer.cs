namespace SCHEDULE
{
    partial class U_MYSCHEDULE
    {
        /// <summary> 
        /// 必需的设计器变量。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// 清理所有正在使用的资源。
        /// </summary>
        /// <param name="disposing">如果应释放托管资源，为 true；否则为 false。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region 组件设计器生成的代码

        /// <summary> 
        /// 设计器支持所需的方法 - 不要
        /// 使用代码编辑器修改此方法的内容。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(U_MYSCHEDULE));
            DevExpress.XtraScheduler.TimeRuler timeRuler1 = new DevExpress.XtraScheduler.TimeRuler();
            DevExpress.XtraScheduler.TimeRuler timeRuler2 = new DevExpress.XtraScheduler.TimeRuler();
            this.rbc_menu = new DevExpress.XtraBars.Ribbon.RibbonControl();
            this.ic_large = new DevExpress.Utils.ImageCollection(this.components);
            this.bbi_Refresh = new DevExpress.XtraBars.BarButtonItem();
            this.btn_upd = new DevExpress.XtraBars.BarButtonItem();
            this.btn_del = new DevExpress.XtraBars.BarButtonItem();
            this.btn_qry = new DevExpress.XtraBars.BarButtonItem();
            this.btn_appr = new DevExpress.XtraBars.BarButtonItem();
            this.btn_end = new DevExpress.XtraBars.BarButtonItem();
            this.btn_reset = new DevExpress.XtraBars.BarButtonItem();
            this.barStaticItem2 = new DevExpress.XtraBars.BarStaticItem();
            this.btn_exception = new DevExpress.XtraBars.BarButtonItem();
            this.barStaticItem1 = new DevExpress.XtraBars.BarStaticItem();
            this.bbi_Audit = new DevExpress.XtraBars.BarButtonItem();
            this.barStaticItem3 = new DevExpress.XtraBars.BarStaticItem();
            this.barStaticItem4 = new DevExpress.XtraBars.BarStaticItem();
            this.barButtonItem4 = new DevExpress.XtraBars.BarButtonItem();
            this.bbi_Close = new DevExpress.XtraBars.BarButtonItem();
            this.barEditItem3 = new DevExpress.XtraBars.BarEditItem();
            this.barEditItem4 = new DevExpress.XtraBars.BarEditItem();
            this.ribbonPage1 = new DevExpress.XtraBars.Ribbon.RibbonPage();
            this.ribbonPageGroup1 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.ribbonPageGroup2 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.schedulerControl = new DevExpress.XtraScheduler.SchedulerControl();
            this.schedulerStorage = new DevExpress.XtraScheduler.SchedulerStorage(this.components);
            this.toolTipController1 = new DevExpress.Utils.ToolTipController(this.components);
            this.contextMenuStrip1 = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.tsmi_ChangeShift = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmi_Relay = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmi_GoToDay = new System.Windows.Forms.ToolStripMenuItem();
            this.xtraTabControl1 = new DevExpress.XtraTab.XtraTabControl();
            this.xtraTabPage1 = new DevExpress.XtraTab.XtraTabPage();
            this.xtraTabPage2 = new DevExpress.XtraTab.XtraTabPage();
            this.dgv_all = new DevExpress.XtraGrid.GridControl();
            this.grdHeader = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumn_ADJU_GUID = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_ADJU_TYPE = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_ADJU_WS_STUS = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_REQUEST_EMP_GUID = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_REQUEST_EMP_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_REQUEST_WS_GUID = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_REQUEST_WS_SHIFT_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_REQUEST_TIME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_REQUEST_REASON = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_ADJU_EMP_GUID = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_ADJU_EMP_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_ADJU_WS_GUID = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_ADJU_WS_SHIFT_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_ADJU_STUS = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_ADJU_REMARK = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_APPR_PERN_GUID = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_APPR_PERN_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColum_APPR_TIME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_APPR_STUS = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_APPR_REMARK = new DevExpress.XtraGrid.Columns.GridColumn();
            this.repositoryItemImageComboBox1 = new DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox();
            ((System.ComponentModel.ISupportInitialize)(this.rbc_menu)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ic_large)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.schedulerControl)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.schedulerStorage)).BeginInit();
            this.contextMenuStrip1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.xtraTabControl1)).BeginInit();
            this.xtraTabControl1.SuspendLayout();
            this.xtraTabPage1.SuspendLayout();
            this.xtraTabPage2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv_all)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.grdHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemImageComboBox1)).BeginInit();
            this.SuspendLayout();
            // 
            // rbc_menu
            // 
            this.rbc_menu.ApplicationButtonText = null;
            this.rbc_menu.ExpandCollapseItem.Id = 0;
            this.rbc_menu.ExpandCollapseItem.Name = "";
            this.rbc_menu.ExpandCollapseItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText;
            this.rbc_menu.Images = this.ic_large;
            this.rbc_menu.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
            this.rbc_menu.ExpandCollapseItem,
            this.bbi_Refresh,
            this.btn_upd,
            this.btn_del,
            this.btn_qry,
            this.btn_appr,
            this.btn_end,
            this.btn_reset,
            this.barStaticItem2,
            this.btn_exception,
            this.barStaticItem1,
            this.bbi_Audit,
            this.barStaticItem3,
            this.barStaticItem4,
            this.barButtonItem4,
            this.bbi_Close,
            this.barEditItem3,
            this.barEditItem4});
            this.rbc_menu.LargeImages = this.ic_large;
            this.rbc_menu.Location = new System.Drawing.Point(0, 0);
            this.rbc_menu.MaxItemId = 142;
            this.rbc_menu.Name = "rbc_menu";
            this.rbc_menu.Pages.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPage[] {
            this.ribbonPage1});
            this.rbc_menu.SelectedPage = this.ribbonPage1;
            this.rbc_menu.Size = new System.Drawing.Size(1223, 119);
            this.rbc_menu.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden;
            // 
            // ic_large
            // 
            this.ic_large.ImageSize = new System.Drawing.Size(32, 32);
            this.ic_large.ImageStream = ((DevExpress.Utils.ImageCollectionStreamer)(resources.GetObject("ic_large.ImageStream")));
            this.ic_large.Images.SetKeyName(0, "0-关闭30.png");
            this.ic_large.Images.SetKeyName(1, "1-刷新30.png");
            this.ic_large.Images.SetKeyName(2, "2-新增30.png");
            this.ic_large.Images.SetKeyName(3, "3-修改30.png");
            this.ic_large.Images.SetKeyName(4, "4-修改收货信息30.png");
            this.ic_large.Images.SetKeyName(5, "5-作废30.png");
            this.ic_large.Images.SetKeyName(6, "6-取消作废30.png");
            this.ic_large.Images.SetKeyName(7, "7-合并30.png");
            this.ic_large.Images.SetKeyName(8, "8-取消合并30.png");
            this.ic_large.Images.SetKeyName(9, "9-拆分30.png");
            this.ic_large.Images.SetKeyName(10, "10-取消拆分30.png");
            this.ic_large.Images.SetKeyName(11, "11-下载30.png");
            this.ic_large.Images.SetKeyName(12, "12-客审30.png");
            this.ic_large.Images.SetKeyName(13, "13-取消客审30.png");
            this.ic_large.Images.SetKeyName(14, "14-财审30.png");
            this.ic_large.Images.SetKeyName(15, "15-终结30.png");
            this.ic_large.Images.SetKeyName(16, "16-单据30.png");
            this.ic_large.Images.SetKeyName(17, "17-转售后事件30.png");
            this.ic_large.Images.SetKeyName(18, "18-转入问题单30.png");
            this.ic_large.Images.SetKeyName(19, "19-转出问题单30.png");
            this.ic_large.Images.SetKeyName(20, "20-搜索30.png");
            this.ic_large.Images.SetKeyName(21, "21-重置30.png");
            this.ic_large.Images.SetKeyName(22, "22-已完成30.png");
            this.ic_large.Images.SetKeyName(23, "23-已归档30.png");
            this.ic_large.Images.SetKeyName(24, "24-已废弃30.png");
            this.ic_large.Images.SetKeyName(25, "变更成本.png");
            this.ic_large.Images.SetKeyName(26, "样品异常.png");
            this.ic_large.Images.SetKeyName(27, "返还.png");
            this.ic_large.Images.SetKeyName(28, "借用.png");
            this.ic_large.Images.SetKeyName(29, "退回供应商.png");
            // 
            // bbi_Refresh
            // 
            this.bbi_Refresh.Caption = "刷新";
            this.bbi_Refresh.Id = 1;
            this.bbi_Refresh.LargeImageIndex = 1;
            this.bbi_Refresh.Name = "bbi_Refresh";
            this.bbi_Refresh.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbi_Refresh_ItemClick);
            // 
            // btn_upd
            // 
            this.btn_upd.Caption = "修改";
            this.btn_upd.Id = 6;
            this.btn_upd.LargeImageIndex = 3;
            this.btn_upd.Name = "btn_upd";
            // 
            // btn_del
            // 
            this.btn_del.Caption = "删除";
            this.btn_del.Id = 7;
            this.btn_del.LargeImageIndex = 5;
            this.btn_del.Name = "btn_del";
            // 
            // btn_qry
            // 
            this.btn_qry.Caption = "查询";
            this.btn_qry.Id = 18;
            this.btn_qry.LargeImageIndex = 20;
            this.btn_qry.Name = "btn_qry";
            // 
            // btn_appr
            // 
            this.btn_appr.Caption = "审核";
            this.btn_appr.Id = 33;
            this.btn_appr.LargeImageIndex = 12;
            this.btn_appr.Name = "btn_appr";
            // 
            // btn_end
            // 
            this.btn_end.Caption = "完成";
            this.btn_end.Id = 44;
            this.btn_end.LargeImageIndex = 22;
            this.btn_end.Name = "btn_end";
            // 
            // btn_reset
            // 
            this.btn_reset.Caption = "重置";
            this.btn_reset.Id = 45;
            this.btn_reset.LargeImageIndex = 21;
            this.btn_reset.Name = "btn_reset";
            // 
            // barStaticItem2
            // 
            this.barStaticItem2.Id = 109;
            this.barStaticItem2.Name = "barStaticItem2";
            this.barStaticItem2.TextAlignment = System.Drawing.StringAlignment.Near;
            // 
            // btn_exception
            // 
            this.btn_exception.Caption = "返还";
            this.btn_exception.Id = 113;
            this.btn_exception.LargeImageIndex = 27;
            this.btn_exception.Name = "btn_exception";
            // 
            // barStaticItem1
            // 
            this.barStaticItem1.Id = 119;
            this.barStaticItem1.Name = "barStaticItem1";
            this.barStaticItem1.TextAlignment = System.Drawing.StringAlignment.Near;
            // 
            // bbi_Audit
            // 
            this.bbi_Audit.Caption = "审核";
            this.bbi_Audit.Enabled = false;
            this.bbi_Audit.Id = 125;
            this.bbi_Audit.LargeImageIndex = 12;
            this.bbi_Audit.Name = "bbi_Audit";
            this.bbi_Audit.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.barButtonItem3_ItemClick);
            // 
            // barStaticItem3
            // 
            this.barStaticItem3.Caption = "年";
            this.barStaticItem3.Id = 126;
            this.barStaticItem3.Name = "barStaticItem3";
            this.barStaticItem3.TextAlignment = System.Drawing.StringAlignment.Near;
            // 
            // barStaticItem4
            // 
            this.barStaticItem4.Caption = "月";
            this.barStaticItem4.Id = 127;
            this.barStaticItem4.Name = "barStaticItem4";
            this.barStaticItem4.TextAlignment = System.Drawing.StringAlignment.Near;
            // 
            // barButtonItem4
            // 
            this.barButtonItem4.Caption = "添加";
            this.barButtonItem4.Id = 132;
            this.barButtonItem4.LargeImageIndex = 2;
            this.barButtonItem4.Name = "barButtonItem4";
            // 
            // bbi_Close
            // 
            this.bbi_Close.Caption = "关闭";
            this.bbi_Close.Id = 133;
            this.bbi_Close.LargeImageIndex = 0;
            this.bbi_Close.Name = "bbi_Close";
            this.bbi_Close.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbi_Close_ItemClick);
            // 
            // barEditItem3
            // 
            this.barEditItem3.Caption = "年";
            this.barEditItem3.CaptionAlignment = DevExpress.Utils.HorzAlignment.Far;
            this.barEditItem3.Edit = null;
            this.barEditItem3.Id = 135;
            this.barEditItem3.Name = "barEditItem3";
            // 
            // barEditItem4
            // 
            this.barEditItem4.Caption = "周次";
            this.barEditItem4.CaptionAlignment = DevExpress.Utils.HorzAlignment.Far;
            this.barEditItem4.Edit = null;
            this.barEditItem4.Id = 136;
            this.barEditItem4.Name = "barEditItem4";
            // 
            // ribbonPage1
            // 
            this.ribbonPage1.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] {
            this.ribbonPageGroup1,
            this.ribbonPageGroup2});
            this.ribbonPage1.Name = "ribbonPage1";
            this.ribbonPage1.Text = "操作(F3)";
            // 
            // ribbonPageGroup1
            // 
            this.ribbonPageGroup1.ItemLinks.Add(this.bbi_Close);
            this.ribbonPageGroup1.ItemLinks.Add(this.bbi_Refresh);
            this.ribbonPageGroup1.Name = "ribbonPageGroup1";
            this.ribbonPageGroup1.ShowCaptionButton = false;
            this.ribbonPageGroup1.Text = "常用";
            // 
            // ribbonPageGroup2
            // 
            this.ribbonPageGroup2.ItemLinks.Add(this.bbi_Audit);
            this.ribbonPageGroup2.Name = "ribbonPageGroup2";
            this.ribbonPageGroup2.ShowCaptionButton = false;
            this.ribbonPageGroup2.Text = "操作";
            // 
            // schedulerControl
            // 
            this.schedulerControl.ActiveViewType = DevExpress.XtraScheduler.SchedulerViewType.Month;
            this.schedulerControl.Cursor = System.Windows.Forms.Cursors.Default;
            this.schedulerControl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.schedulerControl.Location = new System.Drawing.Point(0, 0);
            this.schedulerControl.MenuManager = this.rbc_menu;
            this.schedulerControl.Name = "schedulerControl";
            this.schedulerControl.OptionsBehavior.RecurrentAppointmentDeleteAction = DevExpress.XtraScheduler.RecurrentAppointmentAction.Ask;
            this.schedulerControl.OptionsBehavior.RecurrentAppointmentEditAction = DevExpress.XtraScheduler.RecurrentAppointmentAction.Ask;
            this.schedulerControl.OptionsCustomization.AllowAppointmentConflicts = DevExpress.XtraScheduler.AppointmentConflictsMode.Forbidden;
            this.schedulerControl.OptionsCustomization.AllowAppointmentCopy = DevExpress.XtraScheduler.UsedAppointmentType.None;
            this.schedulerControl.OptionsCustomization.AllowAppointmentCreate = DevExpress.XtraScheduler.UsedAppointmentType.None;
            this.schedulerControl.OptionsCustomization.AllowAppointmentDelete = DevExpress.XtraScheduler.UsedAppointmentType.None;
            this.schedulerControl.OptionsCustomization.AllowAppointmentDrag = DevExpress.XtraScheduler.UsedAppointmentType.None;
            this.schedulerControl.OptionsCustomization.AllowAppointmentDragBetweenResources = DevExpress.XtraScheduler.UsedAppointmentType.None;
            this.schedulerControl.OptionsCustomization.AllowAppointmentEdit = DevExpress.XtraScheduler.UsedAppointmentType.None;
            this.schedulerControl.OptionsCustomization.AllowAppointmentMultiSelect = false;
            this.schedulerControl.OptionsCustomization.AllowAppointmentResize = DevExpress.XtraScheduler.UsedAppointmentType.None;
            this.schedulerControl.OptionsCustomization.AllowDisplayAppointmentForm = DevExpress.XtraScheduler.AllowDisplayAppointmentForm.Always;
            this.schedulerControl.OptionsCustomization.AllowInplaceEditor = DevExpress.XtraScheduler.UsedAppointmentType.None;
            this.schedulerControl.OptionsView.FirstDayOfWeek = DevExpress.XtraScheduler.FirstDayOfWeek.Monday;
            this.schedulerControl.OptionsView.NavigationButtons.Visibility = DevExpress.XtraScheduler.NavigationButtonVisibility.Never;
            this.schedulerControl.ResourceNavigator.Visibility = DevExpress.XtraScheduler.ResourceNavigatorVisibility.Auto;
            this.schedulerControl.Size = new System.Drawing.Size(1216, 512);
            this.schedulerControl.Start = new System.DateTime(2012, 5, 21, 0, 0, 0, 0);
            this.schedulerControl.Storage = this.schedulerStorage;
            this.schedulerControl.TabIndex = 0;
            this.schedulerControl.ToolTipController = this.toolTipController1;
            this.schedulerControl.Views.DayView.TimeRulers.Add(timeRuler1);
            this.schedulerControl.Views.TimelineView.Enabled = false;
            this.schedulerControl.Views.WorkWeekView.Enabled = false;
            this.schedulerControl.Views.WorkWeekView.TimeRulers.Add(timeRuler2);
            this.schedulerControl.PreparePopupMenu += new DevExpress.XtraScheduler.PreparePopupMenuEventHandler(this.schedulerControl_PreparePopupMenu);
            this.schedulerControl.EditAppointmentFormShowing += new DevExpress.XtraScheduler.AppointmentFormEventHandler(this.schedulerControl1_EditAppointmentFormShowing);
            this.schedulerControl.MouseClick += new System.Windows.Forms.MouseEventHandler(this.schedulerControl_MouseClick);
            // 
            // schedulerStorage
            // 
            this.schedulerStorage.EnableReminders = false;
            // 
            // toolTipController1
            // 
            this.toolTipController1.Appearance.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(202)))), ((int)(((byte)(232)))), ((int)(((byte)(93)))));
            this.toolTipController1.Appearance.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(117)))), ((int)(((byte)(159)))), ((int)(((byte)(4)))));
            this.toolTipController1.Appearance.Font = new System.Drawing.Font("Verdana", 7.25F);
            this.toolTipController1.Appearance.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(95)))), ((int)(((byte)(130)))), ((int)(((byte)(0)))));
            this.toolTipController1.Appearance.Options.UseBackColor = true;
            this.toolTipController1.Appearance.Options.UseBorderColor = true;
            this.toolTipController1.Appearance.Options.UseFont = true;
            this.toolTipController1.Appearance.Options.UseForeColor = true;
            this.toolTipController1.AppearanceTitle.Font = new System.Drawing.Font("Verdana", 8.25F, System.Drawing.FontStyle.Bold);
            this.toolTipController1.AppearanceTitle.Options.UseFont = true;
            this.toolTipController1.Rounded = true;
            this.toolTipController1.ShowBeak = true;
            this.toolTipController1.BeforeShow += new DevExpress.Utils.ToolTipControllerBeforeShowEventHandler(this.toolTipController1_BeforeShow);
            // 
            // contextMenuStrip1
            // 
            this.contextMenuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmi_ChangeShift,
            this.tsmi_Relay,
            this.tsmi_GoToDay});
            this.contextMenuStrip1.Name = "contextMenuStrip1";
            this.contextMenuStrip1.Size = new System.Drawing.Size(119, 70);
            // 
            // tsmi_ChangeShift
            // 
            this.tsmi_ChangeShift.Name = "tsmi_ChangeShift";
            this.tsmi_ChangeShift.Size = new System.Drawing.Size(118, 22);
            this.tsmi_ChangeShift.Text = "申请调班";
            this.tsmi_ChangeShift.Click += new System.EventHandler(this.tsmi_ChangeShift_Click);
            // 
            // tsmi_Relay
            // 
            this.tsmi_Relay.Name = "tsmi_Relay";
            this.tsmi_Relay.Size = new System.Drawing.Size(118, 22);
            this.tsmi_Relay.Text = "申请替班";
            this.tsmi_Relay.Click += new System.EventHandler(this.tsmi_Relay_Click);
            // 
            // tsmi_GoToDay
            // 
            this.tsmi_GoToDay.Name = "tsmi_GoToDay";
            this.tsmi_GoToDay.Size = new System.Drawing.Size(118, 22);
            this.tsmi_GoToDay.Text = "回到今天";
            this.tsmi_GoToDay.Click += new System.EventHandler(this.tsmi_GoToDay_Click);
            // 
            // xtraTabControl1
            // 
            this.xtraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.xtraTabControl1.Location = new System.Drawing.Point(0, 119);
            this.xtraTabControl1.Name = "xtraTabControl1";
            this.xtraTabControl1.SelectedTabPage = this.xtraTabPage1;
            this.xtraTabControl1.Size = new System.Drawing.Size(1223, 542);
            this.xtraTabControl1.TabIndex = 2;
            this.xtraTabControl1.TabPages.AddRange(new DevExpress.XtraTab.XtraTabPage[] {
            this.xtraTabPage1,
            this.xtraTabPage2});
            this.xtraTabControl1.SelectedPageChanged += new DevExpress.XtraTab.TabPageChangedEventHandler(this.xtraTabControl1_SelectedPageChanged);
            // 
            // xtraTabPage1
            // 
            this.xtraTabPage1.Controls.Add(this.schedulerControl);
            this.xtraTabPage1.Name = "xtraTabPage1";
            this.xtraTabPage1.Size = new System.Drawing.Size(1216, 512);
            this.xtraTabPage1.Text = "我的排班表";
            // 
            // xtraTabPage2
            // 
            this.xtraTabPage2.Controls.Add(this.dgv_all);
            this.xtraTabPage2.Name = "xtraTabPage2";
            this.xtraTabPage2.Size = new System.Drawing.Size(1216, 512);
            this.xtraTabPage2.Text = "我的申请";
            // 
            // dgv_all
            // 
            this.dgv_all.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv_all.Location = new System.Drawing.Point(0, 0);
            this.dgv_all.MainView = this.grdHeader;
            this.dgv_all.Name = "dgv_all";
            this.dgv_all.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.repositoryItemImageComboBox1});
            this.dgv_all.Size = new System.Drawing.Size(1216, 512);
            this.dgv_all.TabIndex = 1;
            this.dgv_all.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.grdHeader});
            // 
            // grdHeader
            // 
            this.grdHeader.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            this.grdHeader.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn_ADJU_GUID,
            this.gridColumn_ADJU_TYPE,
            this.gridColumn_ADJU_WS_STUS,
            this.gridColumn_REQUEST_EMP_GUID,
            this.gridColumn_REQUEST_EMP_NAME,
            this.gridColumn_REQUEST_WS_GUID,
            this.gridColumn_REQUEST_WS_SHIFT_NAME,
            this.gridColumn_REQUEST_TIME,
            this.gridColumn_REQUEST_REASON,
            this.gridColumn_ADJU_EMP_GUID,
            this.gridColumn_ADJU_EMP_NAME,
            this.gridColumn_ADJU_WS_GUID,
            this.gridColumn_ADJU_WS_SHIFT_NAME,
            this.gridColumn_ADJU_STUS,
            this.gridColumn_ADJU_REMARK,
            this.gridColumn_APPR_PERN_GUID,
            this.gridColumn_APPR_PERN_NAME,
            this.gridColum_APPR_TIME,
            this.gridColumn_APPR_STUS,
            this.gridColumn_APPR_REMARK});
            this.grdHeader.CustomizationFormBounds = new System.Drawing.Rectangle(679, 381, 208, 177);
            this.grdHeader.GridControl = this.dgv_all;
            this.grdHeader.Name = "grdHeader";
            this.grdHeader.OptionsBehavior.Editable = false;
            this.grdHeader.OptionsBehavior.ReadOnly = true;
            this.grdHeader.OptionsSelection.MultiSelect = true;
            this.grdHeader.OptionsView.ColumnAutoWidth = false;
            this.grdHeader.OptionsView.ShowAutoFilterRow = true;
            this.grdHeader.OptionsView.ShowGroupPanel = false;
            this.grdHeader.FocusedRowChanged += new DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventHandler(this.grdHeader_FocusedRowChanged);
            // 
            // gridColumn_ADJU_GUID
            // 
            this.gridColumn_ADJU_GUID.Caption = "调班替班编号";
            this.gridColumn_ADJU_GUID.FieldName = "ADJU_GUID";
            this.gridColumn_ADJU_GUID.Name = "gridColumn_ADJU_GUID";
            this.gridColumn_ADJU_GUID.Width = 84;
            // 
            // gridColumn_ADJU_TYPE
            // 
            this.gridColumn_ADJU_TYPE.Caption = "调班替班类型";
            this.gridColumn_ADJU_TYPE.FieldName = "ADJU_TYPE";
            this.gridColumn_ADJU_TYPE.Name = "gridColumn_ADJU_TYPE";
            this.gridColumn_ADJU_TYPE.Visible = true;
            this.gridColumn_ADJU_TYPE.VisibleIndex = 0;
            this.gridColumn_ADJU_TYPE.Width = 84;
            // 
            // gridColumn_ADJU_WS_STUS
            // 
            this.gridColumn_ADJU_WS_STUS.Caption = "调班记录状态";
            this.gridColumn_ADJU_WS_STUS.FieldName = "ADJU_WS_STUS";
            this.gridColumn_ADJU_WS_STUS.Name = "gridColumn_ADJU_WS_STUS";
            this.gridColumn_ADJU_WS_STUS.Visible = true;
            this.gridColumn_ADJU_WS_STUS.VisibleIndex = 1;
            this.gridColumn_ADJU_WS_STUS.Width = 84;
            // 
            // gridColumn_REQUEST_EMP_GUID
            // 
            this.gridColumn_REQUEST_EMP_GUID.Caption = "申请人员工编号";
            this.gridColumn_REQUEST_EMP_GUID.FieldName = "REQUEST_EMP_GUID";
            this.gridColumn_REQUEST_EMP_GUID.Name = "gridColumn_REQUEST_EMP_GUID";
            this.gridColumn_REQUEST_EMP_GUID.Width = 96;
            // 
            // gridColumn_REQUEST_EMP_NAME
            // 
            this.gridColumn_REQUEST_EMP_NAME.Caption = "申请人员工";
            this.gridColumn_REQUEST_EMP_NAME.FieldName = "REQUEST_EMP_NAME";
            this.gridColumn_REQUEST_EMP_NAME.Name = "gridColumn_REQUEST_EMP_NAME";
            this.gridColumn_REQUEST_EMP_NAME.Visible = true;
            this.gridColumn_REQUEST_EMP_NAME.VisibleIndex = 2;
            this.gridColumn_REQUEST_EMP_NAME.Width = 72;
            // 
            // gridColumn_REQUEST_WS_GUID
            // 
            this.gridColumn_REQUEST_WS_GUID.Caption = "申请员工班次";
            this.gridColumn_REQUEST_WS_GUID.FieldName = "REQUEST_WS_GUID";
            this.gridColumn_REQUEST_WS_GUID.Name = "gridColumn_REQUEST_WS_GUID";
            this.gridColumn_REQUEST_WS_GUID.Width = 84;
            // 
            // gridColumn_REQUEST_WS_SHIFT_NAME
            // 
            this.gridColumn_REQUEST_WS_SHIFT_NAME.Caption = "申请员工班次";
            this.gridColumn_REQUEST_WS_SHIFT_NAME.FieldName = "REQUEST_WS_SHIFT_NAME";
            this.gridColumn_REQUEST_WS_SHIFT_NAME.Name = "gridColumn_REQUEST_WS_SHIFT_NAME";
            this.gridColumn_REQUEST_WS_SHIFT_NAME.Visible = true;
            this.gridColumn_REQUEST_WS_SHIFT_NAME.VisibleIndex = 3;
            this.gridColumn_REQUEST_WS_SHIFT_NAME.Width = 84;
            // 
            // gridColumn_REQUEST_TIME
            // 
            this.gridColumn_REQUEST_TIME.Caption = "申请时间";
            this.gridColumn_REQUEST_TIME.FieldName = "REQUEST_TIME";
            this.gridColumn_REQUEST_TIME.Name = "gridColumn_REQUEST_TIME";
            this.gridColumn_REQUEST_TIME.Visible = true;
            this.gridColumn_REQUEST_TIME.VisibleIndex = 4;
            this.gridColumn_REQUEST_TIME.Width = 60;
            // 
            // gridColumn_REQUEST_REASON
            // 
            this.gridColumn_REQUEST_REASON.Caption = "申请原因";
            this.gridColumn_REQUEST_REASON.FieldName = "REQUEST_REASON";
            this.gridColumn_REQUEST_REASON.Name = "gridColumn_REQUEST_REASON";
            this.gridColumn_REQUEST_REASON.Visible = true;
            this.gridColumn_REQUEST_REASON.VisibleIndex = 5;
            this.gridColumn_REQUEST_REASON.Width = 60;
            // 
            // gridColumn_ADJU_EMP_GUID
            // 
            this.gridColumn_ADJU_EMP_GUID.Caption = "调换员工编号";
            this.gridColumn_ADJU_EMP_GUID.FieldName = "ADJU_EMP_GUID";
            this.gridColumn_ADJU_EMP_GUID.Name = "gridColumn_ADJU_EMP_GUID";
            this.gridColumn_ADJU_EMP_GUID.Width = 84;
            // 
            // gridColumn_ADJU_EMP_NAME
            // 
            this.gridColumn_ADJU_EMP_NAME.Caption = "调换员工";
            this.gridColumn_ADJU_EMP_NAME.FieldName = "ADJU_EMP_NAME";
            this.gridColumn_ADJU_EMP_NAME.Name = "gridColumn_ADJU_EMP_NAME";
            this.gridColumn_ADJU_EMP_NAME.Visible = true;
            this.gridColumn_ADJU_EMP_NAME.VisibleIndex = 6;
            this.gridColumn_ADJU_EMP_NAME.Width = 60;
            // 
            // gridColumn_ADJU_WS_GUID
            // 
            this.gridColumn_ADJU_WS_GUID.Caption = "调换员工班次";
            this.gridColumn_ADJU_WS_GUID.FieldName = "ADJU_WS_GUID";
            this.gridColumn_ADJU_WS_GUID.Name = "gridColumn_ADJU_WS_GUID";
            this.gridColumn_ADJU_WS_GUID.Width = 84;
            // 
            // gridColumn_ADJU_WS_SHIFT_NAME
            // 
            this.gridColumn_ADJU_WS_SHIFT_NAME.Caption = "调换员工班次";
            this.gridColumn_ADJU_WS_SHIFT_NAME.FieldName = "ADJU_WS_SHIFT_NAME";
            this.gridColumn_ADJU_WS_SHIFT_NAME.Name = "gridColumn_ADJU_WS_SHIFT_NAME";
            this.gridColumn_ADJU_WS_SHIFT_NAME.Visible = true;
            this.gridColumn_ADJU_WS_SHIFT_NAME.VisibleIndex = 7;
            this.gridColumn_ADJU_WS_SHIFT_NAME.Width = 84;
            // 
            // gridColumn_ADJU_STUS
            // 
            this.gridColumn_ADJU_STUS.Caption = "调换员工确认状态";
            this.gridColumn_ADJU_STUS.FieldName = "ADJU_STUS";
            this.gridColumn_ADJU_STUS.Name = "gridColumn_ADJU_STUS";
            this.gridColumn_ADJU_STUS.Visible = true;
            this.gridColumn_ADJU_STUS.VisibleIndex = 8;
            this.gridColumn_ADJU_STUS.Width = 108;
            // 
            // gridColumn_ADJU_REMARK
            // 
            this.gridColumn_ADJU_REMARK.Caption = "调换员工说明";
            this.gridColumn_ADJU_REMARK.FieldName = "ADJU_REMARK";
            this.gridColumn_ADJU_REMARK.Name = "gridColumn_ADJU_REMARK";
            this.gridColumn_ADJU_REMARK.Visible = true;
            this.gridColumn_ADJU_REMARK.VisibleIndex = 9;
            this.gridColumn_ADJU_REMARK.Width = 84;
            // 
            // gridColumn_APPR_PERN_GUID
            // 
            this.gridColumn_APPR_PERN_GUID.Caption = "审核人编号";
            this.gridColumn_APPR_PERN_GUID.FieldName = "APPR_PERN_GUID";
            this.gridColumn_APPR_PERN_GUID.Name = "gridColumn_APPR_PERN_GUID";
            this.gridColumn_APPR_PERN_GUID.Width = 72;
            // 
            // gridColumn_APPR_PERN_NAME
            // 
            this.gridColumn_APPR_PERN_NAME.Caption = "审核人";
            this.gridColumn_APPR_PERN_NAME.FieldName = "APPR_PERN_EMP_NAME";
            this.gridColumn_APPR_PERN_NAME.Name = "gridColumn_APPR_PERN_NAME";
            this.gridColumn_APPR_PERN_NAME.Visible = true;
            this.gridColumn_APPR_PERN_NAME.VisibleIndex = 10;
            this.gridColumn_APPR_PERN_NAME.Width = 48;
            // 
            // gridColum_APPR_TIME
            // 
            this.gridColum_APPR_TIME.Caption = "审核时间";
            this.gridColum_APPR_TIME.FieldName = "APPR_TIME";
            this.gridColum_APPR_TIME.Name = "gridColum_APPR_TIME";
            this.gridColum_APPR_TIME.Visible = true;
            this.gridColum_APPR_TIME.VisibleIndex = 11;
            this.gridColum_APPR_TIME.Width = 60;
            // 
            // gridColumn_APPR_STUS
            // 
            this.gridColumn_APPR_STUS.Caption = "审核状态";
            this.gridColumn_APPR_STUS.FieldName = "APPR_STUS";
            this.gridColumn_APPR_STUS.Name = "gridColumn_APPR_STUS";
            this.gridColumn_APPR_STUS.Visible = true;
            this.gridColumn_APPR_STUS.VisibleIndex = 12;
            this.gridColumn_APPR_STUS.Width = 60;
            // 
            // gridColumn_APPR_REMARK
            // 
            this.gridColumn_APPR_REMARK.Caption = "审核人说明";
            this.gridColumn_APPR_REMARK.FieldName = "APPR_REMARK";
            this.gridColumn_APPR_REMARK.Name = "gridColumn_APPR_REMARK";
            this.gridColumn_APPR_REMARK.Visible = true;
            this.gridColumn_APPR_REMARK.VisibleIndex = 13;
            this.gridColumn_APPR_REMARK.Width = 72;
            // 
            // repositoryItemImageComboBox1
            // 
            this.repositoryItemImageComboBox1.AutoHeight = false;
            this.repositoryItemImageComboBox1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.repositoryItemImageComboBox1.GlyphAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.repositoryItemImageComboBox1.Name = "repositoryItemImageComboBox1";
            // 
            // U_MYSCHEDULE
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 14F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.xtraTabControl1);
            this.Controls.Add(this.rbc_menu);
            this.Name = "U_MYSCHEDULE";
            this.Size = new System.Drawing.Size(1223, 661);
            this.Load += new System.EventHandler(this.U_MYSCHEDULE_Load);
            ((System.ComponentModel.ISupportInitialize)(this.rbc_menu)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.ic_large)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.schedulerControl)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.schedulerStorage)).EndInit();
            this.contextMenuStrip1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.xtraTabControl1)).EndInit();
            this.xtraTabControl1.ResumeLayout(false);
            this.xtraTabPage1.ResumeLayout(false);
            this.xtraTabPage2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv_all)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.grdHeader)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemImageComboBox1)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private DevExpress.XtraBars.Ribbon.RibbonControl rbc_menu;
        private DevExpress.XtraBars.Ribbon.RibbonPage ribbonPage1;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroup1;
        private DevExpress.XtraScheduler.SchedulerControl schedulerControl;
        private DevExpress.XtraScheduler.SchedulerStorage schedulerStorage;
        private DevExpress.Utils.ImageCollection ic_large;
        private System.Windows.Forms.ContextMenuStrip contextMenuStrip1;
        private System.Windows.Forms.ToolStripMenuItem tsmi_ChangeShift;
        private System.Windows.Forms.ToolStripMenuItem tsmi_Relay;
        private DevExpress.XtraBars.BarButtonItem bbi_Refresh;
        private DevExpress.XtraBars.BarButtonItem btn_upd;
        private DevExpress.XtraBars.BarButtonItem btn_del;
        private DevExpress.XtraBars.BarButtonItem btn_qry;
        private DevExpress.XtraBars.BarButtonItem btn_appr;
        private DevExpress.XtraBars.BarButtonItem btn_end;
        private DevExpress.XtraBars.BarButtonItem btn_reset;
        private DevExpress.XtraBars.BarStaticItem barStaticItem2;
        private DevExpress.XtraBars.BarButtonItem btn_exception;
        private DevExpress.XtraBars.BarStaticItem barStaticItem1;
        private DevExpress.XtraBars.BarButtonItem bbi_Audit;
        private DevExpress.XtraBars.BarStaticItem barStaticItem3;
        private DevExpress.XtraBars.BarStaticItem barStaticItem4;
        private DevExpress.XtraBars.BarButtonItem barButtonItem4;
        private DevExpress.XtraBars.BarButtonItem bbi_Close;
        private DevExpress.XtraBars.BarEditItem barEditItem3;
        private DevExpress.XtraBars.BarEditItem barEditItem4;
        private DevExpress.XtraTab.XtraTabControl xtraTabControl1;
        private DevExpress.XtraTab.XtraTabPage xtraTabPage1;
        private DevExpress.XtraTab.XtraTabPage xtraTabPage2;
        private DevExpress.XtraGrid.GridControl dgv_all;
        private DevExpress.XtraGrid.Views.Grid.GridView grdHeader;
        private DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox repositoryItemImageComboBox1;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_ADJU_GUID;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_REQUEST_EMP_GUID;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_REQUEST_EMP_NAME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_REQUEST_WS_GUID;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_REQUEST_TIME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_REQUEST_REASON;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_ADJU_EMP_GUID;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_ADJU_EMP_NAME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_ADJU_WS_GUID;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_ADJU_STUS;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_ADJU_REMARK;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_APPR_PERN_GUID;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_APPR_PERN_NAME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColum_APPR_TIME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_APPR_STUS;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_APPR_REMARK;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_ADJU_WS_STUS;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_ADJU_TYPE;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_REQUEST_WS_SHIFT_NAME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_ADJU_WS_SHIFT_NAME;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroup2;
        private System.Windows.Forms.ToolStripMenuItem tsmi_GoToDay;
        private DevExpress.Utils.ToolTipController toolTipController1;
    }
}
