using DevExpress.XtraBars;
using System;
using System.Windows.Forms;
using System.Data.SqlClient;
using System.Drawing;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Card;
using DevExpress.XtraGrid.Views.Grid;
using System.Collections.Generic;
using DevExpress.XtraEditors;
using System.Resources;





namespace SCHEDULE
{
    public partial class U_SCHEDULES
    {
        private DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox repositoryItemImageComboBox1;
        private DevExpress.XtraGrid.GridControl dgv_all;
        private DevExpress.XtraGrid.Views.Grid.GridView grdHeader;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn1;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn2;
        private DevExpress.XtraEditors.SimpleButton btn_first;
        private DevExpress.XtraEditors.SimpleButton btn_previous;
        private FlowLayoutPanel flp_pageview;
        private DevExpress.XtraEditors.SimpleButton btn_next;
        private DevExpress.XtraEditors.SimpleButton btn_last;
        private DevExpress.XtraEditors.SimpleButton btn_all;
        private DevExpress.XtraEditors.LabelControl lbl_pagecount;
        private DevExpress.XtraEditors.TextEdit txt_pagecurrent;
        private DevExpress.XtraEditors.LabelControl labelControl3;
        private DevExpress.XtraEditors.SimpleButton btn_ok;
        private System.ComponentModel.IContainer components = null;
        /// <summary> 
        /// 当前页数
        /// </summary>
        public int m_PageCurrent = 0;
        /// <summary> 
        /// 总共页数
        /// </summary>
        public int m_PageCount = 0;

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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(U_SCHEDULES));
            this.repositoryItemImageComboBox1 = new DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox();
            this.dgv_all = new DevExpress.XtraGrid.GridControl();
            this.grdHeader = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumn3 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn1 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn4 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn2 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.btn_first = new DevExpress.XtraEditors.SimpleButton();
            this.btn_previous = new DevExpress.XtraEditors.SimpleButton();
            this.flp_pageview = new System.Windows.Forms.FlowLayoutPanel();
            this.btn_next = new DevExpress.XtraEditors.SimpleButton();
            this.btn_last = new DevExpress.XtraEditors.SimpleButton();
            this.btn_all = new DevExpress.XtraEditors.SimpleButton();
            this.lbl_pagecount = new DevExpress.XtraEditors.LabelControl();
            this.txt_pagecurrent = new DevExpress.XtraEditors.TextEdit();
            this.labelControl3 = new DevExpress.XtraEditors.LabelControl();
            this.btn_ok = new DevExpress.XtraEditors.SimpleButton();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.SMI_EXP_SAMPLE_DETAILS = new System.Windows.Forms.ToolStripMenuItem();
            this.SMI_COPY = new System.Windows.Forms.ToolStripMenuItem();
            this.SMI_EXP_SAMPLE = new System.Windows.Forms.ToolStripMenuItem();
            this.contextMenuStrip2 = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.SMI_EXP = new System.Windows.Forms.ToolStripMenuItem();
            this.gridColumn16 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn18 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn19 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.panelControl1 = new DevExpress.XtraEditors.PanelControl();
            this.flowLayoutPanel1 = new System.Windows.Forms.FlowLayoutPanel();
            this.labelControl1 = new DevExpress.XtraEditors.LabelControl();
            this.num_pagerowcount = new DevExpress.XtraEditors.SpinEdit();
            this.xtraTabPage1 = new DevExpress.XtraTab.XtraTabPage();
            this.gcWs = new DevExpress.XtraGrid.GridControl();
            this.gvWs = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumn_Date = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_Rest = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_Week = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_Classes = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn7 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn8 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn9 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn10 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.splitContainerControl1 = new DevExpress.XtraEditors.SplitContainerControl();
            this.panelControl3 = new DevExpress.XtraEditors.PanelControl();
            this.xtraTabControl1 = new DevExpress.XtraTab.XtraTabControl();
            this.barButtonItem1 = new DevExpress.XtraBars.BarButtonItem();
            this.ribbonPageGroup1 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.btn_ref = new DevExpress.XtraBars.BarButtonItem();
            this.ribbonPage1 = new DevExpress.XtraBars.Ribbon.RibbonPage();
            this.grp_edit = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.btn_upd = new DevExpress.XtraBars.BarButtonItem();
            this.ribbonPageGroup5 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.btn_qry = new DevExpress.XtraBars.BarButtonItem();
            this.btn_reset = new DevExpress.XtraBars.BarButtonItem();
            this.btn_end = new DevExpress.XtraBars.BarButtonItem();
            this.ic_large = new DevExpress.Utils.ImageCollection(this.components);
            this.btn_appr = new DevExpress.XtraBars.BarButtonItem();
            this.rbc_menu = new DevExpress.XtraBars.Ribbon.RibbonControl();
            this.barButtonItem2 = new DevExpress.XtraBars.BarButtonItem();
            this.ribbonPageGroup3 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.btn_add = new DevExpress.XtraBars.BarButtonItem();
            this.btn_close = new DevExpress.XtraBars.BarButtonItem();
            this.barButtonItem5 = new DevExpress.XtraBars.BarButtonItem();
            this.btn_mu_add = new DevExpress.XtraBars.BarButtonItem();
            this.ribbonPageGroup4 = new DevExpress.XtraBars.Ribbon.RibbonPageGroup();
            this.iedit_year = new DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit();
            this.repositoryItemGridLookUpEdit1View = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.iedit_week = new DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit();
            this.repositoryItemGridLookUpEdit2View = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumn6 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn5 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.edit_project = new DevExpress.XtraBars.BarEditItem();
            this.iedit_project = new DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit();
            this.gridView1 = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumn11 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.btn_del = new DevExpress.XtraBars.BarButtonItem();
            this.edit_y = new DevExpress.XtraBars.BarEditItem();
            this.iedit_y = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            this.edit_w = new DevExpress.XtraBars.BarEditItem();
            this.iedit_w = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemImageComboBox1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgv_all)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.grdHeader)).BeginInit();
            this.flp_pageview.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.txt_pagecurrent.Properties)).BeginInit();
            this.contextMenuStrip2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.panelControl1)).BeginInit();
            this.panelControl1.SuspendLayout();
            this.flowLayoutPanel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.num_pagerowcount.Properties)).BeginInit();
            this.xtraTabPage1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gcWs)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvWs)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainerControl1)).BeginInit();
            this.splitContainerControl1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.panelControl3)).BeginInit();
            this.panelControl3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.xtraTabControl1)).BeginInit();
            this.xtraTabControl1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.iedit_project)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridView1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.iedit_y)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.iedit_w)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.iedit_week)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemGridLookUpEdit2View)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.iedit_year)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemGridLookUpEdit1View)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ic_large)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.rbc_menu)).BeginInit();
            this.SuspendLayout();
            // 
            // repositoryItemImageComboBox1
            // 
            this.repositoryItemImageComboBox1.AutoHeight = false;
            this.repositoryItemImageComboBox1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.repositoryItemImageComboBox1.GlyphAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.repositoryItemImageComboBox1.Name = "repositoryItemImageComboBox1";
            // 
            // dgv_all
            // 
            this.dgv_all.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv_all.Location = new System.Drawing.Point(0, 0);
            this.dgv_all.MainView = this.grdHeader;
            this.dgv_all.Name = "dgv_all";
            this.dgv_all.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.repositoryItemImageComboBox1});
            this.dgv_all.Size = new System.Drawing.Size(1223, 147);
            this.dgv_all.TabIndex = 4;
            this.dgv_all.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.grdHeader});
            this.dgv_all.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.dgv_all_MouseDoubleClick);
            // 
            // grdHeader
            // 
            this.grdHeader.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            this.grdHeader.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn3,
            this.gridColumn1,
            this.gridColumn4,
            this.gridColumn2});
            this.grdHeader.CustomizationFormBounds = new System.Drawing.Rectangle(679, 381, 208, 177);
            this.grdHeader.GridControl = this.dgv_all;
            this.grdHeader.Name = "grdHeader";
            this.grdHeader.OptionsBehavior.Editable = false;
            this.grdHeader.OptionsView.ColumnAutoWidth = false;
            this.grdHeader.OptionsView.ShowAutoFilterRow = true;
            this.grdHeader.OptionsView.ShowGroupPanel = false;
            this.grdHeader.FocusedRowChanged += new DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventHandler(this.grdHeader_FocusedRowChanged);
            // 
            // gridColumn3
            // 
            this.gridColumn3.Caption = "年";
            this.gridColumn3.FieldName = "year";
            this.gridColumn3.MinWidth = 126;
            this.gridColumn3.Name = "gridColumn3";
            this.gridColumn3.Visible = true;
            this.gridColumn3.VisibleIndex = 0;
            this.gridColumn3.Width = 126;
            // 
            // gridColumn1
            // 
            this.gridColumn1.Caption = "周次";
            this.gridColumn1.FieldName = "WEEK_NUM";
            this.gridColumn1.MinWidth = 128;
            this.gridColumn1.Name = "gridColumn1";
            this.gridColumn1.Visible = true;
            this.gridColumn1.VisibleIndex = 1;
            this.gridColumn1.Width = 128;
            // 
            // gridColumn4
            // 
            this.gridColumn4.Caption = "时间";
            this.gridColumn4.FieldName = "date";
            this.gridColumn4.MinWidth = 220;
            this.gridColumn4.Name = "gridColumn4";
            this.gridColumn4.Visible = true;
            this.gridColumn4.VisibleIndex = 2;
            this.gridColumn4.Width = 220;
            // 
            // gridColumn2
            // 
            this.gridColumn2.Caption = "项目组名称";
            this.gridColumn2.FieldName = "PROJECT_NAME";
            this.gridColumn2.MinWidth = 327;
            this.gridColumn2.Name = "gridColumn2";
            this.gridColumn2.Visible = true;
            this.gridColumn2.VisibleIndex = 3;
            this.gridColumn2.Width = 327;
            // 
            // btn_first
            // 
            this.btn_first.Enabled = false;
            this.btn_first.Location = new System.Drawing.Point(3, 3);
            this.btn_first.Name = "btn_first";
            this.btn_first.Size = new System.Drawing.Size(60, 20);
            this.btn_first.TabIndex = 0;
            this.btn_first.Text = "最前页";
            this.btn_first.Click += new System.EventHandler(this.btn_first_Click);
            // 
            // btn_previous
            // 
            this.btn_previous.Enabled = false;
            this.btn_previous.Location = new System.Drawing.Point(69, 3);
            this.btn_previous.Name = "btn_previous";
            this.btn_previous.Size = new System.Drawing.Size(60, 20);
            this.btn_previous.TabIndex = 1;
            this.btn_previous.Text = "上一页";
            this.btn_previous.Click += new System.EventHandler(this.btn_previous_Click);
            // 
            // flp_pageview
            // 
            this.flp_pageview.Controls.Add(this.btn_first);
            this.flp_pageview.Controls.Add(this.btn_previous);
            this.flp_pageview.Controls.Add(this.btn_next);
            this.flp_pageview.Controls.Add(this.btn_last);
            this.flp_pageview.Controls.Add(this.btn_all);
            this.flp_pageview.Controls.Add(this.lbl_pagecount);
            this.flp_pageview.Controls.Add(this.txt_pagecurrent);
            this.flp_pageview.Controls.Add(this.labelControl3);
            this.flp_pageview.Controls.Add(this.btn_ok);
            this.flp_pageview.Dock = System.Windows.Forms.DockStyle.Fill;
            this.flp_pageview.Enabled = false;
            this.flp_pageview.Location = new System.Drawing.Point(2, 2);
            this.flp_pageview.Name = "flp_pageview";
            this.flp_pageview.Size = new System.Drawing.Size(1040, 26);
            this.flp_pageview.TabIndex = 23;
            // 
            // btn_next
            // 
            this.btn_next.Enabled = false;
            this.btn_next.Location = new System.Drawing.Point(135, 3);
            this.btn_next.Name = "btn_next";
            this.btn_next.Size = new System.Drawing.Size(60, 20);
            this.btn_next.TabIndex = 2;
            this.btn_next.Text = "下一页";
            this.btn_next.Click += new System.EventHandler(this.btn_next_Click);
            // 
            // btn_last
            // 
            this.btn_last.Enabled = false;
            this.btn_last.Location = new System.Drawing.Point(201, 3);
            this.btn_last.Name = "btn_last";
            this.btn_last.Size = new System.Drawing.Size(60, 20);
            this.btn_last.TabIndex = 3;
            this.btn_last.Text = "最后页";
            this.btn_last.Click += new System.EventHandler(this.btn_last_Click);
            // 
            // btn_all
            // 
            this.btn_all.Enabled = false;
            this.btn_all.Location = new System.Drawing.Point(267, 3);
            this.btn_all.Name = "btn_all";
            this.btn_all.Size = new System.Drawing.Size(60, 20);
            this.btn_all.TabIndex = 4;
            this.btn_all.Text = "全部页";
            this.btn_all.Click += new System.EventHandler(this.btn_all_Click);
            // 
            // lbl_pagecount
            // 
            this.lbl_pagecount.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lbl_pagecount.Appearance.Options.UseFont = true;
            this.lbl_pagecount.Location = new System.Drawing.Point(335, 5);
            this.lbl_pagecount.Margin = new System.Windows.Forms.Padding(5);
            this.lbl_pagecount.Name = "lbl_pagecount";
            this.lbl_pagecount.Size = new System.Drawing.Size(71, 14);
            this.lbl_pagecount.TabIndex = 5;
            this.lbl_pagecount.Text = "共0页 显示第";
            // 
            // txt_pagecurrent
            // 
            this.txt_pagecurrent.Enabled = false;
            this.txt_pagecurrent.Location = new System.Drawing.Point(414, 3);
            this.txt_pagecurrent.Name = "txt_pagecurrent";
            this.txt_pagecurrent.Properties.Mask.EditMask = "[0-9]{1,6}";
            this.txt_pagecurrent.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx;
            this.txt_pagecurrent.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.txt_pagecurrent.Size = new System.Drawing.Size(50, 21);
            this.txt_pagecurrent.TabIndex = 5;
            // 
            // labelControl3
            // 
            this.labelControl3.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelControl3.Appearance.Options.UseFont = true;
            this.labelControl3.Location = new System.Drawing.Point(472, 5);
            this.labelControl3.Margin = new System.Windows.Forms.Padding(5);
            this.labelControl3.Name = "labelControl3";
            this.labelControl3.Size = new System.Drawing.Size(12, 14);
            this.labelControl3.TabIndex = 22;
            this.labelControl3.Text = "页";
            // 
            // btn_ok
            // 
            this.btn_ok.Enabled = false;
            this.btn_ok.Location = new System.Drawing.Point(492, 3);
            this.btn_ok.Name = "btn_ok";
            this.btn_ok.Size = new System.Drawing.Size(60, 20);
            this.btn_ok.TabIndex = 6;
            this.btn_ok.Text = "确定";
            this.btn_ok.Click += new System.EventHandler(this.btn_ok_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(151, 6);
            // 
            // SMI_EXP_SAMPLE_DETAILS
            // 
            this.SMI_EXP_SAMPLE_DETAILS.Name = "SMI_EXP_SAMPLE_DETAILS";
            this.SMI_EXP_SAMPLE_DETAILS.Size = new System.Drawing.Size(130, 22);
            this.SMI_EXP_SAMPLE_DETAILS.Text = "样品单明细";
            // 
            // SMI_COPY
            // 
            this.SMI_COPY.Name = "SMI_COPY";
            this.SMI_COPY.Size = new System.Drawing.Size(154, 22);
            this.SMI_COPY.Text = "复制单元格文本";
            // 
            // SMI_EXP_SAMPLE
            // 
            this.SMI_EXP_SAMPLE.Name = "SMI_EXP_SAMPLE";
            this.SMI_EXP_SAMPLE.Size = new System.Drawing.Size(130, 22);
            this.SMI_EXP_SAMPLE.Text = "样品单信息";
            // 
            // contextMenuStrip2
            // 
            this.contextMenuStrip2.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.SMI_COPY,
            this.toolStripSeparator1,
            this.SMI_EXP});
            this.contextMenuStrip2.Name = "contextMenuStrip2";
            this.contextMenuStrip2.Size = new System.Drawing.Size(155, 54);
            // 
            // SMI_EXP
            // 
            this.SMI_EXP.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.SMI_EXP_SAMPLE,
            this.SMI_EXP_SAMPLE_DETAILS});
            this.SMI_EXP.Name = "SMI_EXP";
            this.SMI_EXP.Size = new System.Drawing.Size(154, 22);
            this.SMI_EXP.Text = "导出";
            // 
            // gridColumn16
            // 
            this.gridColumn16.Caption = "GUID";
            this.gridColumn16.FieldName = "FLAG_GUID";
            this.gridColumn16.Name = "gridColumn16";
            // 
            // gridColumn18
            // 
            this.gridColumn18.Caption = "旗子";
            this.gridColumn18.FieldName = "IMAGE";
            this.gridColumn18.Name = "gridColumn18";
            this.gridColumn18.Visible = true;
            this.gridColumn18.VisibleIndex = 0;
            // 
            // gridColumn19
            // 
            this.gridColumn19.Caption = "排序用";
            this.gridColumn19.FieldName = "ORDER_NUM";
            this.gridColumn19.Name = "gridColumn19";
            // 
            // panelControl1
            // 
            this.panelControl1.Controls.Add(this.flp_pageview);
            this.panelControl1.Controls.Add(this.flowLayoutPanel1);
            this.panelControl1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panelControl1.Location = new System.Drawing.Point(0, 147);
            this.panelControl1.Name = "panelControl1";
            this.panelControl1.Size = new System.Drawing.Size(1223, 30);
            this.panelControl1.TabIndex = 2;
            // 
            // flowLayoutPanel1
            // 
            this.flowLayoutPanel1.Controls.Add(this.labelControl1);
            this.flowLayoutPanel1.Controls.Add(this.num_pagerowcount);
            this.flowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Right;
            this.flowLayoutPanel1.Location = new System.Drawing.Point(1042, 2);
            this.flowLayoutPanel1.Name = "flowLayoutPanel1";
            this.flowLayoutPanel1.Size = new System.Drawing.Size(179, 26);
            this.flowLayoutPanel1.TabIndex = 22;
            // 
            // labelControl1
            // 
            this.labelControl1.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelControl1.Appearance.Options.UseFont = true;
            this.labelControl1.Location = new System.Drawing.Point(5, 5);
            this.labelControl1.Margin = new System.Windows.Forms.Padding(5);
            this.labelControl1.Name = "labelControl1";
            this.labelControl1.Size = new System.Drawing.Size(72, 14);
            this.labelControl1.TabIndex = 5;
            this.labelControl1.Text = "每页显示件数";
            // 
            // num_pagerowcount
            // 
            this.num_pagerowcount.EditValue = new decimal(new int[] {
            50,
            0,
            0,
            0});
            this.num_pagerowcount.Location = new System.Drawing.Point(85, 3);
            this.num_pagerowcount.Name = "num_pagerowcount";
            this.num_pagerowcount.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.num_pagerowcount.Properties.IsFloatValue = false;
            this.num_pagerowcount.Properties.Mask.EditMask = "[0-9]{1,6}";
            this.num_pagerowcount.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx;
            this.num_pagerowcount.Properties.MaxValue = new decimal(new int[] {
            999999,
            0,
            0,
            0});
            this.num_pagerowcount.Properties.MinValue = new decimal(new int[] {
            1,
            0,
            0,
            0});
            this.num_pagerowcount.Properties.NullText = "1";
            this.num_pagerowcount.Size = new System.Drawing.Size(82, 21);
            this.num_pagerowcount.TabIndex = 19;
            this.num_pagerowcount.KeyDown += new System.Windows.Forms.KeyEventHandler(this.num_pagerowcount_KeyDown);
            // 
            // xtraTabPage1
            // 
            this.xtraTabPage1.Controls.Add(this.gcWs);
            this.xtraTabPage1.Name = "xtraTabPage1";
            this.xtraTabPage1.Size = new System.Drawing.Size(1216, 329);
            this.xtraTabPage1.Text = "排班信息";
            // 
            // gcWs
            // 
            this.gcWs.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gcWs.Location = new System.Drawing.Point(0, 0);
            this.gcWs.MainView = this.gvWs;
            this.gcWs.Name = "gcWs";
            this.gcWs.Size = new System.Drawing.Size(1216, 329);
            this.gcWs.TabIndex = 43;
            this.gcWs.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvWs});
            // 
            // gvWs
            // 
            this.gvWs.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            this.gvWs.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn_Date,
            this.gridColumn_Rest,
            this.gridColumn_Week,
            this.gridColumn_Classes,
            this.gridColumn7,
            this.gridColumn8,
            this.gridColumn9,
            this.gridColumn10});
            this.gvWs.GridControl = this.gcWs;
            this.gvWs.Name = "gvWs";
            this.gvWs.OptionsBehavior.Editable = false;
            this.gvWs.OptionsCustomization.AllowGroup = false;
            this.gvWs.OptionsView.AllowCellMerge = true;
            this.gvWs.OptionsView.ColumnAutoWidth = false;
            this.gvWs.OptionsView.ShowGroupPanel = false;
            // 
            // gridColumn_Date
            // 
            this.gridColumn_Date.Caption = "日期";
            this.gridColumn_Date.FieldName = "date";
            this.gridColumn_Date.Name = "gridColumn_Date";
            this.gridColumn_Date.OptionsColumn.AllowEdit = false;
            this.gridColumn_Date.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.True;
            this.gridColumn_Date.Visible = true;
            this.gridColumn_Date.VisibleIndex = 0;
            this.gridColumn_Date.Width = 99;
            // 
            // gridColumn_Rest
            // 
            this.gridColumn_Rest.Caption = "休息";
            this.gridColumn_Rest.FieldName = "Rest";
            this.gridColumn_Rest.Name = "gridColumn_Rest";
            this.gridColumn_Rest.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.True;
            this.gridColumn_Rest.Visible = true;
            this.gridColumn_Rest.VisibleIndex = 1;
            this.gridColumn_Rest.Width = 182;
            // 
            // gridColumn_Week
            // 
            this.gridColumn_Week.Caption = "星期";
            this.gridColumn_Week.FieldName = "strwk";
            this.gridColumn_Week.Name = "gridColumn_Week";
            this.gridColumn_Week.OptionsColumn.AllowEdit = false;
            this.gridColumn_Week.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.True;
            this.gridColumn_Week.Visible = true;
            this.gridColumn_Week.VisibleIndex = 2;
            this.gridColumn_Week.Width = 86;
            // 
            // gridColumn_Classes
            // 
            this.gridColumn_Classes.Caption = "班次";
            this.gridColumn_Classes.FieldName = "SHIFT_NAME";
            this.gridColumn_Classes.Name = "gridColumn_Classes";
            this.gridColumn_Classes.OptionsColumn.AllowEdit = false;
            this.gridColumn_Classes.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False;
            this.gridColumn_Classes.Visible = true;
            this.gridColumn_Classes.VisibleIndex = 3;
            this.gridColumn_Classes.Width = 83;
            // 
            // gridColumn7
            // 
            this.gridColumn7.Caption = "上班时间";
            this.gridColumn7.FieldName = "BEING_TIME";
            this.gridColumn7.Name = "gridColumn7";
            this.gridColumn7.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False;
            this.gridColumn7.Visible = true;
            this.gridColumn7.VisibleIndex = 4;
            this.gridColumn7.Width = 108;
            // 
            // gridColumn8
            // 
            this.gridColumn8.Caption = "下班时间";
            this.gridColumn8.FieldName = "END_TIME";
            this.gridColumn8.Name = "gridColumn8";
            this.gridColumn8.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False;
            this.gridColumn8.Visible = true;
            this.gridColumn8.VisibleIndex = 5;
            this.gridColumn8.Width = 108;
            // 
            // gridColumn9
            // 
            this.gridColumn9.FieldName = "PNAME";
            this.gridColumn9.Name = "gridColumn9";
            this.gridColumn9.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False;
            this.gridColumn9.Visible = true;
            this.gridColumn9.VisibleIndex = 6;
            this.gridColumn9.Width = 250;
            // 
            // gridColumn10
            // 
            this.gridColumn10.Caption = "备注";
            this.gridColumn10.FieldName = "REAMRK";
            this.gridColumn10.Name = "gridColumn10";
            this.gridColumn10.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False;
            this.gridColumn10.Visible = true;
            this.gridColumn10.VisibleIndex = 7;
            this.gridColumn10.Width = 100;
            // 
            // splitContainerControl1
            // 
            this.splitContainerControl1.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2;
            this.splitContainerControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainerControl1.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.Panel2;
            this.splitContainerControl1.Horizontal = false;
            this.splitContainerControl1.Location = new System.Drawing.Point(0, 119);
            this.splitContainerControl1.Name = "splitContainerControl1";
            // 
            // splitContainerControl1.Panel1
            // 
            this.splitContainerControl1.Panel1.Controls.Add(this.panelControl3);
            this.splitContainerControl1.Panel1.Controls.Add(this.panelControl1);
            this.splitContainerControl1.Panel1.Text = "Panel1";
            // 
            // splitContainerControl1.Panel2
            // 
            this.splitContainerControl1.Panel2.Controls.Add(this.xtraTabControl1);
            this.splitContainerControl1.Panel2.Text = "Panel2";
            this.splitContainerControl1.Size = new System.Drawing.Size(1223, 542);
            this.splitContainerControl1.SplitterPosition = 359;
            this.splitContainerControl1.TabIndex = 7;
            this.splitContainerControl1.Text = "splitContainerControl1";
            // 
            // panelControl3
            // 
            this.panelControl3.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            this.panelControl3.Controls.Add(this.dgv_all);
            this.panelControl3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panelControl3.Location = new System.Drawing.Point(0, 0);
            this.panelControl3.Name = "panelControl3";
            this.panelControl3.Size = new System.Drawing.Size(1223, 147);
            this.panelControl3.TabIndex = 5;
            // 
            // xtraTabControl1
            // 
            this.xtraTabControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            this.xtraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.xtraTabControl1.Location = new System.Drawing.Point(0, 0);
            this.xtraTabControl1.Name = "xtraTabControl1";
            this.xtraTabControl1.SelectedTabPage = this.xtraTabPage1;
            this.xtraTabControl1.Size = new System.Drawing.Size(1223, 359);
            this.xtraTabControl1.TabIndex = 3;
            this.xtraTabControl1.TabPages.AddRange(new DevExpress.XtraTab.XtraTabPage[] {
            this.xtraTabPage1});
            // 
            // barButtonItem1
            // 
            this.barButtonItem1.Caption = "审核";
            this.barButtonItem1.Id = 33;
            this.barButtonItem1.LargeImageIndex = 12;
            this.barButtonItem1.Name = "barButtonItem1";
            // 
            // ribbonPageGroup1
            // 
            this.ribbonPageGroup1.ItemLinks.Add(this.barButtonItem5);
            this.ribbonPageGroup1.ItemLinks.Add(this.btn_ref);
            this.ribbonPageGroup1.Name = "ribbonPageGroup1";
            this.ribbonPageGroup1.ShowCaptionButton = false;
            this.ribbonPageGroup1.Text = "常用";
            // 
            // btn_ref
            // 
            this.btn_ref.Caption = "刷新";
            this.btn_ref.Id = 1;
            this.btn_ref.LargeImageIndex = 1;
            this.btn_ref.Name = "btn_ref";
            this.btn_ref.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.btn_ref_ItemClick);
            // 
            // ribbonPage1
            // 
            this.ribbonPage1.Groups.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPageGroup[] {
            this.ribbonPageGroup1,
            this.grp_edit,
            this.ribbonPageGroup5,
            this.ribbonPageGroup4});
            this.ribbonPage1.Name = "ribbonPage1";
            this.ribbonPage1.Text = "操作(F3)";
            // 
            // grp_edit
            // 
            this.grp_edit.ItemLinks.Add(this.btn_mu_add);
            this.grp_edit.ItemLinks.Add(this.btn_upd);
            this.grp_edit.Name = "grp_edit";
            this.grp_edit.ShowCaptionButton = false;
            this.grp_edit.Text = "编辑";
            // 
            // btn_upd
            // 
            this.btn_upd.Caption = "修改";
            this.btn_upd.Id = 6;
            this.btn_upd.LargeImageIndex = 3;
            this.btn_upd.Name = "btn_upd";
            this.btn_upd.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.btn_upd_ItemClick);
            // 
            // ribbonPageGroup5
            // 
            this.ribbonPageGroup5.ItemLinks.Add(this.btn_qry, true);
            this.ribbonPageGroup5.ItemLinks.Add(this.btn_reset);
            this.ribbonPageGroup5.Name = "ribbonPageGroup5";
            this.ribbonPageGroup5.ShowCaptionButton = false;
            this.ribbonPageGroup5.Text = "搜索";
            // 
            // btn_qry
            // 
            this.btn_qry.Caption = "查询";
            this.btn_qry.Id = 18;
            this.btn_qry.LargeImageIndex = 20;
            this.btn_qry.Name = "btn_qry";
            this.btn_qry.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.btn_qry_ItemClick);
            // 
            // btn_reset
            // 
            this.btn_reset.Caption = "重置";
            this.btn_reset.Id = 45;
            this.btn_reset.LargeImageIndex = 21;
            this.btn_reset.Name = "btn_reset";
            this.btn_reset.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.btn_reset_ItemClick);
            // 
            // btn_end
            // 
            this.btn_end.Caption = "完成";
            this.btn_end.Id = 44;
            this.btn_end.LargeImageIndex = 22;
            this.btn_end.Name = "btn_end";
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
            // btn_appr
            // 
            this.btn_appr.Caption = "审核";
            this.btn_appr.Id = 33;
            this.btn_appr.LargeImageIndex = 12;
            this.btn_appr.Name = "btn_appr";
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
            this.btn_ref,
            this.btn_upd,
            this.btn_del,
            this.btn_qry,
            this.btn_appr,
            this.btn_end,
            this.btn_reset,
            this.btn_mu_add,
            this.barButtonItem5,
            this.edit_project,
            this.edit_y,
            this.edit_w});
            this.rbc_menu.LargeImages = this.ic_large;
            this.rbc_menu.Location = new System.Drawing.Point(0, 0);
            this.rbc_menu.MaxItemId = 145;
            this.rbc_menu.Name = "rbc_menu";
            this.rbc_menu.Pages.AddRange(new DevExpress.XtraBars.Ribbon.RibbonPage[] {
            this.ribbonPage1});
            this.rbc_menu.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.iedit_year,
            this.iedit_week,
            this.iedit_project,
            this.iedit_y,
            this.iedit_w});
            this.rbc_menu.SelectedPage = this.ribbonPage1;
            this.rbc_menu.Size = new System.Drawing.Size(1223, 119);
            this.rbc_menu.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden;
            // 
            // barButtonItem2
            // 
            this.barButtonItem2.Caption = "审核";
            this.barButtonItem2.Id = 33;
            this.barButtonItem2.LargeImageIndex = 12;
            this.barButtonItem2.Name = "barButtonItem2";
            // 
            // ribbonPageGroup3
            // 
            this.ribbonPageGroup3.Name = "ribbonPageGroup3";
            this.ribbonPageGroup3.ShowCaptionButton = false;
            this.ribbonPageGroup3.Text = "条件";
            // 
            // btn_add
            // 
            this.btn_add.Caption = "新增";
            this.btn_add.Id = 5;
            this.btn_add.LargeImageIndex = 2;
            this.btn_add.Name = "btn_add";
            // 
            // btn_close
            // 
            this.btn_close.Caption = "关闭";
            this.btn_close.Id = 2;
            this.btn_close.LargeImageIndex = 0;
            this.btn_close.Name = "btn_close";
            // 
            // barButtonItem5
            // 
            this.barButtonItem5.Caption = "关闭";
            this.barButtonItem5.Id = 133;
            this.barButtonItem5.LargeImageIndex = 0;
            this.barButtonItem5.Name = "barButtonItem5";
            this.barButtonItem5.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.barButtonItem5_ItemClick);
            // 
            // btn_mu_add
            // 
            this.btn_mu_add.Caption = "添加";
            this.btn_mu_add.Id = 132;
            this.btn_mu_add.LargeImageIndex = 2;
            this.btn_mu_add.Name = "btn_mu_add";
            this.btn_mu_add.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.btn_mu_add_ItemClick);
            // 
            // ribbonPageGroup4
            // 
            this.ribbonPageGroup4.ItemLinks.Add(this.edit_project);
            this.ribbonPageGroup4.ItemLinks.Add(this.edit_y);
            this.ribbonPageGroup4.ItemLinks.Add(this.edit_w);
            this.ribbonPageGroup4.Name = "ribbonPageGroup4";
            this.ribbonPageGroup4.ShowCaptionButton = false;
            this.ribbonPageGroup4.Text = "条件";
            // 
            // iedit_year
            // 
            this.iedit_year.AutoHeight = false;
            this.iedit_year.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.iedit_year.DisplayMember = "year";
            this.iedit_year.Name = "iedit_year";
            this.iedit_year.NullText = "";
            this.iedit_year.ValueMember = "year";
            this.iedit_year.View = this.repositoryItemGridLookUpEdit1View;
            // 
            // repositoryItemGridLookUpEdit1View
            // 
            this.repositoryItemGridLookUpEdit1View.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn5});
            this.repositoryItemGridLookUpEdit1View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.repositoryItemGridLookUpEdit1View.Name = "repositoryItemGridLookUpEdit1View";
            this.repositoryItemGridLookUpEdit1View.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.repositoryItemGridLookUpEdit1View.OptionsView.ShowGroupPanel = false;
            // 
            // iedit_week
            // 
            this.iedit_week.AutoHeight = false;
            this.iedit_week.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.iedit_week.DisplayMember = "week";
            this.iedit_week.MaxLength = 2;
            this.iedit_week.Name = "iedit_week";
            this.iedit_week.NullText = "";
            this.iedit_week.PopupFormSize = new System.Drawing.Size(60, 0);
            this.iedit_week.ShowFooter = false;
            this.iedit_week.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard;
            this.iedit_week.ValueMember = "week";
            this.iedit_week.View = this.repositoryItemGridLookUpEdit2View;
            // 
            // repositoryItemGridLookUpEdit2View
            // 
            this.repositoryItemGridLookUpEdit2View.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn6});
            this.repositoryItemGridLookUpEdit2View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.repositoryItemGridLookUpEdit2View.Name = "repositoryItemGridLookUpEdit2View";
            this.repositoryItemGridLookUpEdit2View.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.repositoryItemGridLookUpEdit2View.OptionsView.ShowColumnHeaders = false;
            this.repositoryItemGridLookUpEdit2View.OptionsView.ShowGroupPanel = false;
            // 
            // gridColumn6
            // 
            this.gridColumn6.Caption = "名称";
            this.gridColumn6.FieldName = "week";
            this.gridColumn6.Name = "gridColumn6";
            this.gridColumn6.OptionsColumn.ShowCaption = false;
            this.gridColumn6.Visible = true;
            this.gridColumn6.VisibleIndex = 0;
            this.gridColumn6.Width = 80;
            // 
            // gridColumn5
            // 
            this.gridColumn5.Caption = "名称";
            this.gridColumn5.FieldName = "year";
            this.gridColumn5.Name = "gridColumn5";
            this.gridColumn5.Visible = true;
            this.gridColumn5.VisibleIndex = 0;
            // 
            // edit_project
            // 
            this.edit_project.Caption = "项目";
            this.edit_project.CaptionAlignment = DevExpress.Utils.HorzAlignment.Far;
            this.edit_project.Edit = this.iedit_project;
            this.edit_project.Id = 140;
            this.edit_project.Name = "edit_project";
            this.edit_project.Width = 100;
            // 
            // iedit_project
            // 
            this.iedit_project.AutoHeight = false;
            this.iedit_project.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.iedit_project.DisplayMember = "PROJECT_NAME";
            this.iedit_project.Name = "iedit_project";
            this.iedit_project.NullText = "";
            this.iedit_project.PopupFormSize = new System.Drawing.Size(50, 0);
            this.iedit_project.ValueMember = "PROJECT_GUID";
            this.iedit_project.View = this.gridView1;
            // 
            // gridView1
            // 
            this.gridView1.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn11});
            this.gridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.gridView1.Name = "gridView1";
            this.gridView1.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.gridView1.OptionsView.ShowGroupPanel = false;
            // 
            // gridColumn11
            // 
            this.gridColumn11.Caption = "名称";
            this.gridColumn11.FieldName = "PROJECT_NAME";
            this.gridColumn11.Name = "gridColumn11";
            this.gridColumn11.Visible = true;
            this.gridColumn11.VisibleIndex = 0;
            // 
            // btn_del
            // 
            this.btn_del.Caption = "删除";
            this.btn_del.Id = 7;
            this.btn_del.LargeImageIndex = 5;
            this.btn_del.Name = "btn_del";
            // 
            // edit_y
            // 
            this.edit_y.Caption = "年";
            this.edit_y.CaptionAlignment = DevExpress.Utils.HorzAlignment.Far;
            this.edit_y.Edit = this.iedit_y;
            this.edit_y.Id = 142;
            this.edit_y.Name = "edit_y";
            this.edit_y.Width = 100;
            this.edit_y.EditValueChanged += new System.EventHandler(this.edit_y_EditValueChanged);
            // 
            // iedit_y
            // 
            this.iedit_y.AutoHeight = false;
            this.iedit_y.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.iedit_y.MaxLength = 4;
            this.iedit_y.Name = "iedit_y";
            // 
            // edit_w
            // 
            this.edit_w.Caption = "周";
            this.edit_w.CaptionAlignment = DevExpress.Utils.HorzAlignment.Far;
            this.edit_w.Edit = this.iedit_w;
            this.edit_w.Id = 144;
            this.edit_w.Name = "edit_w";
            this.edit_w.Width = 100;
            // 
            // iedit_w
            // 
            this.iedit_w.AutoHeight = false;
            this.iedit_w.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.iedit_w.MaxLength = 2;
            this.iedit_w.Name = "iedit_w";
            // 
            // U_SCHEDULES
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.splitContainerControl1);
            this.Controls.Add(this.rbc_menu);
            this.Name = "U_SCHEDULES";
            this.Size = new System.Drawing.Size(1223, 661);
            this.Load += new System.EventHandler(this.U_SCHEDULES_Load);
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemImageComboBox1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgv_all)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.grdHeader)).EndInit();
            this.flp_pageview.ResumeLayout(false);
            this.flp_pageview.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.txt_pagecurrent.Properties)).EndInit();
            this.contextMenuStrip2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.panelControl1)).EndInit();
            this.panelControl1.ResumeLayout(false);
            this.flowLayoutPanel1.ResumeLayout(false);
            this.flowLayoutPanel1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.num_pagerowcount.Properties)).EndInit();
            this.xtraTabPage1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.gcWs)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvWs)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainerControl1)).EndInit();
            this.splitContainerControl1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.panelControl3)).EndInit();
            this.panelControl3.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.xtraTabControl1)).EndInit();
            this.xtraTabControl1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.iedit_project)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridView1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.iedit_y)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.iedit_w)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.iedit_week)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemGridLookUpEdit2View)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.iedit_year)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemGridLookUpEdit1View)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.ic_large)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.rbc_menu)).EndInit();
            this.ResumeLayout(false);

        }
        #endregion


        /// <summary>
        /// 厂商，员工信息设置
        /// </summary>
        /// <param name="objGuid"></param>
        /// <param name="objName"></param>
        /// <param name="objCode"></param>
        public void setManage(object objGuid, object objName, object objCode)
        {
            Management.strUSERGUID = objGuid.ToString();
            Management.strUSERNAME = objName.ToString();
            Management.strUSERCODE = objCode.ToString();
        }

        public void setManageEmp(object objGuid, object objName, object objCode,object objCity)
        {
            Management.strEMP_GUID = objGuid.ToString();
            Management.strEMP_NAME = objName.ToString();
            Management.strEMP_CODE = objCode.ToString();
            Management.strCITY_CODE = objCity.ToString();
        }



        private DevExpress.XtraGrid.Columns.GridColumn gridColumn16;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn18;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn19;
        private ToolStripSeparator toolStripSeparator1;
        private ToolStripMenuItem SMI_EXP_SAMPLE_DETAILS;
        private ToolStripMenuItem SMI_COPY;
        private ToolStripMenuItem SMI_EXP_SAMPLE;
        private ContextMenuStrip contextMenuStrip2;
        private ToolStripMenuItem SMI_EXP;
        private DevExpress.XtraEditors.PanelControl panelControl1;
        private FlowLayoutPanel flowLayoutPanel1;
        private DevExpress.XtraEditors.LabelControl labelControl1;
        private DevExpress.XtraEditors.SpinEdit num_pagerowcount;
        private DevExpress.XtraTab.XtraTabPage xtraTabPage1;
        private DevExpress.XtraEditors.SplitContainerControl splitContainerControl1;
        private DevExpress.XtraTab.XtraTabControl xtraTabControl1;
        private BarButtonItem barButtonItem1;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroup1;
        private BarButtonItem btn_ref;
        private DevExpress.XtraBars.Ribbon.RibbonPage ribbonPage1;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup grp_edit;
        private BarButtonItem btn_upd;
        private BarButtonItem btn_del;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroup5;
        private BarButtonItem btn_qry;
        private BarButtonItem btn_reset;
        private BarButtonItem btn_end;
        private DevExpress.Utils.ImageCollection ic_large;
        private BarButtonItem btn_appr;
        private DevExpress.XtraBars.Ribbon.RibbonControl rbc_menu;
        private BarButtonItem barButtonItem2;
        private DevExpress.XtraEditors.PanelControl panelControl3;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroup3;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn3;
        private BarButtonItem btn_add;
        private BarButtonItem btn_close;
        private BarButtonItem barButtonItem5;
        private BarButtonItem btn_mu_add;
        private DevExpress.XtraBars.Ribbon.RibbonPageGroup ribbonPageGroup4;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn4;
        private DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit iedit_year;
        private DevExpress.XtraGrid.Views.Grid.GridView repositoryItemGridLookUpEdit1View;
        private DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit iedit_week;
        private DevExpress.XtraGrid.Views.Grid.GridView repositoryItemGridLookUpEdit2View;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn5;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn6;
        private DevExpress.XtraGrid.GridControl gcWs;
        private DevExpress.XtraGrid.Views.Grid.GridView gvWs;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_Date;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_Rest;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_Week;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_Classes;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn7;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn8;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn9;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn10;
        private BarEditItem edit_project;
        private DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit iedit_project;
        private DevExpress.XtraGrid.Views.Grid.GridView gridView1;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn11;
        private BarEditItem edit_y;
        private DevExpress.XtraEditors.Repository.RepositoryItemComboBox iedit_y;
        private BarEditItem edit_w;
        private DevExpress.XtraEditors.Repository.RepositoryItemComboBox iedit_w;
    }
}
