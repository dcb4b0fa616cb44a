namespace SCHEDULE
{
    partial class F_CHATNO_EDIT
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
            this.labelControl13 = new DevExpress.XtraEditors.LabelControl();
            this.lbl_REMARK = new DevExpress.XtraEditors.LabelControl();
            this.txt_CHAT_NO = new DevExpress.XtraEditors.TextEdit();
            this.lbl_CHAT_NO = new DevExpress.XtraEditors.LabelControl();
            this.memo_REMARK = new DevExpress.XtraEditors.MemoEdit();
            this.flowLayoutPanel1 = new System.Windows.Forms.FlowLayoutPanel();
            ((System.ComponentModel.ISupportInitialize)(this.txt_CHAT_NO.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.memo_REMARK.Properties)).BeginInit();
            this.flowLayoutPanel1.SuspendLayout();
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
            // labelControl13
            // 
            this.labelControl13.Appearance.ForeColor = System.Drawing.Color.Red;
            this.labelControl13.Appearance.Options.UseForeColor = true;
            this.labelControl13.Location = new System.Drawing.Point(367, 45);
            this.labelControl13.Name = "labelControl13";
            this.labelControl13.Size = new System.Drawing.Size(7, 14);
            this.labelControl13.TabIndex = 51;
            this.labelControl13.Text = "*";
            // 
            // lbl_REMARK
            // 
            this.lbl_REMARK.Location = new System.Drawing.Point(49, 62);
            this.lbl_REMARK.Name = "lbl_REMARK";
            this.lbl_REMARK.Size = new System.Drawing.Size(28, 14);
            this.lbl_REMARK.TabIndex = 55;
            this.lbl_REMARK.Text = "备注:";
            // 
            // txt_CHAT_NO
            // 
            this.txt_CHAT_NO.Location = new System.Drawing.Point(90, 38);
            this.txt_CHAT_NO.Name = "txt_CHAT_NO";
            this.txt_CHAT_NO.Properties.MaxLength = 25;
            this.txt_CHAT_NO.Size = new System.Drawing.Size(275, 21);
            this.txt_CHAT_NO.TabIndex = 0;
            // 
            // lbl_CHAT_NO
            // 
            this.lbl_CHAT_NO.Location = new System.Drawing.Point(25, 41);
            this.lbl_CHAT_NO.Name = "lbl_CHAT_NO";
            this.lbl_CHAT_NO.Size = new System.Drawing.Size(52, 14);
            this.lbl_CHAT_NO.TabIndex = 50;
            this.lbl_CHAT_NO.Text = "挂号名称:";
            // 
            // memo_REMARK
            // 
            this.memo_REMARK.Location = new System.Drawing.Point(90, 62);
            this.memo_REMARK.Name = "memo_REMARK";
            this.memo_REMARK.Properties.MaxLength = 250;
            this.memo_REMARK.Size = new System.Drawing.Size(275, 47);
            this.memo_REMARK.TabIndex = 1;
            // 
            // flowLayoutPanel1
            // 
            this.flowLayoutPanel1.Controls.Add(this.btn_ok);
            this.flowLayoutPanel1.Controls.Add(this.btn_cancel);
            this.flowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.flowLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.flowLayoutPanel1.Name = "flowLayoutPanel1";
            this.flowLayoutPanel1.Size = new System.Drawing.Size(399, 30);
            this.flowLayoutPanel1.TabIndex = 48;
            // 
            // F_CHATNO_EDIT
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 14F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(399, 120);
            this.Controls.Add(this.labelControl13);
            this.Controls.Add(this.lbl_REMARK);
            this.Controls.Add(this.txt_CHAT_NO);
            this.Controls.Add(this.lbl_CHAT_NO);
            this.Controls.Add(this.memo_REMARK);
            this.Controls.Add(this.flowLayoutPanel1);
            this.MaximizeBox = false;
            this.Name = "F_CHATNO_EDIT";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "添加挂号名称";
            this.Load += new System.EventHandler(this.F_CHATNO_EDIT_Load);
            ((System.ComponentModel.ISupportInitialize)(this.txt_CHAT_NO.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.memo_REMARK.Properties)).EndInit();
            this.flowLayoutPanel1.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private DevExpress.XtraEditors.SimpleButton btn_ok;
        private DevExpress.XtraEditors.SimpleButton btn_cancel;
        private DevExpress.XtraEditors.LabelControl labelControl13;
        private DevExpress.XtraEditors.LabelControl lbl_REMARK;
        private DevExpress.XtraEditors.TextEdit txt_CHAT_NO;
        private DevExpress.XtraEditors.LabelControl lbl_CHAT_NO;
        private DevExpress.XtraEditors.MemoEdit memo_REMARK;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel1;
    }
}
