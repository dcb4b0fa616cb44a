namespace SCHEDULE
{
    partial class U_SHIFT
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
        /// 设计器支持所需的方法
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(U_SHIFT));
            this.dgv_all = new DevExpress.XtraGrid.GridControl();
            this.grdHeader = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumn_SHIFT_GUID = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_SHIFT_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_BEGIN_TIME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_END_TIME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_CITY_CODE = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_REMARK = new DevExpress.XtraGrid.Columns.GridColumn();
            this.repositoryItemImageComboBox1 = new DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox();
            this.contextMenuStrip2 = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.toolStripMenuItem1 = new System.Windows.Forms.ToolStripMenuItem();
            this.xtraTabPage3 = new DevExpress.XtraTab.XtraTabPage();
            this.gridLog = new DevExpress.XtraGrid.GridControl();
            this.gvLog = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.colOPER_CONTENT = new DevExpress.XtraGrid.Columns.GridColumn();
            this.rc_Main = new DevExpress.XtraBars.Ribbon.RibbonControl();
            this.il_small = new System.Windows.Forms.ImageList(this.components);
            this.bbi_Refresh = new DevExpress.XtraBars.BarButtonItem();
            this.bbi_Close = new DevExpress.XtraBars.BarButtonItem();
            this.bbi_Add = new DevExpress.XtraBars.BarButtonItem();
            this.bbi_Modify = new DevExpress.XtraBars.BarButtonItem();
            this.bbi_Delete = new DevExpress.XtraBars.BarButtonItem();
            this.bbi_Search = new DevExpress.XtraBars.BarButtonItem();
            this.bbi_Reset = new DevExpress.XtraBars.BarButtonItem();
            this.bbi_Condition_SHIFT_NAME = new DevExpress.XtraBars.BarEditItem();
            this.repositoryItemTextEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemTextEdit();
            this.bbi_Condition_BEGIN_TIME = new DevExpress.XtraBars.BarEditItem();
            this.repositoryItemTimeEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit();
            this.bbi_Condition_END_TIME = new DevExpress.XtraBars.BarEditItem();
            this.repositoryItemTimeEdit2 = new DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit();
            this.bbi_Condition_CITY = new DevExpress.XtraBars.BarEditItem();
            this.repositoryItemTextEdit2 = new DevExpress.XtraEditors.Repository.RepositoryItemTextEdit();
            this.barStaticItem1 = new DevExpress.XtraBars.BarStaticItem();
            this.ic_large = new DevExpress.Utils.ImageCollection(this.components);
            this.rp_Main = new DevExpress.XtraBars.Ribbon.RibbonPage();
            this.rpg_Common = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.rpg_Edit = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.rpg_Search = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.rpg_Condition = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.repositoryItemTimeEdit3 = new DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit();
            this.xtraTabPage1 = new DevExpress.XtraTab.XtraTabPage();
            this.txt_CITY = new DevExpress.XtraEditors.TextEdit();
            this.lbl_CITY = new DevExpress.XtraEditors.LabelControl();
            this.txt_END_TIME = new DevExpress.XtraEditors.TextEdit();
            this.lbl_END_TIME = new DevExpress.XtraEditors.LabelControl();
            this.txt_BEGIN_TIME = new DevExpress.XtraEditors.TextEdit();
            this.lbl_BEGIN_TIME = new DevExpress.XtraEditors.LabelControl();
            this.lbl_REMARK = new DevExpress.XtraEditors.LabelControl();
            this.txt_SHIFT_NAME = new DevExpress.XtraEditors.TextEdit();
            this.lbl_SHIFT_NAME = new DevExpress.XtraEditors.LabelControl();
            this.memo_REMARK = new DevExpress.XtraEditors.MemoEdit();
            this.SMI_COPY = new System.Windows.Forms.ToolStripMenuItem();
            this.contextMenuStrip1 = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.splitContainerControl2 = new DevExpress.XtraEditors.SplitContainerControl();
            this.xtraTabControl1 = new DevExpress.XtraTab.XtraTabControl();
            ((System.ComponentModel.ISupportInitialize)(this.dgv_all)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.grdHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemImageComboBox1)).BeginInit();
            this.contextMenuStrip2.SuspendLayout();
            this.xtraTabPage3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridLog)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvLog)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.rc_Main)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTimeEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTimeEdit2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ic_large)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTimeEdit3)).BeginInit();
            this.xtraTabPage1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.txt_CITY.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_END_TIME.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_BEGIN_TIME.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_SHIFT_NAME.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.memo_REMARK.Properties)).BeginInit();
            this.contextMenuStrip1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainerControl2)).BeginInit();
            this.splitContainerControl2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.xtraTabControl1)).BeginInit();
            this.xtraTabControl1.SuspendLayout();
            this.SuspendLayout();
            // 
            // dgv_all
            // 
            this.dgv_all.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv_all.Location = new System.Drawing.Point(0, 0);
            this.dgv_all.MainView = this.grdHeader;
            this.dgv_all.Name = "dgv_all";
            this.dgv_all.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.repositoryItemImageComboBox1});
            this.dgv_all.Size = new System.Drawing.Size(1223, 378);
            this.dgv_all.TabIndex = 0;
            this.dgv_all.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.grdHeader});
            this.dgv_all.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.dgv_all_MouseDoubleClick);
            this.dgv_all.MouseClick += new System.Windows.Forms.MouseEventHandler(this.dgv_all_MouseClick);
            // 
            // grdHeader
            // 
            this.grdHeader.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            this.grdHeader.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn_SHIFT_GUID,
            this.gridColumn_SHIFT_NAME,
            this.gridColumn_BEGIN_TIME,
            this.gridColumn_END_TIME,
            this.gridColumn_CITY_CODE,
            this.gridColumn_REMARK});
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
            this.grdHeader.SelectionChanged += new DevExpress.Data.SelectionChangedEventHandler(this.grdHeader_SelectionChanged);
            this.grdHeader.RowCellClick += new DevExpress.XtraGrid.Views.Grid.RowCellClickEventHandler(this.grdHeader_RowCellClick);
            // 
            // gridColumn_SHIFT_GUID
            // 
            this.gridColumn_SHIFT_GUID.Caption = "班次编号";
            this.gridColumn_SHIFT_GUID.FieldName = "SHIFT_GUID";
            this.gridColumn_SHIFT_GUID.Name = "gridColumn_SHIFT_GUID";
            // 
            // gridColumn_SHIFT_NAME
            // 
            this.gridColumn_SHIFT_NAME.Caption = "班次名称";
            this.gridColumn_SHIFT_NAME.FieldName = "SHIFT_NAME";
            this.gridColumn_SHIFT_NAME.MinWidth = 112;
            this.gridColumn_SHIFT_NAME.Name = "gridColumn_SHIFT_NAME";
            this.gridColumn_SHIFT_NAME.Visible = true;
            this.gridColumn_SHIFT_NAME.VisibleIndex = 0;
            this.gridColumn_SHIFT_NAME.Width = 112;
            // 
            // gridColumn_BEGIN_TIME
            // 
            this.gridColumn_BEGIN_TIME.Caption = "开始时间";
            this.gridColumn_BEGIN_TIME.DisplayFormat.FormatString = "HH:mm:ss";
            this.gridColumn_BEGIN_TIME.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime;
            this.gridColumn_BEGIN_TIME.FieldName = "BEGIN_TIME";
            this.gridColumn_BEGIN_TIME.MinWidth = 112;
            this.gridColumn_BEGIN_TIME.Name = "gridColumn_BEGIN_TIME";
            this.gridColumn_BEGIN_TIME.Visible = true;
            this.gridColumn_BEGIN_TIME.VisibleIndex = 1;
            this.gridColumn_BEGIN_TIME.Width = 112;
            // 
            // gridColumn_END_TIME
            // 
            this.gridColumn_END_TIME.Caption = "结束时间";
            this.gridColumn_END_TIME.DisplayFormat.FormatString = "HH:mm:ss";
            this.gridColumn_END_TIME.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime;
            this.gridColumn_END_TIME.FieldName = "END_TIME";
            this.gridColumn_END_TIME.MinWidth = 123;
            this.gridColumn_END_TIME.Name = "gridColumn_END_TIME";
            this.gridColumn_END_TIME.Visible = true;
            this.gridColumn_END_TIME.VisibleIndex = 2;
            this.gridColumn_END_TIME.Width = 123;
            // 
            // gridColumn_CITY_CODE
            // 
            this.gridColumn_CITY_CODE.Caption = "地区";
            this.gridColumn_CITY_CODE.FieldName = "CITY_CODE_STR";
            this.gridColumn_CITY_CODE.MinWidth = 127;
            this.gridColumn_CITY_CODE.Name = "gridColumn_CITY_CODE";
            this.gridColumn_CITY_CODE.Visible = true;
            this.gridColumn_CITY_CODE.VisibleIndex = 3;
            this.gridColumn_CITY_CODE.Width = 127;
            // 
            // gridColumn_REMARK
            // 
            this.gridColumn_REMARK.Caption = "备注";
            this.gridColumn_REMARK.FieldName = "REMARK";
            this.gridColumn_REMARK.MinWidth = 129;
            this.gridColumn_REMARK.Name = "gridColumn_REMARK";
            this.gridColumn_REMARK.Visible = true;
            this.gridColumn_REMARK.VisibleIndex = 4;
            this.gridColumn_REMARK.Width = 129;
            // 
            // repositoryItemImageComboBox1
            // 
            this.repositoryItemImageComboBox1.AutoHeight = false;
            this.repositoryItemImageComboBox1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.repositoryItemImageComboBox1.GlyphAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.repositoryItemImageComboBox1.Name = "repositoryItemImageComboBox1";
            // 
            // contextMenuStrip2
            // 
            this.contextMenuStrip2.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripMenuItem1});
            this.contextMenuStrip2.Name = "contextMenuStrip1";
            this.contextMenuStrip2.Size = new System.Drawing.Size(159, 26);
            // 
            // toolStripMenuItem1
            // 
            this.toolStripMenuItem1.Name = "toolStripMenuItem1";
            this.toolStripMenuItem1.Size = new System.Drawing.Size(158, 22);
            this.toolStripMenuItem1.Text = "复制单元格文本";
            // 
            // xtraTabPage3
            // 
            this.xtraTabPage3.Controls.Add(this.gridLog);
            this.xtraTabPage3.Name = "xtraTabPage3";
            this.xtraTabPage3.Size = new System.Drawing.Size(1216, 128);
            this.xtraTabPage3.Text = "操作日志";
            // 
            // gridLog
            // 
            this.gridLog.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gridLog.Location = new System.Drawing.Point(0, 0);
            this.gridLog.MainView = this.gvLog;
            this.gridLog.MenuManager = this.rc_Main;
            this.gridLog.Name = "gridLog";
            this.gridLog.Size = new System.Drawing.Size(1216, 128);
            this.gridLog.TabIndex = 1;
            this.gridLog.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvLog});
            // 
            // gvLog
            // 
            this.gvLog.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.colOPER_CONTENT});
            this.gvLog.GridControl = this.gridLog;
            this.gvLog.Name = "gvLog";
            this.gvLog.OptionsView.ShowGroupPanel = false;
            // 
            // colOPER_CONTENT
            // 
            this.colOPER_CONTENT.Caption = "操作内容";
            this.colOPER_CONTENT.FieldName = "OPER_CONTENT";
            this.colOPER_CONTENT.Name = "colOPER_CONTENT";
            this.colOPER_CONTENT.OptionsColumn.ReadOnly = true;
            this.colOPER_CONTENT.Visible = true;
            this.colOPER_CONTENT.VisibleIndex = 0;
            // 
            // rc_Main
            // 
            this.rc_Main.ApplicationButtonText = null;
            this.rc_Main.ExpandCollapseItem.Id = 0;
            this.rc_Main.ExpandCollapseItem.Name = "";
            this.rc_Main.ExpandCollapseItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText;
            this.rc_Main.Images = this.il_small;
            this.rc_Main.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
            this.rc_Main.ExpandCollapseItem,
            this.bbi_Refresh,
            this.bbi_Close,
            this.bbi_Add,
            this.bbi_Modify,
            this.bbi_Delete,
            this.bbi_Search,
            this.bbi_Reset,
            this.bbi_Condition_SHIFT_NAME,
            this.bbi_Condition_BEGIN_TIME,
            this.bbi_Condition_END_TIME,
            this.bbi_Condition_CITY,
            this.barStaticItem1});
            this.rc_Main.LargeImages = this.ic_large;
            this.rc_Main.Location = new System.Drawing.Point(0, 0);
            this.rc_Main.MaxItemId = 93;
            this.rc_Main.Name = "rc_Main";
            this.rc_Main.Pages.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPage[] {
            this.rp_Main});
            this.rc_Main.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.repositoryItemTextEdit1,
            this.repositoryItemTimeEdit1,
            this.repositoryItemTimeEdit2,
            this.repositoryItemTimeEdit3,
            this.repositoryItemTextEdit2});
            this.rc_Main.SelectedPage = this.rp_Main;
            this.rc_Main.Size = new System.Drawing.Size(1223, 119);
            this.rc_Main.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden;
            // 
            // il_small
            // 
            this.il_small.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("il_small.ImageStream")));
            this.il_small.TransparentColor = System.Drawing.Color.Transparent;
            this.il_small.Images.SetKeyName(0, "0-关闭15.png");
            this.il_small.Images.SetKeyName(1, "1-刷新15.png");
            this.il_small.Images.SetKeyName(2, "2-新增15.png");
            this.il_small.Images.SetKeyName(3, "3-修改15.png");
            this.il_small.Images.SetKeyName(4, "4-修改收货信息15.png");
            this.il_small.Images.SetKeyName(5, "5-作废15.png");
            this.il_small.Images.SetKeyName(6, "6-取消作废15.png");
            this.il_small.Images.SetKeyName(7, "7-合并15.png");
            this.il_small.Images.SetKeyName(8, "8-取消合并15.png");
            this.il_small.Images.SetKeyName(9, "9-拆分15.png");
            this.il_small.Images.SetKeyName(10, "10-取消拆分15.png");
            this.il_small.Images.SetKeyName(11, "11-下载15.png");
            this.il_small.Images.SetKeyName(12, "12-客审15.png");
            this.il_small.Images.SetKeyName(13, "13-取消客审15.png");
            this.il_small.Images.SetKeyName(14, "14-财审15.png");
            this.il_small.Images.SetKeyName(15, "15-终结15.png");
            this.il_small.Images.SetKeyName(16, "16-单据15.png");
            this.il_small.Images.SetKeyName(17, "17-转售后事件15.png");
            this.il_small.Images.SetKeyName(18, "18-转入问题单15.png");
            this.il_small.Images.SetKeyName(19, "19-转出问题单15.png");
            this.il_small.Images.SetKeyName(20, "20-搜索15.png");
            this.il_small.Images.SetKeyName(21, "21-重置15.png");
            this.il_small.Images.SetKeyName(22, "22-已完成15.png");
            this.il_small.Images.SetKeyName(23, "23-已归档15.png");
            this.il_small.Images.SetKeyName(24, "24-已废弃15.png");
            // 
            // bbi_Refresh
            // 
            this.bbi_Refresh.Caption = "刷新";
            this.bbi_Refresh.Id = 1;
            this.bbi_Refresh.LargeImageIndex = 1;
            this.bbi_Refresh.Name = "bbi_Refresh";
            this.bbi_Refresh.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbi_Refresh_ItemClick);
            // 
            // bbi_Close
            // 
            this.bbi_Close.Caption = "关闭";
            this.bbi_Close.Id = 2;
            this.bbi_Close.LargeImageIndex = 0;
            this.bbi_Close.Name = "bbi_Close";
            this.bbi_Close.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbi_Close_ItemClick);
            // 
            // bbi_Add
            // 
            this.bbi_Add.Caption = "新增";
            this.bbi_Add.Id = 5;
            this.bbi_Add.LargeImageIndex = 2;
            this.bbi_Add.Name = "bbi_Add";
            this.bbi_Add.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbi_Add_ItemClick);
            // 
            // bbi_Modify
            // 
            this.bbi_Modify.Caption = "修改";
            this.bbi_Modify.Id = 6;
            this.bbi_Modify.LargeImageIndex = 3;
            this.bbi_Modify.Name = "bbi_Modify";
            this.bbi_Modify.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbi_Modify_ItemClick);
            // 
            // bbi_Delete
            // 
            this.bbi_Delete.Caption = "删除";
            this.bbi_Delete.Id = 7;
            this.bbi_Delete.LargeImageIndex = 5;
            this.bbi_Delete.Name = "bbi_Delete";
            this.bbi_Delete.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbi_Delete_ItemClick);
            // 
            // bbi_Search
            // 
            this.bbi_Search.Caption = "查询";
            this.bbi_Search.Id = 84;
            this.bbi_Search.LargeImageIndex = 20;
            this.bbi_Search.Name = "bbi_Search";
            this.bbi_Search.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbi_Search_ItemClick);
            // 
            // bbi_Reset
            // 
            this.bbi_Reset.Caption = "重置";
            this.bbi_Reset.Id = 85;
            this.bbi_Reset.LargeImageIndex = 21;
            this.bbi_Reset.Name = "bbi_Reset";
            this.bbi_Reset.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbi_Reset_ItemClick);
            // 
            // bbi_Condition_SHIFT_NAME
            // 
            this.bbi_Condition_SHIFT_NAME.Caption = "班次名称";
            this.bbi_Condition_SHIFT_NAME.Edit = this.repositoryItemTextEdit1;
            this.bbi_Condition_SHIFT_NAME.Id = 87;
            this.bbi_Condition_SHIFT_NAME.Name = "bbi_Condition_SHIFT_NAME";
            this.bbi_Condition_SHIFT_NAME.Width = 150;
            // 
            // repositoryItemTextEdit1
            // 
            this.repositoryItemTextEdit1.AutoHeight = false;
            this.repositoryItemTextEdit1.Name = "repositoryItemTextEdit1";
            // 
            // bbi_Condition_BEGIN_TIME
            // 
            this.bbi_Condition_BEGIN_TIME.Caption = "开始时间";
            this.bbi_Condition_BEGIN_TIME.Edit = this.repositoryItemTimeEdit1;
            this.bbi_Condition_BEGIN_TIME.Id = 88;
            this.bbi_Condition_BEGIN_TIME.Name = "bbi_Condition_BEGIN_TIME";
            this.bbi_Condition_BEGIN_TIME.Width = 150;
            // 
            // repositoryItemTimeEdit1
            // 
            this.repositoryItemTimeEdit1.AutoHeight = false;
            this.repositoryItemTimeEdit1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.repositoryItemTimeEdit1.Name = "repositoryItemTimeEdit1";
            // 
            // bbi_Condition_END_TIME
            // 
            this.bbi_Condition_END_TIME.Caption = "结束时间";
            this.bbi_Condition_END_TIME.Edit = this.repositoryItemTimeEdit2;
            this.bbi_Condition_END_TIME.Id = 89;
            this.bbi_Condition_END_TIME.Name = "bbi_Condition_END_TIME";
            this.bbi_Condition_END_TIME.Width = 150;
            // 
            // repositoryItemTimeEdit2
            // 
            this.repositoryItemTimeEdit2.AutoHeight = false;
            this.repositoryItemTimeEdit2.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.repositoryItemTimeEdit2.Name = "repositoryItemTimeEdit2";
            // 
            // bbi_Condition_CITY
            // 
            this.bbi_Condition_CITY.Caption = "地区";
            this.bbi_Condition_CITY.Edit = this.repositoryItemTextEdit2;
            this.bbi_Condition_CITY.Id = 91;
            this.bbi_Condition_CITY.Name = "bbi_Condition_CITY";
            this.bbi_Condition_CITY.Width = 150;
            // 
            // repositoryItemTextEdit2
            // 
            this.repositoryItemTextEdit2.AutoHeight = false;
            this.repositoryItemTextEdit2.Name = "repositoryItemTextEdit2";
            // 
            // barStaticItem1
            // 
            this.barStaticItem1.Id = 92;
            this.barStaticItem1.Name = "barStaticItem1";
            this.barStaticItem1.TextAlignment = System.Drawing.StringAlignment.Near;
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
            // 
            // rp_Main
            // 
            this.rp_Main.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] {
            this.rpg_Common,
            this.rpg_Edit,
            this.rpg_Search,
            this.rpg_Condition});
            this.rp_Main.Name = "rp_Main";
            this.rp_Main.Text = "操作";
            // 
            // rpg_Common
            // 
            this.rpg_Common.ItemLinks.Add(this.bbi_Close);
            this.rpg_Common.ItemLinks.Add(this.bbi_Refresh);
            this.rpg_Common.Name = "rpg_Common";
            this.rpg_Common.ShowCaptionButton = false;
            this.rpg_Common.Text = "常用";
            // 
            // rpg_Edit
            // 
            this.rpg_Edit.ItemLinks.Add(this.bbi_Add);
            this.rpg_Edit.ItemLinks.Add(this.bbi_Modify);
            this.rpg_Edit.ItemLinks.Add(this.bbi_Delete);
            this.rpg_Edit.Name = "rpg_Edit";
            this.rpg_Edit.ShowCaptionButton = false;
            this.rpg_Edit.Text = "编辑";
            // 
            // rpg_Search
            // 
            this.rpg_Search.ItemLinks.Add(this.bbi_Search);
            this.rpg_Search.ItemLinks.Add(this.bbi_Reset);
            this.rpg_Search.Name = "rpg_Search";
            this.rpg_Search.ShowCaptionButton = false;
            this.rpg_Search.Text = "搜索";
            // 
            // rpg_Condition
            // 
            this.rpg_Condition.ItemLinks.Add(this.bbi_Condition_SHIFT_NAME);
            this.rpg_Condition.ItemLinks.Add(this.bbi_Condition_BEGIN_TIME);
            this.rpg_Condition.ItemLinks.Add(this.bbi_Condition_END_TIME);
            this.rpg_Condition.ItemLinks.Add(this.bbi_Condition_CITY);
            this.rpg_Condition.ItemLinks.Add(this.barStaticItem1);
            this.rpg_Condition.ItemLinks.Add(this.barStaticItem1);
            this.rpg_Condition.Name = "rpg_Condition";
            this.rpg_Condition.ShowCaptionButton = false;
            this.rpg_Condition.Text = "条件";
            // 
            // repositoryItemTimeEdit3
            // 
            this.repositoryItemTimeEdit3.AutoHeight = false;
            this.repositoryItemTimeEdit3.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.repositoryItemTimeEdit3.Name = "repositoryItemTimeEdit3";
            // 
            // xtraTabPage1
            // 
            this.xtraTabPage1.Controls.Add(this.txt_CITY);
            this.xtraTabPage1.Controls.Add(this.lbl_CITY);
            this.xtraTabPage1.Controls.Add(this.txt_END_TIME);
            this.xtraTabPage1.Controls.Add(this.lbl_END_TIME);
            this.xtraTabPage1.Controls.Add(this.txt_BEGIN_TIME);
            this.xtraTabPage1.Controls.Add(this.lbl_BEGIN_TIME);
            this.xtraTabPage1.Controls.Add(this.lbl_REMARK);
            this.xtraTabPage1.Controls.Add(this.txt_SHIFT_NAME);
            this.xtraTabPage1.Controls.Add(this.lbl_SHIFT_NAME);
            this.xtraTabPage1.Controls.Add(this.memo_REMARK);
            this.xtraTabPage1.Name = "xtraTabPage1";
            this.xtraTabPage1.Size = new System.Drawing.Size(1216, 128);
            this.xtraTabPage1.Text = "基本信息";
            // 
            // txt_CITY
            // 
            this.txt_CITY.Location = new System.Drawing.Point(159, 49);
            this.txt_CITY.Name = "txt_CITY";
            this.txt_CITY.Properties.ReadOnly = true;
            this.txt_CITY.Size = new System.Drawing.Size(200, 21);
            this.txt_CITY.TabIndex = 7;
            // 
            // lbl_CITY
            // 
            this.lbl_CITY.Location = new System.Drawing.Point(122, 52);
            this.lbl_CITY.Name = "lbl_CITY";
            this.lbl_CITY.Size = new System.Drawing.Size(28, 14);
            this.lbl_CITY.TabIndex = 6;
            this.lbl_CITY.Text = "地区:";
            // 
            // txt_END_TIME
            // 
            this.txt_END_TIME.Location = new System.Drawing.Point(707, 25);
            this.txt_END_TIME.Name = "txt_END_TIME";
            this.txt_END_TIME.Properties.ReadOnly = true;
            this.txt_END_TIME.Size = new System.Drawing.Size(200, 21);
            this.txt_END_TIME.TabIndex = 5;
            // 
            // lbl_END_TIME
            // 
            this.lbl_END_TIME.Location = new System.Drawing.Point(646, 28);
            this.lbl_END_TIME.Name = "lbl_END_TIME";
            this.lbl_END_TIME.Size = new System.Drawing.Size(52, 14);
            this.lbl_END_TIME.TabIndex = 4;
            this.lbl_END_TIME.Text = "结束时间:";
            // 
            // txt_BEGIN_TIME
            // 
            this.txt_BEGIN_TIME.Location = new System.Drawing.Point(433, 25);
            this.txt_BEGIN_TIME.Name = "txt_BEGIN_TIME";
            this.txt_BEGIN_TIME.Properties.ReadOnly = true;
            this.txt_BEGIN_TIME.Size = new System.Drawing.Size(200, 21);
            this.txt_BEGIN_TIME.TabIndex = 3;
            // 
            // lbl_BEGIN_TIME
            // 
            this.lbl_BEGIN_TIME.Location = new System.Drawing.Point(372, 28);
            this.lbl_BEGIN_TIME.Name = "lbl_BEGIN_TIME";
            this.lbl_BEGIN_TIME.Size = new System.Drawing.Size(52, 14);
            this.lbl_BEGIN_TIME.TabIndex = 2;
            this.lbl_BEGIN_TIME.Text = "开始时间:";
            // 
            // lbl_REMARK
            // 
            this.lbl_REMARK.Location = new System.Drawing.Point(396, 52);
            this.lbl_REMARK.Name = "lbl_REMARK";
            this.lbl_REMARK.Size = new System.Drawing.Size(28, 14);
            this.lbl_REMARK.TabIndex = 8;
            this.lbl_REMARK.Text = "备注:";
            // 
            // txt_SHIFT_NAME
            // 
            this.txt_SHIFT_NAME.Location = new System.Drawing.Point(159, 25);
            this.txt_SHIFT_NAME.Name = "txt_SHIFT_NAME";
            this.txt_SHIFT_NAME.Properties.ReadOnly = true;
            this.txt_SHIFT_NAME.Size = new System.Drawing.Size(200, 21);
            this.txt_SHIFT_NAME.TabIndex = 1;
            // 
            // lbl_SHIFT_NAME
            // 
            this.lbl_SHIFT_NAME.Location = new System.Drawing.Point(98, 28);
            this.lbl_SHIFT_NAME.Name = "lbl_SHIFT_NAME";
            this.lbl_SHIFT_NAME.Size = new System.Drawing.Size(52, 14);
            this.lbl_SHIFT_NAME.TabIndex = 0;
            this.lbl_SHIFT_NAME.Text = "班次名称:";
            // 
            // memo_REMARK
            // 
            this.memo_REMARK.Location = new System.Drawing.Point(433, 49);
            this.memo_REMARK.Name = "memo_REMARK";
            this.memo_REMARK.Properties.ReadOnly = true;
            this.memo_REMARK.Size = new System.Drawing.Size(473, 47);
            this.memo_REMARK.TabIndex = 9;
            // 
            // SMI_COPY
            // 
            this.SMI_COPY.Name = "SMI_COPY";
            this.SMI_COPY.Size = new System.Drawing.Size(158, 22);
            this.SMI_COPY.Text = "复制单元格文本";
            this.SMI_COPY.Click += new System.EventHandler(this.SMI_COPY_Click);
            // 
            // contextMenuStrip1
            // 
            this.contextMenuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.SMI_COPY});
            this.contextMenuStrip1.Name = "contextMenuStrip1";
            this.contextMenuStrip1.Size = new System.Drawing.Size(159, 26);
            // 
            // splitContainerControl2
            // 
            this.splitContainerControl2.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2;
            this.splitContainerControl2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainerControl2.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.Panel2;
            this.splitContainerControl2.Horizontal = false;
            this.splitContainerControl2.Location = new System.Drawing.Point(0, 119);
            this.splitContainerControl2.Name = "splitContainerControl2";
            this.splitContainerControl2.Panel1.Controls.Add(this.dgv_all);
            this.splitContainerControl2.Panel1.Text = "Panel1";
            this.splitContainerControl2.Panel2.Controls.Add(this.xtraTabControl1);
            this.splitContainerControl2.Panel2.Text = "Panel2";
            this.splitContainerControl2.Size = new System.Drawing.Size(1223, 542);
            this.splitContainerControl2.SplitterPosition = 158;
            this.splitContainerControl2.TabIndex = 83;
            this.splitContainerControl2.Text = "splitContainerControl2";
            // 
            // xtraTabControl1
            // 
            this.xtraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.xtraTabControl1.Location = new System.Drawing.Point(0, 0);
            this.xtraTabControl1.Name = "xtraTabControl1";
            this.xtraTabControl1.SelectedTabPage = this.xtraTabPage1;
            this.xtraTabControl1.Size = new System.Drawing.Size(1223, 158);
            this.xtraTabControl1.TabIndex = 0;
            this.xtraTabControl1.TabPages.AddRange(new DevExpress.XtraTab.XtraTabPage[] {
            this.xtraTabPage1,
            this.xtraTabPage3});
            // 
            // U_SHIFT
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.splitContainerControl2);
            this.Controls.Add(this.rc_Main);
            this.Name = "U_SHIFT";
            this.Size = new System.Drawing.Size(1223, 661);
            this.Load += new System.EventHandler(this.U_SHIFT_Load);
            ((System.ComponentModel.ISupportInitialize)(this.dgv_all)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.grdHeader)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemImageComboBox1)).EndInit();
            this.contextMenuStrip2.ResumeLayout(false);
            this.xtraTabPage3.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.gridLog)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvLog)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.rc_Main)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTimeEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTimeEdit2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.ic_large)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTimeEdit3)).EndInit();
            this.xtraTabPage1.ResumeLayout(false);
            this.xtraTabPage1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.txt_CITY.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_END_TIME.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_BEGIN_TIME.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_SHIFT_NAME.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.memo_REMARK.Properties)).EndInit();
            this.contextMenuStrip1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainerControl2)).EndInit();
            this.splitContainerControl2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.xtraTabControl1)).EndInit();
            this.xtraTabControl1.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private DevExpress.XtraGrid.GridControl dgv_all;
        private DevExpress.XtraGrid.Views.Grid.GridView grdHeader;
        private DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox repositoryItemImageComboBox1;
        private System.Windows.Forms.ContextMenuStrip contextMenuStrip2;
        private System.Windows.Forms.ToolStripMenuItem toolStripMenuItem1;
        private DevExpress.XtraTab.XtraTabPage xtraTabPage3;
        private DevExpress.XtraGrid.GridControl gridLog;
        private DevExpress.XtraGrid.Views.Grid.GridView gvLog;
        private DevExpress.XtraGrid.Columns.GridColumn colOPER_CONTENT;
        private DevExpress.XtraBars.Ribbon.RibbonControl rc_Main;
        private System.Windows.Forms.ImageList il_small;
        private DevExpress.XtraBars.BarButtonItem bbi_Refresh;
        private DevExpress.XtraBars.BarButtonItem bbi_Close;
        private DevExpress.XtraBars.BarButtonItem bbi_Add;
        private DevExpress.XtraBars.BarButtonItem bbi_Modify;
        private DevExpress.XtraBars.BarButtonItem bbi_Delete;
        private DevExpress.Utils.ImageCollection ic_large;
        private DevExpress.XtraBars.Ribbon.RibbonPage rp_Main;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup rpg_Common;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup rpg_Edit;
        private DevExpress.XtraTab.XtraTabPage xtraTabPage1;
        private DevExpress.XtraEditors.LabelControl lbl_REMARK;
        private DevExpress.XtraEditors.TextEdit txt_SHIFT_NAME;
        private DevExpress.XtraEditors.LabelControl lbl_SHIFT_NAME;
        private DevExpress.XtraEditors.MemoEdit memo_REMARK;
        private System.Windows.Forms.ToolStripMenuItem SMI_COPY;
        private System.Windows.Forms.ContextMenuStrip contextMenuStrip1;
        private DevExpress.XtraEditors.SplitContainerControl splitContainerControl2;
        private DevExpress.XtraTab.XtraTabControl xtraTabControl1;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_SHIFT_GUID;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_SHIFT_NAME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_REMARK;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_BEGIN_TIME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_END_TIME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_CITY_CODE;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup rpg_Condition;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup rpg_Search;
        private DevExpress.XtraBars.BarButtonItem bbi_Search;
        private DevExpress.XtraBars.BarButtonItem bbi_Reset;
        private DevExpress.XtraBars.BarEditItem bbi_Condition_SHIFT_NAME;
        private DevExpress.XtraEditors.Repository.RepositoryItemTextEdit repositoryItemTextEdit1;
        private DevExpress.XtraBars.BarEditItem bbi_Condition_BEGIN_TIME;
        private DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit repositoryItemTimeEdit1;
        private DevExpress.XtraBars.BarEditItem bbi_Condition_END_TIME;
        private DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit repositoryItemTimeEdit2;
        private DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit repositoryItemTimeEdit3;
        private DevExpress.XtraBars.BarEditItem bbi_Condition_CITY;
        private DevExpress.XtraEditors.Repository.RepositoryItemTextEdit repositoryItemTextEdit2;
        private DevExpress.XtraEditors.TextEdit txt_BEGIN_TIME;
        private DevExpress.XtraEditors.LabelControl lbl_BEGIN_TIME;
        private DevExpress.XtraEditors.TextEdit txt_END_TIME;
        private DevExpress.XtraEditors.LabelControl lbl_END_TIME;
        private DevExpress.XtraEditors.TextEdit txt_CITY;
        private DevExpress.XtraEditors.LabelControl lbl_CITY;
        private DevExpress.XtraBars.BarStaticItem barStaticItem1;
    }
}
