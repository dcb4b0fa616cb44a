namespace SCHEDULE {
    partial class F_CHOOSE_SHIFT {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing) {
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        private void InitializeComponent() {
            this.flowLayoutPanel1 = new System.Windows.Forms.FlowLayoutPanel();
            this.btn_ok = new DevExpress.XtraEditors.SimpleButton();
            this.btn_cancel = new DevExpress.XtraEditors.SimpleButton();
            this.dgv_all = new DevExpress.XtraGrid.GridControl();
            this.grdHeader = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumn_SHIFT_GUID = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_SHIFT_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_BEGIN_TIME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_END_TIME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_CITY_CODE = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_REMARK = new DevExpress.XtraGrid.Columns.GridColumn();
            this.repositoryItemImageComboBox1 = new DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox();
            this.repositoryItemCheckEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
            this.flowLayoutPanel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv_all)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.grdHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemImageComboBox1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckEdit1)).BeginInit();
            this.SuspendLayout();
            // 
            // flowLayoutPanel1
            // 
            this.flowLayoutPanel1.Controls.Add(this.btn_ok);
            this.flowLayoutPanel1.Controls.Add(this.btn_cancel);
            this.flowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.flowLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.flowLayoutPanel1.Name = "flowLayoutPanel1";
            this.flowLayoutPanel1.Size = new System.Drawing.Size(773, 30);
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
            this.dgv_all.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.repositoryItemImageComboBox1,
            this.repositoryItemCheckEdit1});
            this.dgv_all.Size = new System.Drawing.Size(773, 486);
            this.dgv_all.TabIndex = 51;
            this.dgv_all.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.grdHeader});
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
            this.gridColumn_SHIFT_NAME.Name = "gridColumn_SHIFT_NAME";
            this.gridColumn_SHIFT_NAME.Visible = true;
            this.gridColumn_SHIFT_NAME.VisibleIndex = 0;
            // 
            // gridColumn_BEGIN_TIME
            // 
            this.gridColumn_BEGIN_TIME.Caption = "开始时间";
            this.gridColumn_BEGIN_TIME.DisplayFormat.FormatString = "HH:mm:ss";
            this.gridColumn_BEGIN_TIME.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime;
            this.gridColumn_BEGIN_TIME.FieldName = "BEGIN_TIME";
            this.gridColumn_BEGIN_TIME.Name = "gridColumn_BEGIN_TIME";
            this.gridColumn_BEGIN_TIME.Visible = true;
            this.gridColumn_BEGIN_TIME.VisibleIndex = 1;
            // 
            // gridColumn_END_TIME
            // 
            this.gridColumn_END_TIME.Caption = "结束时间";
            this.gridColumn_END_TIME.DisplayFormat.FormatString = "HH:mm:ss";
            this.gridColumn_END_TIME.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime;
            this.gridColumn_END_TIME.FieldName = "END_TIME";
            this.gridColumn_END_TIME.Name = "gridColumn_END_TIME";
            this.gridColumn_END_TIME.Visible = true;
            this.gridColumn_END_TIME.VisibleIndex = 2;
            // 
            // gridColumn_CITY_CODE
            // 
            this.gridColumn_CITY_CODE.Caption = "地区";
            this.gridColumn_CITY_CODE.FieldName = "CITY_CODE";
            this.gridColumn_CITY_CODE.Name = "gridColumn_CITY_CODE";
            this.gridColumn_CITY_CODE.Visible = true;
            this.gridColumn_CITY_CODE.VisibleIndex = 3;
            // 
            // gridColumn_REMARK
            // 
            this.gridColumn_REMARK.Caption = "备注";
            this.gridColumn_REMARK.FieldName = "REMARK";
            this.gridColumn_REMARK.Name = "gridColumn_REMARK";
            this.gridColumn_REMARK.Visible = true;
            this.gridColumn_REMARK.VisibleIndex = 4;
            // 
            // repositoryItemImageComboBox1
            // 
            this.repositoryItemImageComboBox1.AutoHeight = false;
            this.repositoryItemImageComboBox1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.repositoryItemImageComboBox1.GlyphAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.repositoryItemImageComboBox1.Name = "repositoryItemImageComboBox1";
            // 
            // repositoryItemCheckEdit1
            // 
            this.repositoryItemCheckEdit1.AutoHeight = false;
            this.repositoryItemCheckEdit1.Name = "repositoryItemCheckEdit1";
            // 
            // F_CHOOSE_SHIFT
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 14F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(773, 516);
            this.Controls.Add(this.dgv_all);
            this.Controls.Add(this.flowLayoutPanel1);
            this.MaximizeBox = false;
            this.Name = "F_CHOOSE_SHIFT";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "选取班次";
            this.Load += new System.EventHandler(this.F_CHOOSE_SHIFT_Load);
            this.flowLayoutPanel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv_all)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.grdHeader)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemImageComboBox1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckEdit1)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel1;
        private DevExpress.XtraEditors.SimpleButton btn_ok;
        private DevExpress.XtraEditors.SimpleButton btn_cancel;
        private DevExpress.XtraGrid.GridControl dgv_all;
        private DevExpress.XtraGrid.Views.Grid.GridView grdHeader;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_SHIFT_GUID;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_SHIFT_NAME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_BEGIN_TIME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_END_TIME;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_CITY_CODE;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_REMARK;
        private DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox repositoryItemImageComboBox1;
        private DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit repositoryItemCheckEdit1;
    }
}
