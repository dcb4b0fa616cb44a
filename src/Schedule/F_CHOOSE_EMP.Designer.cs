namespace SCHEDULE
{
    partial class F_CHOOSE_EMP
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
            this.dgv_all = new DevExpress.XtraGrid.GridControl();
            this.grdHeader = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumn_EMP_GUID = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_EMP_CODE = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_EMP_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_SEX = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_DEPT_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_POSITION_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_CITY_CODE = new DevExpress.XtraGrid.Columns.GridColumn();
            this.flowLayoutPanel1.SuspendLayout();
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
            this.flowLayoutPanel1.Size = new System.Drawing.Size(640, 30);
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
            // dgv_all
            // 
            this.dgv_all.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv_all.Location = new System.Drawing.Point(0, 30);
            this.dgv_all.MainView = this.grdHeader;
            this.dgv_all.Name = "dgv_all";
            this.dgv_all.Size = new System.Drawing.Size(640, 420);
            this.dgv_all.TabIndex = 51;
            this.dgv_all.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.grdHeader});
            // 
            // grdHeader
            // 
            this.grdHeader.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            this.grdHeader.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn_EMP_GUID,
            this.gridColumn_EMP_CODE,
            this.gridColumn_EMP_NAME,
            this.gridColumn_SEX,
            this.gridColumn_DEPT_NAME,
            this.gridColumn_POSITION_NAME,
            this.gridColumn_CITY_CODE});
            this.grdHeader.GridControl = this.dgv_all;
            this.grdHeader.Name = "grdHeader";
            this.grdHeader.OptionsBehavior.Editable = false;
            this.grdHeader.OptionsBehavior.ReadOnly = true;
            this.grdHeader.OptionsSelection.MultiSelect = true;
            this.grdHeader.OptionsView.ColumnAutoWidth = false;
            this.grdHeader.OptionsView.ShowAutoFilterRow = true;
            this.grdHeader.OptionsView.ShowGroupPanel = false;
            // 
            // gridColumn_EMP_GUID
            // 
            this.gridColumn_EMP_GUID.Caption = "员工GUID";
            this.gridColumn_EMP_GUID.FieldName = "EMP_GUID";
            this.gridColumn_EMP_GUID.Name = "gridColumn_EMP_GUID";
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
            // gridColumn_SEX
            // 
            this.gridColumn_SEX.Caption = "性别";
            this.gridColumn_SEX.FieldName = "SEX";
            this.gridColumn_SEX.Name = "gridColumn_SEX";
            this.gridColumn_SEX.Visible = true;
            this.gridColumn_SEX.VisibleIndex = 2;
            // 
            // gridColumn_DEPT_NAME
            // 
            this.gridColumn_DEPT_NAME.Caption = "部门名称";
            this.gridColumn_DEPT_NAME.FieldName = "DEPT_NAME";
            this.gridColumn_DEPT_NAME.Name = "gridColumn_DEPT_NAME";
            this.gridColumn_DEPT_NAME.Visible = true;
            this.gridColumn_DEPT_NAME.VisibleIndex = 3;
            // 
            // gridColumn_POSITION_NAME
            // 
            this.gridColumn_POSITION_NAME.Caption = "岗位名称";
            this.gridColumn_POSITION_NAME.FieldName = "POSITION_NAME";
            this.gridColumn_POSITION_NAME.Name = "gridColumn_POSITION_NAME";
            this.gridColumn_POSITION_NAME.Visible = true;
            this.gridColumn_POSITION_NAME.VisibleIndex = 4;
            // 
            // gridColumn_CITY_CODE
            // 
            this.gridColumn_CITY_CODE.Caption = "所在地区";
            this.gridColumn_CITY_CODE.FieldName = "CITY_CODE";
            this.gridColumn_CITY_CODE.Name = "gridColumn_CITY_CODE";
            this.gridColumn_CITY_CODE.Visible = true;
            this.gridColumn_CITY_CODE.VisibleIndex = 5;
            // 
            // F_CHOOSE_EMP
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 14F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(640, 450);
            this.Controls.Add(this.dgv_all);
            this.Controls.Add(this.flowLayoutPanel1);
            this.MaximizeBox = false;
            this.Name = "F_CHOOSE_EMP";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "选取员工";
            this.Load += new System.EventHandler(this.F_CHOOSE_EMP_Load);
            this.flowLayoutPanel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv_all)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.grdHeader)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel1;
        private DevExpress.XtraEditors.SimpleButton btn_ok;
        private DevExpress.XtraEditors.SimpleButton btn_cancel;
        private DevExpress.XtraGrid.GridControl dgv_all;
        private DevExpress.XtraGrid.Views.Grid.GridView grdHeader;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_EMP_GUID;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_EMP_CODE;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_EMP_NAME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_SEX;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_DEPT_NAME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_POSITION_NAME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_CITY_CODE;
    }
}
