namespace SCHEDULE
{
    partial class F_CHANGE_SHIFT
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

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            this.txt_REQUEST_EMP = new DevExpress.XtraEditors.TextEdit();
            this.lbl_ADJU_EMP = new DevExpress.XtraEditors.LabelControl();
            this.lbl_REQUEST_EMP = new DevExpress.XtraEditors.LabelControl();
            this.lbl_REQUEST_REMARK = new DevExpress.XtraEditors.LabelControl();
            this.glue_ADJU_EMP = new DevExpress.XtraEditors.GridLookUpEdit();
            this.gridLookUpEdit1View = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.lbl_REQUEST_DATE = new DevExpress.XtraEditors.LabelControl();
            this.lbl_REQUEST_SHIFT = new DevExpress.XtraEditors.LabelControl();
            this.de_ADJU_DATE = new DevExpress.XtraEditors.DateEdit();
            this.lbl_ADJU_SHIFT = new DevExpress.XtraEditors.LabelControl();
            this.de_REQUEST_DATE = new DevExpress.XtraEditors.DateEdit();
            this.lbl_ADJU_DATE = new DevExpress.XtraEditors.LabelControl();
            this.grc_ADJU_OPINION = new DevExpress.XtraEditors.GroupControl();
            this.flowLayoutPanel2 = new System.Windows.Forms.FlowLayoutPanel();
            this.btn_ok1 = new DevExpress.XtraEditors.SimpleButton();
            this.btn_refuse1 = new DevExpress.XtraEditors.SimpleButton();
            this.btn_close1 = new DevExpress.XtraEditors.SimpleButton();
            this.labelControl27 = new DevExpress.XtraEditors.LabelControl();
            this.lbl_ADJU_EMP_OPINION = new DevExpress.XtraEditors.LabelControl();
            this.lbl_NEXT_APPR = new DevExpress.XtraEditors.LabelControl();
            this.be_NEXT_APPR = new DevExpress.XtraEditors.ButtonEdit();
            this.memo_ADJU_EMP_OPINION = new DevExpress.XtraEditors.MemoEdit();
            this.grc_APPR_OPINION = new DevExpress.XtraEditors.GroupControl();
            this.flowLayoutPanel3 = new System.Windows.Forms.FlowLayoutPanel();
            this.btn_ok2 = new DevExpress.XtraEditors.SimpleButton();
            this.btn_refuse2 = new DevExpress.XtraEditors.SimpleButton();
            this.btn_close2 = new DevExpress.XtraEditors.SimpleButton();
            this.lbl_APPR_OPINION = new DevExpress.XtraEditors.LabelControl();
            this.memo_APPR_OPINION = new DevExpress.XtraEditors.MemoEdit();
            this.memo_REQUEST_REMARK = new DevExpress.XtraEditors.MemoEdit();
            this.labelControl1 = new DevExpress.XtraEditors.LabelControl();
            this.labelControl2 = new DevExpress.XtraEditors.LabelControl();
            this.labelControl3 = new DevExpress.XtraEditors.LabelControl();
            this.labelControl5 = new DevExpress.XtraEditors.LabelControl();
            this.labelControl6 = new DevExpress.XtraEditors.LabelControl();
            this.glue_REQUEST_SHIFT = new DevExpress.XtraEditors.GridLookUpEdit();
            this.gridView1 = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.glue_ADJU_SHIFT = new DevExpress.XtraEditors.GridLookUpEdit();
            this.gridView2 = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.grc_ADJU_INFO = new DevExpress.XtraEditors.GroupControl();
            this.flowLayoutPanel1 = new System.Windows.Forms.FlowLayoutPanel();
            this.btn_ok = new DevExpress.XtraEditors.SimpleButton();
            this.btn_cancel = new DevExpress.XtraEditors.SimpleButton();
            this.gridColumn_ADJU_SHIFT_GUID = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_ADJU_SHIFT_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_EMP_GUID = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_EMP_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_SHIFT_GUID = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_SHIFT_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            ((System.ComponentModel.ISupportInitialize)(this.txt_REQUEST_EMP.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.glue_ADJU_EMP.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridLookUpEdit1View)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.de_ADJU_DATE.Properties.VistaTimeProperties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.de_ADJU_DATE.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.de_REQUEST_DATE.Properties.VistaTimeProperties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.de_REQUEST_DATE.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.grc_ADJU_OPINION)).BeginInit();
            this.grc_ADJU_OPINION.SuspendLayout();
            this.flowLayoutPanel2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.be_NEXT_APPR.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.memo_ADJU_EMP_OPINION.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.grc_APPR_OPINION)).BeginInit();
            this.grc_APPR_OPINION.SuspendLayout();
            this.flowLayoutPanel3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.memo_APPR_OPINION.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.memo_REQUEST_REMARK.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.glue_REQUEST_SHIFT.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridView1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.glue_ADJU_SHIFT.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridView2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.grc_ADJU_INFO)).BeginInit();
            this.grc_ADJU_INFO.SuspendLayout();
            this.flowLayoutPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // txt_REQUEST_EMP
            // 
            this.txt_REQUEST_EMP.Location = new System.Drawing.Point(96, 32);
            this.txt_REQUEST_EMP.Name = "txt_REQUEST_EMP";
            this.txt_REQUEST_EMP.Properties.ReadOnly = true;
            this.txt_REQUEST_EMP.Size = new System.Drawing.Size(175, 21);
            this.txt_REQUEST_EMP.TabIndex = 51;
            // 
            // lbl_ADJU_EMP
            // 
            this.lbl_ADJU_EMP.Location = new System.Drawing.Point(334, 83);
            this.lbl_ADJU_EMP.Name = "lbl_ADJU_EMP";
            this.lbl_ADJU_EMP.Size = new System.Drawing.Size(40, 14);
            this.lbl_ADJU_EMP.TabIndex = 52;
            this.lbl_ADJU_EMP.Text = "调班人:";
            // 
            // lbl_REQUEST_EMP
            // 
            this.lbl_REQUEST_EMP.Location = new System.Drawing.Point(45, 35);
            this.lbl_REQUEST_EMP.Name = "lbl_REQUEST_EMP";
            this.lbl_REQUEST_EMP.Size = new System.Drawing.Size(40, 14);
            this.lbl_REQUEST_EMP.TabIndex = 50;
            this.lbl_REQUEST_EMP.Text = "申请人:";
            // 
            // lbl_REQUEST_REMARK
            // 
            this.lbl_REQUEST_REMARK.Location = new System.Drawing.Point(9, 104);
            this.lbl_REQUEST_REMARK.Name = "lbl_REQUEST_REMARK";
            this.lbl_REQUEST_REMARK.Size = new System.Drawing.Size(76, 14);
            this.lbl_REQUEST_REMARK.TabIndex = 58;
            this.lbl_REQUEST_REMARK.Text = "申请调班原因:";
            // 
            // glue_ADJU_EMP
            // 
            this.glue_ADJU_EMP.EditValue = "";
            this.glue_ADJU_EMP.Location = new System.Drawing.Point(385, 80);
            this.glue_ADJU_EMP.Name = "glue_ADJU_EMP";
            this.glue_ADJU_EMP.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.glue_ADJU_EMP.Properties.DisplayMember = "EMP_NAME";
            this.glue_ADJU_EMP.Properties.NullText = "请选择换班员工";
            this.glue_ADJU_EMP.Properties.NullValuePrompt = "请选择换班员工";
            this.glue_ADJU_EMP.Properties.NullValuePromptShowForEmptyValue = true;
            this.glue_ADJU_EMP.Properties.ValueMember = "EMP_GUID";
            this.glue_ADJU_EMP.Properties.View = this.gridLookUpEdit1View;
            this.glue_ADJU_EMP.Size = new System.Drawing.Size(175, 21);
            this.glue_ADJU_EMP.TabIndex = 53;
            // 
            // gridLookUpEdit1View
            // 
            this.gridLookUpEdit1View.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn_EMP_GUID,
            this.gridColumn_EMP_NAME});
            this.gridLookUpEdit1View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.gridLookUpEdit1View.Name = "gridLookUpEdit1View";
            this.gridLookUpEdit1View.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.gridLookUpEdit1View.OptionsView.ShowGroupPanel = false;
            // 
            // lbl_REQUEST_DATE
            // 
            this.lbl_REQUEST_DATE.Location = new System.Drawing.Point(322, 35);
            this.lbl_REQUEST_DATE.Name = "lbl_REQUEST_DATE";
            this.lbl_REQUEST_DATE.Size = new System.Drawing.Size(52, 14);
            this.lbl_REQUEST_DATE.TabIndex = 60;
            this.lbl_REQUEST_DATE.Text = "申请日期:";
            // 
            // lbl_REQUEST_SHIFT
            // 
            this.lbl_REQUEST_SHIFT.Location = new System.Drawing.Point(21, 59);
            this.lbl_REQUEST_SHIFT.Name = "lbl_REQUEST_SHIFT";
            this.lbl_REQUEST_SHIFT.Size = new System.Drawing.Size(64, 14);
            this.lbl_REQUEST_SHIFT.TabIndex = 54;
            this.lbl_REQUEST_SHIFT.Text = "申请人班次:";
            // 
            // de_ADJU_DATE
            // 
            this.de_ADJU_DATE.EditValue = null;
            this.de_ADJU_DATE.Location = new System.Drawing.Point(385, 56);
            this.de_ADJU_DATE.Name = "de_ADJU_DATE";
            this.de_ADJU_DATE.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.de_ADJU_DATE.Properties.MaxValue = new System.DateTime(9999, 12, 31, 0, 0, 0, 0);
            this.de_ADJU_DATE.Properties.MinValue = new System.DateTime(1753, 1, 1, 0, 0, 0, 0);
            this.de_ADJU_DATE.Properties.VistaTimeProperties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.de_ADJU_DATE.Size = new System.Drawing.Size(175, 21);
            this.de_ADJU_DATE.TabIndex = 57;
            // 
            // lbl_ADJU_SHIFT
            // 
            this.lbl_ADJU_SHIFT.Location = new System.Drawing.Point(33, 83);
            this.lbl_ADJU_SHIFT.Name = "lbl_ADJU_SHIFT";
            this.lbl_ADJU_SHIFT.Size = new System.Drawing.Size(52, 14);
            this.lbl_ADJU_SHIFT.TabIndex = 56;
            this.lbl_ADJU_SHIFT.Text = "调班班次:";
            // 
            // de_REQUEST_DATE
            // 
            this.de_REQUEST_DATE.EditValue = null;
            this.de_REQUEST_DATE.Location = new System.Drawing.Point(385, 32);
            this.de_REQUEST_DATE.Name = "de_REQUEST_DATE";
            this.de_REQUEST_DATE.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.de_REQUEST_DATE.Properties.MaxValue = new System.DateTime(9999, 12, 31, 0, 0, 0, 0);
            this.de_REQUEST_DATE.Properties.MinValue = new System.DateTime(1753, 1, 1, 0, 0, 0, 0);
            this.de_REQUEST_DATE.Properties.VistaTimeProperties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.de_REQUEST_DATE.Size = new System.Drawing.Size(175, 21);
            this.de_REQUEST_DATE.TabIndex = 55;
            // 
            // lbl_ADJU_DATE
            // 
            this.lbl_ADJU_DATE.Location = new System.Drawing.Point(322, 59);
            this.lbl_ADJU_DATE.Name = "lbl_ADJU_DATE";
            this.lbl_ADJU_DATE.Size = new System.Drawing.Size(52, 14);
            this.lbl_ADJU_DATE.TabIndex = 54;
            this.lbl_ADJU_DATE.Text = "调班日期:";
            // 
            // grc_ADJU_OPINION
            // 
            this.grc_ADJU_OPINION.Controls.Add(this.flowLayoutPanel2);
            this.grc_ADJU_OPINION.Controls.Add(this.labelControl27);
            this.grc_ADJU_OPINION.Controls.Add(this.lbl_ADJU_EMP_OPINION);
            this.grc_ADJU_OPINION.Controls.Add(this.lbl_NEXT_APPR);
            this.grc_ADJU_OPINION.Controls.Add(this.be_NEXT_APPR);
            this.grc_ADJU_OPINION.Controls.Add(this.memo_ADJU_EMP_OPINION);
            this.grc_ADJU_OPINION.Location = new System.Drawing.Point(23, 221);
            this.grc_ADJU_OPINION.Name = "grc_ADJU_OPINION";
            this.grc_ADJU_OPINION.Size = new System.Drawing.Size(583, 146);
            this.grc_ADJU_OPINION.TabIndex = 62;
            this.grc_ADJU_OPINION.Text = "参与调班人确认:";
            // 
            // flowLayoutPanel2
            // 
            this.flowLayoutPanel2.Controls.Add(this.btn_ok1);
            this.flowLayoutPanel2.Controls.Add(this.btn_refuse1);
            this.flowLayoutPanel2.Controls.Add(this.btn_close1);
            this.flowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.flowLayoutPanel2.Location = new System.Drawing.Point(2, 114);
            this.flowLayoutPanel2.Name = "flowLayoutPanel2";
            this.flowLayoutPanel2.Size = new System.Drawing.Size(579, 30);
            this.flowLayoutPanel2.TabIndex = 359;
            // 
            // btn_ok1
            // 
            this.btn_ok1.Location = new System.Drawing.Point(3, 3);
            this.btn_ok1.Name = "btn_ok1";
            this.btn_ok1.Size = new System.Drawing.Size(75, 23);
            this.btn_ok1.TabIndex = 0;
            this.btn_ok1.Text = "同意";
            this.btn_ok1.Click += new System.EventHandler(this.btn_ok1_Click);
            // 
            // btn_refuse1
            // 
            this.btn_refuse1.Location = new System.Drawing.Point(84, 3);
            this.btn_refuse1.Name = "btn_refuse1";
            this.btn_refuse1.Size = new System.Drawing.Size(75, 23);
            this.btn_refuse1.TabIndex = 1;
            this.btn_refuse1.Text = "不同意";
            this.btn_refuse1.Click += new System.EventHandler(this.btn_refuse1_Click);
            // 
            // btn_close1
            // 
            this.btn_close1.CausesValidation = false;
            this.btn_close1.Location = new System.Drawing.Point(165, 3);
            this.btn_close1.Name = "btn_close1";
            this.btn_close1.Size = new System.Drawing.Size(75, 23);
            this.btn_close1.TabIndex = 2;
            this.btn_close1.Text = "关闭";
            this.btn_close1.Click += new System.EventHandler(this.btn_close1_Click);
            // 
            // labelControl27
            // 
            this.labelControl27.Appearance.ForeColor = System.Drawing.Color.Red;
            this.labelControl27.Appearance.Options.UseForeColor = true;
            this.labelControl27.Location = new System.Drawing.Point(218, 91);
            this.labelControl27.Name = "labelControl27";
            this.labelControl27.Size = new System.Drawing.Size(7, 14);
            this.labelControl27.TabIndex = 358;
            this.labelControl27.Text = "*";
            // 
            // lbl_ADJU_EMP_OPINION
            // 
            this.lbl_ADJU_EMP_OPINION.Location = new System.Drawing.Point(17, 34);
            this.lbl_ADJU_EMP_OPINION.Name = "lbl_ADJU_EMP_OPINION";
            this.lbl_ADJU_EMP_OPINION.Size = new System.Drawing.Size(72, 14);
            this.lbl_ADJU_EMP_OPINION.TabIndex = 357;
            this.lbl_ADJU_EMP_OPINION.Text = "调班人意见：";
            // 
            // lbl_NEXT_APPR
            // 
            this.lbl_NEXT_APPR.Location = new System.Drawing.Point(17, 88);
            this.lbl_NEXT_APPR.Name = "lbl_NEXT_APPR";
            this.lbl_NEXT_APPR.Size = new System.Drawing.Size(72, 14);
            this.lbl_NEXT_APPR.TabIndex = 356;
            this.lbl_NEXT_APPR.Text = "下次签批人：";
            // 
            // be_NEXT_APPR
            // 
            this.be_NEXT_APPR.Location = new System.Drawing.Point(92, 85);
            this.be_NEXT_APPR.Name = "be_NEXT_APPR";
            this.be_NEXT_APPR.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.be_NEXT_APPR.Properties.ReadOnly = true;
            this.be_NEXT_APPR.Size = new System.Drawing.Size(120, 21);
            this.be_NEXT_APPR.TabIndex = 355;
            this.be_NEXT_APPR.Click += new System.EventHandler(this.be_NEXT_APPR_Click);
            // 
            // memo_ADJU_EMP_OPINION
            // 
            this.memo_ADJU_EMP_OPINION.Location = new System.Drawing.Point(92, 31);
            this.memo_ADJU_EMP_OPINION.Name = "memo_ADJU_EMP_OPINION";
            this.memo_ADJU_EMP_OPINION.Size = new System.Drawing.Size(486, 51);
            this.memo_ADJU_EMP_OPINION.TabIndex = 354;
            // 
            // grc_APPR_OPINION
            // 
            this.grc_APPR_OPINION.Controls.Add(this.flowLayoutPanel3);
            this.grc_APPR_OPINION.Controls.Add(this.lbl_APPR_OPINION);
            this.grc_APPR_OPINION.Controls.Add(this.memo_APPR_OPINION);
            this.grc_APPR_OPINION.Location = new System.Drawing.Point(23, 373);
            this.grc_APPR_OPINION.Name = "grc_APPR_OPINION";
            this.grc_APPR_OPINION.Size = new System.Drawing.Size(583, 121);
            this.grc_APPR_OPINION.TabIndex = 63;
            this.grc_APPR_OPINION.Text = "审核人确认:";
            // 
            // flowLayoutPanel3
            // 
            this.flowLayoutPanel3.Controls.Add(this.btn_ok2);
            this.flowLayoutPanel3.Controls.Add(this.btn_refuse2);
            this.flowLayoutPanel3.Controls.Add(this.btn_close2);
            this.flowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.flowLayoutPanel3.Location = new System.Drawing.Point(2, 89);
            this.flowLayoutPanel3.Name = "flowLayoutPanel3";
            this.flowLayoutPanel3.Size = new System.Drawing.Size(579, 30);
            this.flowLayoutPanel3.TabIndex = 363;
            // 
            // btn_ok2
            // 
            this.btn_ok2.Location = new System.Drawing.Point(3, 3);
            this.btn_ok2.Name = "btn_ok2";
            this.btn_ok2.Size = new System.Drawing.Size(75, 23);
            this.btn_ok2.TabIndex = 0;
            this.btn_ok2.Text = "同意";
            this.btn_ok2.Click += new System.EventHandler(this.btn_ok2_Click);
            // 
            // btn_refuse2
            // 
            this.btn_refuse2.Location = new System.Drawing.Point(84, 3);
            this.btn_refuse2.Name = "btn_refuse2";
            this.btn_refuse2.Size = new System.Drawing.Size(75, 23);
            this.btn_refuse2.TabIndex = 1;
            this.btn_refuse2.Text = "不同意";
            this.btn_refuse2.Click += new System.EventHandler(this.btn_refuse2_Click);
            // 
            // btn_close2
            // 
            this.btn_close2.CausesValidation = false;
            this.btn_close2.Location = new System.Drawing.Point(165, 3);
            this.btn_close2.Name = "btn_close2";
            this.btn_close2.Size = new System.Drawing.Size(75, 23);
            this.btn_close2.TabIndex = 2;
            this.btn_close2.Text = "关闭";
            this.btn_close2.Click += new System.EventHandler(this.btn_close2_Click);
            // 
            // lbl_APPR_OPINION
            // 
            this.lbl_APPR_OPINION.Location = new System.Drawing.Point(11, 33);
            this.lbl_APPR_OPINION.Name = "lbl_APPR_OPINION";
            this.lbl_APPR_OPINION.Size = new System.Drawing.Size(72, 14);
            this.lbl_APPR_OPINION.TabIndex = 361;
            this.lbl_APPR_OPINION.Text = "负责人意见：";
            // 
            // memo_APPR_OPINION
            // 
            this.memo_APPR_OPINION.Location = new System.Drawing.Point(86, 30);
            this.memo_APPR_OPINION.Name = "memo_APPR_OPINION";
            this.memo_APPR_OPINION.Size = new System.Drawing.Size(492, 51);
            this.memo_APPR_OPINION.TabIndex = 358;
            // 
            // memo_REQUEST_REMARK
            // 
            this.memo_REQUEST_REMARK.Location = new System.Drawing.Point(96, 104);
            this.memo_REQUEST_REMARK.Name = "memo_REQUEST_REMARK";
            this.memo_REQUEST_REMARK.Size = new System.Drawing.Size(486, 51);
            this.memo_REQUEST_REMARK.TabIndex = 59;
            // 
            // labelControl1
            // 
            this.labelControl1.Appearance.ForeColor = System.Drawing.Color.Red;
            this.labelControl1.Appearance.Options.UseForeColor = true;
            this.labelControl1.Location = new System.Drawing.Point(563, 39);
            this.labelControl1.Name = "labelControl1";
            this.labelControl1.Size = new System.Drawing.Size(7, 14);
            this.labelControl1.TabIndex = 359;
            this.labelControl1.Text = "*";
            // 
            // labelControl2
            // 
            this.labelControl2.Appearance.ForeColor = System.Drawing.Color.Red;
            this.labelControl2.Appearance.Options.UseForeColor = true;
            this.labelControl2.Location = new System.Drawing.Point(273, 63);
            this.labelControl2.Name = "labelControl2";
            this.labelControl2.Size = new System.Drawing.Size(7, 14);
            this.labelControl2.TabIndex = 360;
            this.labelControl2.Text = "*";
            // 
            // labelControl3
            // 
            this.labelControl3.Appearance.ForeColor = System.Drawing.Color.Red;
            this.labelControl3.Appearance.Options.UseForeColor = true;
            this.labelControl3.Location = new System.Drawing.Point(563, 63);
            this.labelControl3.Name = "labelControl3";
            this.labelControl3.Size = new System.Drawing.Size(7, 14);
            this.labelControl3.TabIndex = 361;
            this.labelControl3.Text = "*";
            // 
            // labelControl5
            // 
            this.labelControl5.Appearance.ForeColor = System.Drawing.Color.Red;
            this.labelControl5.Appearance.Options.UseForeColor = true;
            this.labelControl5.Location = new System.Drawing.Point(273, 87);
            this.labelControl5.Name = "labelControl5";
            this.labelControl5.Size = new System.Drawing.Size(7, 14);
            this.labelControl5.TabIndex = 362;
            this.labelControl5.Text = "*";
            // 
            // labelControl6
            // 
            this.labelControl6.Appearance.ForeColor = System.Drawing.Color.Red;
            this.labelControl6.Appearance.Options.UseForeColor = true;
            this.labelControl6.Location = new System.Drawing.Point(563, 87);
            this.labelControl6.Name = "labelControl6";
            this.labelControl6.Size = new System.Drawing.Size(7, 14);
            this.labelControl6.TabIndex = 363;
            this.labelControl6.Text = "*";
            // 
            // glue_REQUEST_SHIFT
            // 
            this.glue_REQUEST_SHIFT.EditValue = "";
            this.glue_REQUEST_SHIFT.Location = new System.Drawing.Point(96, 56);
            this.glue_REQUEST_SHIFT.Name = "glue_REQUEST_SHIFT";
            this.glue_REQUEST_SHIFT.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.glue_REQUEST_SHIFT.Properties.DisplayMember = "SHIFT_NAME";
            this.glue_REQUEST_SHIFT.Properties.NullText = "请选择调换前班次";
            this.glue_REQUEST_SHIFT.Properties.NullValuePrompt = "请选择调换前班次";
            this.glue_REQUEST_SHIFT.Properties.NullValuePromptShowForEmptyValue = true;
            this.glue_REQUEST_SHIFT.Properties.ValueMember = "SHIFT_GUID";
            this.glue_REQUEST_SHIFT.Properties.View = this.gridView1;
            this.glue_REQUEST_SHIFT.Size = new System.Drawing.Size(175, 21);
            this.glue_REQUEST_SHIFT.TabIndex = 364;
            // 
            // gridView1
            // 
            this.gridView1.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn_SHIFT_GUID,
            this.gridColumn_SHIFT_NAME});
            this.gridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.gridView1.Name = "gridView1";
            this.gridView1.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.gridView1.OptionsView.ShowGroupPanel = false;
            // 
            // glue_ADJU_SHIFT
            // 
            this.glue_ADJU_SHIFT.EditValue = "";
            this.glue_ADJU_SHIFT.Location = new System.Drawing.Point(96, 80);
            this.glue_ADJU_SHIFT.Name = "glue_ADJU_SHIFT";
            this.glue_ADJU_SHIFT.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.glue_ADJU_SHIFT.Properties.DisplayMember = "SHIFT_NAME";
            this.glue_ADJU_SHIFT.Properties.NullText = "请选择调班班次";
            this.glue_ADJU_SHIFT.Properties.NullValuePrompt = "请选择调班班次";
            this.glue_ADJU_SHIFT.Properties.NullValuePromptShowForEmptyValue = true;
            this.glue_ADJU_SHIFT.Properties.ValueMember = "SHIFT_GUID";
            this.glue_ADJU_SHIFT.Properties.View = this.gridView2;
            this.glue_ADJU_SHIFT.Size = new System.Drawing.Size(175, 21);
            this.glue_ADJU_SHIFT.TabIndex = 365;
            // 
            // gridView2
            // 
            this.gridView2.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn_ADJU_SHIFT_GUID,
            this.gridColumn_ADJU_SHIFT_NAME});
            this.gridView2.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.gridView2.Name = "gridView2";
            this.gridView2.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.gridView2.OptionsView.ShowGroupPanel = false;
            // 
            // grc_ADJU_INFO
            // 
            this.grc_ADJU_INFO.Controls.Add(this.flowLayoutPanel1);
            this.grc_ADJU_INFO.Controls.Add(this.lbl_REQUEST_EMP);
            this.grc_ADJU_INFO.Controls.Add(this.glue_ADJU_SHIFT);
            this.grc_ADJU_INFO.Controls.Add(this.glue_ADJU_EMP);
            this.grc_ADJU_INFO.Controls.Add(this.glue_REQUEST_SHIFT);
            this.grc_ADJU_INFO.Controls.Add(this.txt_REQUEST_EMP);
            this.grc_ADJU_INFO.Controls.Add(this.labelControl6);
            this.grc_ADJU_INFO.Controls.Add(this.lbl_ADJU_EMP);
            this.grc_ADJU_INFO.Controls.Add(this.labelControl5);
            this.grc_ADJU_INFO.Controls.Add(this.lbl_ADJU_DATE);
            this.grc_ADJU_INFO.Controls.Add(this.labelControl3);
            this.grc_ADJU_INFO.Controls.Add(this.de_REQUEST_DATE);
            this.grc_ADJU_INFO.Controls.Add(this.labelControl2);
            this.grc_ADJU_INFO.Controls.Add(this.lbl_REQUEST_SHIFT);
            this.grc_ADJU_INFO.Controls.Add(this.labelControl1);
            this.grc_ADJU_INFO.Controls.Add(this.lbl_ADJU_SHIFT);
            this.grc_ADJU_INFO.Controls.Add(this.de_ADJU_DATE);
            this.grc_ADJU_INFO.Controls.Add(this.lbl_REQUEST_REMARK);
            this.grc_ADJU_INFO.Controls.Add(this.lbl_REQUEST_DATE);
            this.grc_ADJU_INFO.Controls.Add(this.memo_REQUEST_REMARK);
            this.grc_ADJU_INFO.Location = new System.Drawing.Point(23, 12);
            this.grc_ADJU_INFO.Name = "grc_ADJU_INFO";
            this.grc_ADJU_INFO.Size = new System.Drawing.Size(583, 203);
            this.grc_ADJU_INFO.TabIndex = 366;
            this.grc_ADJU_INFO.Text = "申请信息";
            // 
            // flowLayoutPanel1
            // 
            this.flowLayoutPanel1.Controls.Add(this.btn_ok);
            this.flowLayoutPanel1.Controls.Add(this.btn_cancel);
            this.flowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.flowLayoutPanel1.Location = new System.Drawing.Point(2, 171);
            this.flowLayoutPanel1.Name = "flowLayoutPanel1";
            this.flowLayoutPanel1.Size = new System.Drawing.Size(579, 30);
            this.flowLayoutPanel1.TabIndex = 366;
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
            // gridColumn_ADJU_SHIFT_GUID
            // 
            this.gridColumn_ADJU_SHIFT_GUID.Caption = "班次编码";
            this.gridColumn_ADJU_SHIFT_GUID.FieldName = "SHIFT_GUID";
            this.gridColumn_ADJU_SHIFT_GUID.Name = "gridColumn_ADJU_SHIFT_GUID";
            // 
            // gridColumn_ADJU_SHIFT_NAME
            // 
            this.gridColumn_ADJU_SHIFT_NAME.Caption = "班次名称";
            this.gridColumn_ADJU_SHIFT_NAME.FieldName = "SHIFT_NAME";
            this.gridColumn_ADJU_SHIFT_NAME.Name = "gridColumn_ADJU_SHIFT_NAME";
            this.gridColumn_ADJU_SHIFT_NAME.Visible = true;
            this.gridColumn_ADJU_SHIFT_NAME.VisibleIndex = 0;
            // 
            // gridColumn_EMP_GUID
            // 
            this.gridColumn_EMP_GUID.Caption = "员工编号";
            this.gridColumn_EMP_GUID.FieldName = "EMP_GUID";
            this.gridColumn_EMP_GUID.Name = "gridColumn_EMP_GUID";
            // 
            // gridColumn_EMP_NAME
            // 
            this.gridColumn_EMP_NAME.Caption = "员工姓名";
            this.gridColumn_EMP_NAME.FieldName = "EMP_NAME";
            this.gridColumn_EMP_NAME.Name = "gridColumn_EMP_NAME";
            this.gridColumn_EMP_NAME.Visible = true;
            this.gridColumn_EMP_NAME.VisibleIndex = 0;
            // 
            // gridColumn_SHIFT_GUID
            // 
            this.gridColumn_SHIFT_GUID.Caption = "班次编码";
            this.gridColumn_SHIFT_GUID.FieldName = "SHIFT_GUID";
            this.gridColumn_SHIFT_GUID.Name = "gridColumn_SHIFT_GUID";
            // 
            // gridColumn_SHIFT_NAME
            // 
            this.gridColumn_SHIFT_NAME.Caption = "班次名称";
            this.gridColumn_SHIFT_NAME.FieldName = "SHIFT_NAME";
            this.gridColumn_SHIFT_NAME.Name = "gridColumn_SHIFT_NAME";
            this.gridColumn_SHIFT_NAME.Visible = true;
            this.gridColumn_SHIFT_NAME.VisibleIndex = 0;
            // 
            // F_CHANGE_SHIFT
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 14F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(631, 505);
            this.Controls.Add(this.grc_ADJU_INFO);
            this.Controls.Add(this.grc_APPR_OPINION);
            this.Controls.Add(this.grc_ADJU_OPINION);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.Name = "F_CHANGE_SHIFT";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "申请调班";
            ((System.ComponentModel.ISupportInitialize)(this.txt_REQUEST_EMP.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.glue_ADJU_EMP.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridLookUpEdit1View)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.de_ADJU_DATE.Properties.VistaTimeProperties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.de_ADJU_DATE.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.de_REQUEST_DATE.Properties.VistaTimeProperties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.de_REQUEST_DATE.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.grc_ADJU_OPINION)).EndInit();
            this.grc_ADJU_OPINION.ResumeLayout(false);
            this.grc_ADJU_OPINION.PerformLayout();
            this.flowLayoutPanel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.be_NEXT_APPR.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.memo_ADJU_EMP_OPINION.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.grc_APPR_OPINION)).EndInit();
            this.grc_APPR_OPINION.ResumeLayout(false);
            this.grc_APPR_OPINION.PerformLayout();
            this.flowLayoutPanel3.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.memo_APPR_OPINION.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.memo_REQUEST_REMARK.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.glue_REQUEST_SHIFT.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridView1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.glue_ADJU_SHIFT.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridView2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.grc_ADJU_INFO)).EndInit();
            this.grc_ADJU_INFO.ResumeLayout(false);
            this.grc_ADJU_INFO.PerformLayout();
            this.flowLayoutPanel1.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private DevExpress.XtraEditors.TextEdit txt_REQUEST_EMP;
        private DevExpress.XtraEditors.LabelControl lbl_ADJU_EMP;
        private DevExpress.XtraEditors.LabelControl lbl_REQUEST_EMP;
        private DevExpress.XtraEditors.LabelControl lbl_REQUEST_REMARK;
        private DevExpress.XtraEditors.GridLookUpEdit glue_ADJU_EMP;
        private DevExpress.XtraGrid.Views.Grid.GridView gridLookUpEdit1View;
        private DevExpress.XtraEditors.LabelControl lbl_REQUEST_DATE;
        private DevExpress.XtraEditors.LabelControl lbl_REQUEST_SHIFT;
        private DevExpress.XtraEditors.DateEdit de_ADJU_DATE;
        private DevExpress.XtraEditors.LabelControl lbl_ADJU_SHIFT;
        private DevExpress.XtraEditors.DateEdit de_REQUEST_DATE;
        private DevExpress.XtraEditors.LabelControl lbl_ADJU_DATE;
        private DevExpress.XtraEditors.GroupControl grc_ADJU_OPINION;
        private DevExpress.XtraEditors.GroupControl grc_APPR_OPINION;
        private DevExpress.XtraEditors.LabelControl labelControl27;
        private DevExpress.XtraEditors.LabelControl lbl_ADJU_EMP_OPINION;
        private DevExpress.XtraEditors.LabelControl lbl_NEXT_APPR;
        private DevExpress.XtraEditors.ButtonEdit be_NEXT_APPR;
        private DevExpress.XtraEditors.MemoEdit memo_ADJU_EMP_OPINION;
        private DevExpress.XtraEditors.LabelControl lbl_APPR_OPINION;
        private DevExpress.XtraEditors.MemoEdit memo_APPR_OPINION;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel2;
        private DevExpress.XtraEditors.SimpleButton btn_ok1;
        private DevExpress.XtraEditors.SimpleButton btn_refuse1;
        private DevExpress.XtraEditors.SimpleButton btn_close1;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel3;
        private DevExpress.XtraEditors.SimpleButton btn_ok2;
        private DevExpress.XtraEditors.SimpleButton btn_refuse2;
        private DevExpress.XtraEditors.SimpleButton btn_close2;
        private DevExpress.XtraEditors.MemoEdit memo_REQUEST_REMARK;
        private DevExpress.XtraEditors.LabelControl labelControl1;
        private DevExpress.XtraEditors.LabelControl labelControl2;
        private DevExpress.XtraEditors.LabelControl labelControl3;
        private DevExpress.XtraEditors.LabelControl labelControl5;
        private DevExpress.XtraEditors.LabelControl labelControl6;
        private DevExpress.XtraEditors.GridLookUpEdit glue_REQUEST_SHIFT;
        private DevExpress.XtraGrid.Views.Grid.GridView gridView1;
        private DevExpress.XtraEditors.GridLookUpEdit glue_ADJU_SHIFT;
        private DevExpress.XtraGrid.Views.Grid.GridView gridView2;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_SHIFT_GUID;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_SHIFT_NAME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_ADJU_SHIFT_GUID;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_ADJU_SHIFT_NAME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_EMP_NAME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_EMP_GUID;
        private DevExpress.XtraEditors.GroupControl grc_ADJU_INFO;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel1;
        private DevExpress.XtraEditors.SimpleButton btn_ok;
        private DevExpress.XtraEditors.SimpleButton btn_cancel;
    }
}
