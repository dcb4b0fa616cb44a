namespace SCHEDULE
{
    partial class F_SELCHATEMB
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
            this.flowLayoutPanel1 = new System.Windows.Forms.FlowLayoutPanel();
            this.btn_ok = new DevExpress.XtraEditors.SimpleButton();
            this.btn_cancel = new DevExpress.XtraEditors.SimpleButton();
            this.panelControl1 = new DevExpress.XtraEditors.PanelControl();
            this.lbl_EMP = new DevExpress.XtraEditors.LabelControl();
            this.glue_EMP = new DevExpress.XtraEditors.GridLookUpEdit();
            this.gridLookUpEdit1View = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumn_LK_EMP_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.lbl_CHAT_NO = new DevExpress.XtraEditors.LabelControl();
            this.glue_CHAT_NO = new DevExpress.XtraEditors.GridLookUpEdit();
            this.gridLookUpEdit2View = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumn_LK_CHAT_NO = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_LK_REMARK = new DevExpress.XtraGrid.Columns.GridColumn();
            this.btn_add = new DevExpress.XtraEditors.SimpleButton();
            this.btn_del = new DevExpress.XtraEditors.SimpleButton();
            this.dgv_all = new DevExpress.XtraGrid.GridControl();
            this.grdHeader = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumn_EMP_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_CHAT_NO = new DevExpress.XtraGrid.Columns.GridColumn();
            this.flowLayoutPanel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.panelControl1)).BeginInit();
            this.panelControl1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridLookUpEdit1View)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridLookUpEdit2View)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgv_all)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.grdHeader)).BeginInit();
            this.SuspendLayout();
            // 
            // flowLayoutPanel1
            // 
            this.flowLayoutPanel1.Controls.Add(this.btn_ok);
            this.flowLayoutPanel1.Controls.Add(this.btn_cancel);
            this.flowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.flowLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.flowLayoutPanel1.Name = "flowLayoutPanel1";
            this.flowLayoutPanel1.Size = new System.Drawing.Size(560, 30);
            this.flowLayoutPanel1.TabIndex = 50;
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
            // panelControl1
            // 
            this.panelControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            this.panelControl1.Controls.Add(this.lbl_EMP);
            this.panelControl1.Controls.Add(this.glue_EMP);
            this.panelControl1.Controls.Add(this.lbl_CHAT_NO);
            this.panelControl1.Controls.Add(this.glue_CHAT_NO);
            this.panelControl1.Controls.Add(this.btn_add);
            this.panelControl1.Controls.Add(this.btn_del);
            this.panelControl1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelControl1.Location = new System.Drawing.Point(0, 30);
            this.panelControl1.Name = "panelControl1";
            this.panelControl1.Size = new System.Drawing.Size(560, 36);
            this.panelControl1.TabIndex = 51;
            // 
            // lbl_EMP
            // 
            this.lbl_EMP.Location = new System.Drawing.Point(8, 10);
            this.lbl_EMP.Name = "lbl_EMP";
            this.lbl_EMP.TabIndex = 0;
            this.lbl_EMP.Text = "员工：";
            // 
            // glue_EMP
            // 
            this.glue_EMP.Location = new System.Drawing.Point(50, 7);
            this.glue_EMP.Name = "glue_EMP";
            this.glue_EMP.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.glue_EMP.Properties.DisplayMember = "EMP_NAME";
            this.glue_EMP.Properties.NullText = "请选择员工";
            this.glue_EMP.Properties.ValueMember = "EMP_GUID";
            this.glue_EMP.Properties.View = this.gridLookUpEdit1View;
            this.glue_EMP.Size = new System.Drawing.Size(130, 21);
            this.glue_EMP.TabIndex = 1;
            // 
            // gridLookUpEdit1View
            // 
            this.gridLookUpEdit1View.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn_LK_EMP_NAME});
            this.gridLookUpEdit1View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.gridLookUpEdit1View.Name = "gridLookUpEdit1View";
            this.gridLookUpEdit1View.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.gridLookUpEdit1View.OptionsView.ShowGroupPanel = false;
            // 
            // gridColumn_LK_EMP_NAME
            // 
            this.gridColumn_LK_EMP_NAME.Caption = "员工姓名";
            this.gridColumn_LK_EMP_NAME.FieldName = "EMP_NAME";
            this.gridColumn_LK_EMP_NAME.Name = "gridColumn_LK_EMP_NAME";
            this.gridColumn_LK_EMP_NAME.Visible = true;
            this.gridColumn_LK_EMP_NAME.VisibleIndex = 0;
            // 
            // lbl_CHAT_NO
            // 
            this.lbl_CHAT_NO.Location = new System.Drawing.Point(196, 10);
            this.lbl_CHAT_NO.Name = "lbl_CHAT_NO";
            this.lbl_CHAT_NO.TabIndex = 2;
            this.lbl_CHAT_NO.Text = "挂号：";
            // 
            // glue_CHAT_NO
            // 
            this.glue_CHAT_NO.Location = new System.Drawing.Point(238, 7);
            this.glue_CHAT_NO.Name = "glue_CHAT_NO";
            this.glue_CHAT_NO.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.glue_CHAT_NO.Properties.DisplayMember = "CHAT_NO";
            this.glue_CHAT_NO.Properties.NullText = "请选择挂号";
            this.glue_CHAT_NO.Properties.ValueMember = "CHAT_NO_GUID";
            this.glue_CHAT_NO.Properties.View = this.gridLookUpEdit2View;
            this.glue_CHAT_NO.Size = new System.Drawing.Size(130, 21);
            this.glue_CHAT_NO.TabIndex = 3;
            // 
            // gridLookUpEdit2View
            // 
            this.gridLookUpEdit2View.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn_LK_CHAT_NO,
            this.gridColumn_LK_REMARK});
            this.gridLookUpEdit2View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.gridLookUpEdit2View.Name = "gridLookUpEdit2View";
            this.gridLookUpEdit2View.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.gridLookUpEdit2View.OptionsView.ShowGroupPanel = false;
            // 
            // gridColumn_LK_CHAT_NO
            // 
            this.gridColumn_LK_CHAT_NO.Caption = "店铺挂号";
            this.gridColumn_LK_CHAT_NO.FieldName = "CHAT_NO";
            this.gridColumn_LK_CHAT_NO.Name = "gridColumn_LK_CHAT_NO";
            this.gridColumn_LK_CHAT_NO.Visible = true;
            this.gridColumn_LK_CHAT_NO.VisibleIndex = 0;
            // 
            // gridColumn_LK_REMARK
            // 
            this.gridColumn_LK_REMARK.Caption = "备注";
            this.gridColumn_LK_REMARK.FieldName = "REMARK";
            this.gridColumn_LK_REMARK.Name = "gridColumn_LK_REMARK";
            this.gridColumn_LK_REMARK.Visible = true;
            this.gridColumn_LK_REMARK.VisibleIndex = 1;
            // 
            // btn_add
            // 
            this.btn_add.Location = new System.Drawing.Point(384, 6);
            this.btn_add.Name = "btn_add";
            this.btn_add.Size = new System.Drawing.Size(75, 23);
            this.btn_add.TabIndex = 4;
            this.btn_add.Text = "添加";
            this.btn_add.Click += new System.EventHandler(this.btn_add_Click);
            // 
            // btn_del
            // 
            this.btn_del.Location = new System.Drawing.Point(465, 6);
            this.btn_del.Name = "btn_del";
            this.btn_del.Size = new System.Drawing.Size(75, 23);
            this.btn_del.TabIndex = 5;
            this.btn_del.Text = "删除";
            this.btn_del.Click += new System.EventHandler(this.btn_del_Click);
            // 
            // dgv_all
            // 
            this.dgv_all.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv_all.Location = new System.Drawing.Point(0, 66);
            this.dgv_all.MainView = this.grdHeader;
            this.dgv_all.Name = "dgv_all";
            this.dgv_all.Size = new System.Drawing.Size(560, 264);
            this.dgv_all.TabIndex = 52;
            this.dgv_all.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.grdHeader});
            // 
            // grdHeader
            // 
            this.grdHeader.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            this.grdHeader.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn_EMP_NAME,
            this.gridColumn_CHAT_NO});
            this.grdHeader.GridControl = this.dgv_all;
            this.grdHeader.Name = "grdHeader";
            this.grdHeader.OptionsBehavior.Editable = false;
            this.grdHeader.OptionsBehavior.ReadOnly = true;
            this.grdHeader.OptionsView.ShowGroupPanel = false;
            // 
            // gridColumn_EMP_NAME
            // 
            this.gridColumn_EMP_NAME.Caption = "员工";
            this.gridColumn_EMP_NAME.FieldName = "EMP_NAME";
            this.gridColumn_EMP_NAME.Name = "gridColumn_EMP_NAME";
            this.gridColumn_EMP_NAME.Visible = true;
            this.gridColumn_EMP_NAME.VisibleIndex = 0;
            // 
            // gridColumn_CHAT_NO
            // 
            this.gridColumn_CHAT_NO.Caption = "挂号";
            this.gridColumn_CHAT_NO.FieldName = "CHAT_NO";
            this.gridColumn_CHAT_NO.Name = "gridColumn_CHAT_NO";
            this.gridColumn_CHAT_NO.Visible = true;
            this.gridColumn_CHAT_NO.VisibleIndex = 1;
            // 
            // F_SELCHATEMB
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 14F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(560, 330);
            this.Controls.Add(this.dgv_all);
            this.Controls.Add(this.panelControl1);
            this.Controls.Add(this.flowLayoutPanel1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.Name = "F_SELCHATEMB";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "选择人员挂号";
            this.Load += new System.EventHandler(this.F_SELCHATEMB_Load);
            this.flowLayoutPanel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.panelControl1)).EndInit();
            this.panelControl1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.gridLookUpEdit1View)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridLookUpEdit2View)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgv_all)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.grdHeader)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel1;
        private DevExpress.XtraEditors.SimpleButton btn_ok;
        private DevExpress.XtraEditors.SimpleButton btn_cancel;
        private DevExpress.XtraEditors.PanelControl panelControl1;
        private DevExpress.XtraEditors.LabelControl lbl_EMP;
        private DevExpress.XtraEditors.GridLookUpEdit glue_EMP;
        private DevExpress.XtraGrid.Views.Grid.GridView gridLookUpEdit1View;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_LK_EMP_NAME;
        private DevExpress.XtraEditors.LabelControl lbl_CHAT_NO;
        private DevExpress.XtraEditors.GridLookUpEdit glue_CHAT_NO;
        private DevExpress.XtraGrid.Views.Grid.GridView gridLookUpEdit2View;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_LK_CHAT_NO;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_LK_REMARK;
        private DevExpress.XtraEditors.SimpleButton btn_add;
        private DevExpress.XtraEditors.SimpleButton btn_del;
        private DevExpress.XtraGrid.GridControl dgv_all;
        private DevExpress.XtraGrid.Views.Grid.GridView grdHeader;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_EMP_NAME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_CHAT_NO;
    }
}
