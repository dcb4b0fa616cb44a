namespace SCHEDULE
{
    partial class F_SCHEDULE_ADD
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.btn_ok = new DevExpress.XtraEditors.SimpleButton();
            this.btn_cancel = new DevExpress.XtraEditors.SimpleButton();
            this.flowLayoutPanel1 = new System.Windows.Forms.FlowLayoutPanel();
            this.panelControl1 = new DevExpress.XtraEditors.PanelControl();
            this.lbl_PROJECT = new DevExpress.XtraEditors.LabelControl();
            this.glue_PROJECT = new DevExpress.XtraEditors.GridLookUpEdit();
            this.gridLookUpEdit1View = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumn_LK_PROJECT_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.lbl_YEAR = new DevExpress.XtraEditors.LabelControl();
            this.cbo_YEAR = new DevExpress.XtraEditors.ComboBoxEdit();
            this.lbl_WEEK = new DevExpress.XtraEditors.LabelControl();
            this.cbo_WEEK = new DevExpress.XtraEditors.ComboBoxEdit();
            this.lbl_DATE = new DevExpress.XtraEditors.LabelControl();
            this.grc_EMP = new DevExpress.XtraEditors.GroupControl();
            this.gcEmp = new DevExpress.XtraGrid.GridControl();
            this.gvEmp = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumn_EMP_CODE = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_EMP_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.grc_SHIFT = new DevExpress.XtraEditors.GroupControl();
            this.gcShift = new DevExpress.XtraGrid.GridControl();
            this.gvShift = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumn_SHIFT_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_BEGIN_TIME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_END_TIME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_REMARK = new DevExpress.XtraGrid.Columns.GridColumn();
            this.flowLayoutPanel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.panelControl1)).BeginInit();
            this.panelControl1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridLookUpEdit1View)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.grc_EMP)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gcEmp)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvEmp)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.grc_SHIFT)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gcShift)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvShift)).BeginInit();
            this.SuspendLayout();
            // 
            // btn_ok
            // 
            this.btn_ok.Location = new System.Drawing.Point(3, 3);
            this.btn_ok.Name = "btn_ok";
            this.btn_ok.Size = new System.Drawing.Size(75, 23);
            this.btn_ok.TabIndex = 0;
            this.btn_ok.Text = "确定";
            this.btn_ok.Click += new System.EventHandler(this.btn_ok_Click);
            // 
            // btn_cancel
            // 
            this.btn_cancel.CausesValidation = false;
            this.btn_cancel.Location = new System.Drawing.Point(84, 3);
            this.btn_cancel.Name = "btn_cancel";
            this.btn_cancel.Size = new System.Drawing.Size(75, 23);
            this.btn_cancel.TabIndex = 1;
            this.btn_cancel.Text = "关闭";
            this.btn_cancel.Click += new System.EventHandler(this.btn_cancel_Click);
            // 
            // flowLayoutPanel1
            // 
            this.flowLayoutPanel1.Controls.Add(this.btn_ok);
            this.flowLayoutPanel1.Controls.Add(this.btn_cancel);
            this.flowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.flowLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.flowLayoutPanel1.Name = "flowLayoutPanel1";
            this.flowLayoutPanel1.Size = new System.Drawing.Size(760, 30);
            this.flowLayoutPanel1.TabIndex = 17;
            // 
            // panelControl1
            // 
            this.panelControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            this.panelControl1.Controls.Add(this.lbl_PROJECT);
            this.panelControl1.Controls.Add(this.glue_PROJECT);
            this.panelControl1.Controls.Add(this.lbl_YEAR);
            this.panelControl1.Controls.Add(this.cbo_YEAR);
            this.panelControl1.Controls.Add(this.lbl_WEEK);
            this.panelControl1.Controls.Add(this.cbo_WEEK);
            this.panelControl1.Controls.Add(this.lbl_DATE);
            this.panelControl1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelControl1.Location = new System.Drawing.Point(0, 30);
            this.panelControl1.Name = "panelControl1";
            this.panelControl1.Size = new System.Drawing.Size(760, 36);
            this.panelControl1.TabIndex = 18;
            // 
            // lbl_PROJECT
            // 
            this.lbl_PROJECT.Location = new System.Drawing.Point(8, 10);
            this.lbl_PROJECT.Name = "lbl_PROJECT";
            this.lbl_PROJECT.TabIndex = 0;
            this.lbl_PROJECT.Text = "项目：";
            // 
            // glue_PROJECT
            // 
            this.glue_PROJECT.Location = new System.Drawing.Point(50, 7);
            this.glue_PROJECT.Name = "glue_PROJECT";
            this.glue_PROJECT.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.glue_PROJECT.Properties.DisplayMember = "PROJECT_NAME";
            this.glue_PROJECT.Properties.NullText = "请选择项目";
            this.glue_PROJECT.Properties.ValueMember = "PROJECT_GUID";
            this.glue_PROJECT.Properties.View = this.gridLookUpEdit1View;
            this.glue_PROJECT.Size = new System.Drawing.Size(200, 21);
            this.glue_PROJECT.TabIndex = 1;
            this.glue_PROJECT.EditValueChanged += new System.EventHandler(this.glue_PROJECT_EditValueChanged);
            // 
            // gridLookUpEdit1View
            // 
            this.gridLookUpEdit1View.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn_LK_PROJECT_NAME});
            this.gridLookUpEdit1View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.gridLookUpEdit1View.Name = "gridLookUpEdit1View";
            this.gridLookUpEdit1View.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.gridLookUpEdit1View.OptionsView.ShowGroupPanel = false;
            // 
            // gridColumn_LK_PROJECT_NAME
            // 
            this.gridColumn_LK_PROJECT_NAME.Caption = "项目名称";
            this.gridColumn_LK_PROJECT_NAME.FieldName = "PROJECT_NAME";
            this.gridColumn_LK_PROJECT_NAME.Name = "gridColumn_LK_PROJECT_NAME";
            this.gridColumn_LK_PROJECT_NAME.Visible = true;
            this.gridColumn_LK_PROJECT_NAME.VisibleIndex = 0;
            // 
            // lbl_YEAR
            // 
            this.lbl_YEAR.Location = new System.Drawing.Point(266, 10);
            this.lbl_YEAR.Name = "lbl_YEAR";
            this.lbl_YEAR.TabIndex = 2;
            this.lbl_YEAR.Text = "年：";
            // 
            // cbo_YEAR
            // 
            this.cbo_YEAR.Location = new System.Drawing.Point(296, 7);
            this.cbo_YEAR.Name = "cbo_YEAR";
            this.cbo_YEAR.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.cbo_YEAR.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor;
            this.cbo_YEAR.Size = new System.Drawing.Size(80, 21);
            this.cbo_YEAR.TabIndex = 3;
            this.cbo_YEAR.EditValueChanged += new System.EventHandler(this.cbo_YEAR_EditValueChanged);
            // 
            // lbl_WEEK
            // 
            this.lbl_WEEK.Location = new System.Drawing.Point(392, 10);
            this.lbl_WEEK.Name = "lbl_WEEK";
            this.lbl_WEEK.TabIndex = 4;
            this.lbl_WEEK.Text = "周次：";
            // 
            // cbo_WEEK
            // 
            this.cbo_WEEK.Location = new System.Drawing.Point(434, 7);
            this.cbo_WEEK.Name = "cbo_WEEK";
            this.cbo_WEEK.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.cbo_WEEK.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor;
            this.cbo_WEEK.Size = new System.Drawing.Size(60, 21);
            this.cbo_WEEK.TabIndex = 5;
            this.cbo_WEEK.EditValueChanged += new System.EventHandler(this.cbo_WEEK_EditValueChanged);
            // 
            // lbl_DATE
            // 
            this.lbl_DATE.Location = new System.Drawing.Point(510, 10);
            this.lbl_DATE.Name = "lbl_DATE";
            this.lbl_DATE.TabIndex = 6;
            // 
            // grc_EMP
            // 
            this.grc_EMP.Controls.Add(this.gcEmp);
            this.grc_EMP.Dock = System.Windows.Forms.DockStyle.Left;
            this.grc_EMP.Location = new System.Drawing.Point(0, 66);
            this.grc_EMP.Name = "grc_EMP";
            this.grc_EMP.Size = new System.Drawing.Size(260, 314);
            this.grc_EMP.TabIndex = 19;
            this.grc_EMP.Text = "上班员工（多选）";
            // 
            // gcEmp
            // 
            this.gcEmp.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gcEmp.MainView = this.gvEmp;
            this.gcEmp.Name = "gcEmp";
            this.gcEmp.TabIndex = 0;
            this.gcEmp.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvEmp});
            // 
            // gvEmp
            // 
            this.gvEmp.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn_EMP_CODE,
            this.gridColumn_EMP_NAME});
            this.gvEmp.GridControl = this.gcEmp;
            this.gvEmp.Name = "gvEmp";
            this.gvEmp.OptionsBehavior.Editable = false;
            this.gvEmp.OptionsSelection.MultiSelect = true;
            this.gvEmp.OptionsView.ShowGroupPanel = false;
            // 
            // gridColumn_EMP_CODE
            // 
            this.gridColumn_EMP_CODE.Caption = "员工编号";
            this.gridColumn_EMP_CODE.FieldName = "EMP_CODE";
            this.gridColumn_EMP_CODE.Name = "gridColumn_EMP_CODE";
            this.gridColumn_EMP_CODE.Visible = true;
            this.gridColumn_EMP_CODE.VisibleIndex = 0;
            // 
            // gridColumn_EMP_NAME
            // 
            this.gridColumn_EMP_NAME.Caption = "姓名";
            this.gridColumn_EMP_NAME.FieldName = "EMP_NAME";
            this.gridColumn_EMP_NAME.Name = "gridColumn_EMP_NAME";
            this.gridColumn_EMP_NAME.Visible = true;
            this.gridColumn_EMP_NAME.VisibleIndex = 1;
            // 
            // grc_SHIFT
            // 
            this.grc_SHIFT.Controls.Add(this.gcShift);
            this.grc_SHIFT.Dock = System.Windows.Forms.DockStyle.Fill;
            this.grc_SHIFT.Location = new System.Drawing.Point(260, 66);
            this.grc_SHIFT.Name = "grc_SHIFT";
            this.grc_SHIFT.Size = new System.Drawing.Size(500, 314);
            this.grc_SHIFT.TabIndex = 20;
            this.grc_SHIFT.Text = "每天的班次";
            // 
            // gcShift
            // 
            this.gcShift.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gcShift.MainView = this.gvShift;
            this.gcShift.Name = "gcShift";
            this.gcShift.TabIndex = 0;
            this.gcShift.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvShift});
            // 
            // gvShift
            // 
            this.gvShift.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn_SHIFT_NAME,
            this.gridColumn_BEGIN_TIME,
            this.gridColumn_END_TIME,
            this.gridColumn_REMARK});
            this.gvShift.GridControl = this.gcShift;
            this.gvShift.Name = "gvShift";
            this.gvShift.OptionsBehavior.Editable = false;
            this.gvShift.OptionsView.ShowGroupPanel = false;
            // 
            // gridColumn_SHIFT_NAME
            // 
            this.gridColumn_SHIFT_NAME.Caption = "班次名称";
            this.gridColumn_SHIFT_NAME.FieldName = "SHIFT_NAME";
            this.gridColumn_SHIFT_NAME.Name = "gridColumn_SHIFT_NAME";
            this.gridColumn_SHIFT_NAME.Visible = true;
            this.gridColumn_SHIFT_NAME.VisibleIndex = 0;
            // 
            // gridColumn_BEGIN_TIME
            // 
            this.gridColumn_BEGIN_TIME.Caption = "上班时间";
            this.gridColumn_BEGIN_TIME.DisplayFormat.FormatString = "HH:mm:ss";
            this.gridColumn_BEGIN_TIME.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime;
            this.gridColumn_BEGIN_TIME.FieldName = "BEGIN_TIME";
            this.gridColumn_BEGIN_TIME.Name = "gridColumn_BEGIN_TIME";
            this.gridColumn_BEGIN_TIME.Visible = true;
            this.gridColumn_BEGIN_TIME.VisibleIndex = 1;
            // 
            // gridColumn_END_TIME
            // 
            this.gridColumn_END_TIME.Caption = "下班时间";
            this.gridColumn_END_TIME.DisplayFormat.FormatString = "HH:mm:ss";
            this.gridColumn_END_TIME.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime;
            this.gridColumn_END_TIME.FieldName = "END_TIME";
            this.gridColumn_END_TIME.Name = "gridColumn_END_TIME";
            this.gridColumn_END_TIME.Visible = true;
            this.gridColumn_END_TIME.VisibleIndex = 2;
            // 
            // gridColumn_REMARK
            // 
            this.gridColumn_REMARK.Caption = "备注";
            this.gridColumn_REMARK.FieldName = "REMARK";
            this.gridColumn_REMARK.Name = "gridColumn_REMARK";
            this.gridColumn_REMARK.Visible = true;
            this.gridColumn_REMARK.VisibleIndex = 3;
            // 
            // F_SCHEDULE_ADD
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 14F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(760, 380);
            this.Controls.Add(this.grc_SHIFT);
            this.Controls.Add(this.grc_EMP);
            this.Controls.Add(this.panelControl1);
            this.Controls.Add(this.flowLayoutPanel1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.Name = "F_SCHEDULE_ADD";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "添加排班";
            this.Load += new System.EventHandler(this.F_SCHEDULE_ADD_Load);
            this.flowLayoutPanel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.panelControl1)).EndInit();
            this.panelControl1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.gridLookUpEdit1View)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.grc_EMP)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gcEmp)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvEmp)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.grc_SHIFT)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gcShift)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvShift)).EndInit();
            this.ResumeLayout(false);

        }

        private DevExpress.XtraEditors.SimpleButton btn_ok;
        private DevExpress.XtraEditors.SimpleButton btn_cancel;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel1;
        private DevExpress.XtraEditors.PanelControl panelControl1;
        private DevExpress.XtraEditors.LabelControl lbl_PROJECT;
        private DevExpress.XtraEditors.GridLookUpEdit glue_PROJECT;
        private DevExpress.XtraGrid.Views.Grid.GridView gridLookUpEdit1View;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_LK_PROJECT_NAME;
        private DevExpress.XtraEditors.LabelControl lbl_YEAR;
        private DevExpress.XtraEditors.ComboBoxEdit cbo_YEAR;
        private DevExpress.XtraEditors.LabelControl lbl_WEEK;
        private DevExpress.XtraEditors.ComboBoxEdit cbo_WEEK;
        private DevExpress.XtraEditors.LabelControl lbl_DATE;
        private DevExpress.XtraEditors.GroupControl grc_EMP;
        private DevExpress.XtraGrid.GridControl gcEmp;
        private DevExpress.XtraGrid.Views.Grid.GridView gvEmp;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_EMP_CODE;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_EMP_NAME;
        private DevExpress.XtraEditors.GroupControl grc_SHIFT;
        private DevExpress.XtraGrid.GridControl gcShift;
        private DevExpress.XtraGrid.Views.Grid.GridView gvShift;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_SHIFT_NAME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_BEGIN_TIME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_END_TIME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_REMARK;
    }
}
