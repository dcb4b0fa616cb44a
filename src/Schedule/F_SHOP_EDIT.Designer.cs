namespace SCHEDULE
{
    partial class F_SHOP_EDIT
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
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
            this.lbl_NICK = new DevExpress.XtraEditors.LabelControl();
            this.lbl_TITLE = new DevExpress.XtraEditors.LabelControl();
            this.lbl_ONLINE_SHOP_SHORT_NAME = new DevExpress.XtraEditors.LabelControl();
            this.memo_Remark = new DevExpress.XtraEditors.MemoEdit();
            this.labelControl13 = new DevExpress.XtraEditors.LabelControl();
            this.txt_TITLE = new DevExpress.XtraEditors.TextEdit();
            this.txt_SELLER_NAME = new DevExpress.XtraEditors.TextEdit();
            this.lbl_ONLINE_SHOP_POST_CODE = new DevExpress.XtraEditors.LabelControl();
            this.lbl_SELLER_NAME = new DevExpress.XtraEditors.LabelControl();
            this.lbl_BULLETIN = new DevExpress.XtraEditors.LabelControl();
            this.lbl_ONLINE_SHOP_DESC = new DevExpress.XtraEditors.LabelControl();
            this.txt_BULLETIN = new DevExpress.XtraEditors.TextEdit();
            this.txt_ONLINE_SHOP_DESC = new DevExpress.XtraEditors.TextEdit();
            this.txt_ONLINE_SHOP_POST_CODE = new DevExpress.XtraEditors.TextEdit();
            this.lbl_SELLER_AREAID = new DevExpress.XtraEditors.LabelControl();
            this.txt_SELLER_AREAID = new DevExpress.XtraEditors.TextEdit();
            this.txt_SELLER_POST_CODE = new DevExpress.XtraEditors.TextEdit();
            this.labelControl1 = new DevExpress.XtraEditors.LabelControl();
            this.labelControl2 = new DevExpress.XtraEditors.LabelControl();
            this.txt_SELLER_MOBILE = new DevExpress.XtraEditors.TextEdit();
            this.labelControl3 = new DevExpress.XtraEditors.LabelControl();
            this.txt_SELLER_TEL = new DevExpress.XtraEditors.TextEdit();
            this.txt_SELLER_REMARK = new DevExpress.XtraEditors.TextEdit();
            this.lbl_SELLER_REMARK = new DevExpress.XtraEditors.LabelControl();
            this.txt_NICK = new DevExpress.XtraEditors.TextEdit();
            this.txt_ONLINE_SHOP_SHORT_NAME = new DevExpress.XtraEditors.TextEdit();
            this.lbl_ONLINE_SHOP_TYPE = new DevExpress.XtraEditors.LabelControl();
            this.lbl_ONLINE_SHOP_NAME = new DevExpress.XtraEditors.LabelControl();
            this.txt_ONLINE_SHOP_TEL = new DevExpress.XtraEditors.TextEdit();
            this.lbl_ONLINE_SHOP_TEL = new DevExpress.XtraEditors.LabelControl();
            this.lbl_STAR_DATE = new DevExpress.XtraEditors.LabelControl();
            this.labelControl12 = new DevExpress.XtraEditors.LabelControl();
            this.glue_ONLINE_SHOP_TYPE = new DevExpress.XtraEditors.GridLookUpEdit();
            this.gridLookUpEdit1View = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.de_STAR_DATE = new DevExpress.XtraEditors.DateEdit();
            this.de_END_DATE = new DevExpress.XtraEditors.DateEdit();
            this.txt_SELLER_ADDR = new DevExpress.XtraEditors.TextEdit();
            this.labelControl7 = new DevExpress.XtraEditors.LabelControl();
            this.lbl_SELLER_TEL = new DevExpress.XtraEditors.LabelControl();
            this.lbl_END_DATE = new DevExpress.XtraEditors.LabelControl();
            this.editShop = new DevExpress.XtraEditors.GridLookUpEdit();
            this.gridView1 = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumn3 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_ONLINE_SHOP_TYPE_GUID = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn_TYPE_NAME = new DevExpress.XtraGrid.Columns.GridColumn();
            this.flowLayoutPanel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.memo_Remark.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_TITLE.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_SELLER_NAME.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_BULLETIN.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_ONLINE_SHOP_DESC.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_ONLINE_SHOP_POST_CODE.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_SELLER_AREAID.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_SELLER_POST_CODE.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_SELLER_MOBILE.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_SELLER_TEL.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_SELLER_REMARK.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_NICK.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_ONLINE_SHOP_SHORT_NAME.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_ONLINE_SHOP_TEL.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.glue_ONLINE_SHOP_TYPE.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridLookUpEdit1View)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.de_STAR_DATE.Properties.VistaTimeProperties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.de_STAR_DATE.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.de_END_DATE.Properties.VistaTimeProperties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.de_END_DATE.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_SELLER_ADDR.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.editShop.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridView1)).BeginInit();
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
            this.flowLayoutPanel1.TabIndex = 3;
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
            // lbl_NICK
            // 
            this.lbl_NICK.Location = new System.Drawing.Point(353, 69);
            this.lbl_NICK.Name = "lbl_NICK";
            this.lbl_NICK.Size = new System.Drawing.Size(52, 14);
            this.lbl_NICK.TabIndex = 24;
            this.lbl_NICK.Text = "卖家昵称:";
            // 
            // lbl_TITLE
            // 
            this.lbl_TITLE.Location = new System.Drawing.Point(42, 93);
            this.lbl_TITLE.Name = "lbl_TITLE";
            this.lbl_TITLE.Size = new System.Drawing.Size(52, 14);
            this.lbl_TITLE.TabIndex = 25;
            this.lbl_TITLE.Text = "店铺标题:";
            // 
            // lbl_ONLINE_SHOP_SHORT_NAME
            // 
            this.lbl_ONLINE_SHOP_SHORT_NAME.Location = new System.Drawing.Point(42, 69);
            this.lbl_ONLINE_SHOP_SHORT_NAME.Name = "lbl_ONLINE_SHOP_SHORT_NAME";
            this.lbl_ONLINE_SHOP_SHORT_NAME.Size = new System.Drawing.Size(52, 14);
            this.lbl_ONLINE_SHOP_SHORT_NAME.TabIndex = 23;
            this.lbl_ONLINE_SHOP_SHORT_NAME.Text = "店铺简称:";
            // 
            // memo_Remark
            // 
            this.memo_Remark.Location = new System.Drawing.Point(105, 258);
            this.memo_Remark.Name = "memo_Remark";
            this.memo_Remark.Properties.MaxLength = 250;
            this.memo_Remark.Size = new System.Drawing.Size(508, 47);
            this.memo_Remark.TabIndex = 18;
            // 
            // labelControl13
            // 
            this.labelControl13.Appearance.ForeColor = System.Drawing.Color.Red;
            this.labelControl13.Appearance.Options.UseForeColor = true;
            this.labelControl13.Location = new System.Drawing.Point(307, 49);
            this.labelControl13.Name = "labelControl13";
            this.labelControl13.Size = new System.Drawing.Size(7, 14);
            this.labelControl13.TabIndex = 20;
            this.labelControl13.Text = "*";
            // 
            // txt_TITLE
            // 
            this.txt_TITLE.Location = new System.Drawing.Point(105, 90);
            this.txt_TITLE.Name = "txt_TITLE";
            this.txt_TITLE.Properties.MaxLength = 25;
            this.txt_TITLE.Size = new System.Drawing.Size(200, 21);
            this.txt_TITLE.TabIndex = 4;
            // 
            // txt_SELLER_NAME
            // 
            this.txt_SELLER_NAME.EditValue = "";
            this.txt_SELLER_NAME.Location = new System.Drawing.Point(413, 162);
            this.txt_SELLER_NAME.Name = "txt_SELLER_NAME";
            this.txt_SELLER_NAME.Properties.MaxLength = 25;
            this.txt_SELLER_NAME.Size = new System.Drawing.Size(200, 21);
            this.txt_SELLER_NAME.TabIndex = 11;
            // 
            // lbl_ONLINE_SHOP_POST_CODE
            // 
            this.lbl_ONLINE_SHOP_POST_CODE.Location = new System.Drawing.Point(42, 141);
            this.lbl_ONLINE_SHOP_POST_CODE.Name = "lbl_ONLINE_SHOP_POST_CODE";
            this.lbl_ONLINE_SHOP_POST_CODE.Size = new System.Drawing.Size(52, 14);
            this.lbl_ONLINE_SHOP_POST_CODE.TabIndex = 29;
            this.lbl_ONLINE_SHOP_POST_CODE.Text = "店铺邮编:";
            // 
            // lbl_SELLER_NAME
            // 
            this.lbl_SELLER_NAME.Location = new System.Drawing.Point(353, 165);
            this.lbl_SELLER_NAME.Name = "lbl_SELLER_NAME";
            this.lbl_SELLER_NAME.Size = new System.Drawing.Size(52, 14);
            this.lbl_SELLER_NAME.TabIndex = 32;
            this.lbl_SELLER_NAME.Text = "卖家姓名:";
            // 
            // lbl_BULLETIN
            // 
            this.lbl_BULLETIN.Location = new System.Drawing.Point(66, 117);
            this.lbl_BULLETIN.Name = "lbl_BULLETIN";
            this.lbl_BULLETIN.Size = new System.Drawing.Size(28, 14);
            this.lbl_BULLETIN.TabIndex = 27;
            this.lbl_BULLETIN.Text = "公告:";
            // 
            // lbl_ONLINE_SHOP_DESC
            // 
            this.lbl_ONLINE_SHOP_DESC.Location = new System.Drawing.Point(353, 93);
            this.lbl_ONLINE_SHOP_DESC.Name = "lbl_ONLINE_SHOP_DESC";
            this.lbl_ONLINE_SHOP_DESC.Size = new System.Drawing.Size(52, 14);
            this.lbl_ONLINE_SHOP_DESC.TabIndex = 26;
            this.lbl_ONLINE_SHOP_DESC.Text = "店铺介绍:";
            // 
            // txt_BULLETIN
            // 
            this.txt_BULLETIN.Location = new System.Drawing.Point(105, 114);
            this.txt_BULLETIN.Name = "txt_BULLETIN";
            this.txt_BULLETIN.Properties.MaxLength = 25;
            this.txt_BULLETIN.Size = new System.Drawing.Size(200, 21);
            this.txt_BULLETIN.TabIndex = 6;
            // 
            // txt_ONLINE_SHOP_DESC
            // 
            this.txt_ONLINE_SHOP_DESC.Location = new System.Drawing.Point(413, 90);
            this.txt_ONLINE_SHOP_DESC.Name = "txt_ONLINE_SHOP_DESC";
            this.txt_ONLINE_SHOP_DESC.Properties.MaxLength = 25;
            this.txt_ONLINE_SHOP_DESC.Size = new System.Drawing.Size(200, 21);
            this.txt_ONLINE_SHOP_DESC.TabIndex = 5;
            // 
            // txt_ONLINE_SHOP_POST_CODE
            // 
            this.txt_ONLINE_SHOP_POST_CODE.Location = new System.Drawing.Point(105, 138);
            this.txt_ONLINE_SHOP_POST_CODE.Name = "txt_ONLINE_SHOP_POST_CODE";
            this.txt_ONLINE_SHOP_POST_CODE.Properties.MaxLength = 25;
            this.txt_ONLINE_SHOP_POST_CODE.Size = new System.Drawing.Size(200, 21);
            this.txt_ONLINE_SHOP_POST_CODE.TabIndex = 8;
            // 
            // lbl_SELLER_AREAID
            // 
            this.lbl_SELLER_AREAID.Location = new System.Drawing.Point(18, 189);
            this.lbl_SELLER_AREAID.Name = "lbl_SELLER_AREAID";
            this.lbl_SELLER_AREAID.Size = new System.Drawing.Size(76, 14);
            this.lbl_SELLER_AREAID.TabIndex = 33;
            this.lbl_SELLER_AREAID.Text = "卖家行政编码:";
            // 
            // txt_SELLER_AREAID
            // 
            this.txt_SELLER_AREAID.Location = new System.Drawing.Point(105, 186);
            this.txt_SELLER_AREAID.Name = "txt_SELLER_AREAID";
            this.txt_SELLER_AREAID.Properties.MaxLength = 25;
            this.txt_SELLER_AREAID.Size = new System.Drawing.Size(200, 21);
            this.txt_SELLER_AREAID.TabIndex = 12;
            // 
            // txt_SELLER_POST_CODE
            // 
            this.txt_SELLER_POST_CODE.EditValue = "";
            this.txt_SELLER_POST_CODE.Location = new System.Drawing.Point(413, 186);
            this.txt_SELLER_POST_CODE.Name = "txt_SELLER_POST_CODE";
            this.txt_SELLER_POST_CODE.Properties.MaxLength = 25;
            this.txt_SELLER_POST_CODE.Size = new System.Drawing.Size(200, 21);
            this.txt_SELLER_POST_CODE.TabIndex = 13;
            // 
            // labelControl1
            // 
            this.labelControl1.Location = new System.Drawing.Point(353, 189);
            this.labelControl1.Name = "labelControl1";
            this.labelControl1.Size = new System.Drawing.Size(52, 14);
            this.labelControl1.TabIndex = 34;
            this.labelControl1.Text = "卖家邮编:";
            // 
            // labelControl2
            // 
            this.labelControl2.Location = new System.Drawing.Point(66, 260);
            this.labelControl2.Name = "labelControl2";
            this.labelControl2.Size = new System.Drawing.Size(28, 14);
            this.labelControl2.TabIndex = 39;
            this.labelControl2.Text = "备注:";
            // 
            // txt_SELLER_MOBILE
            // 
            this.txt_SELLER_MOBILE.EditValue = "";
            this.txt_SELLER_MOBILE.Location = new System.Drawing.Point(105, 234);
            this.txt_SELLER_MOBILE.Name = "txt_SELLER_MOBILE";
            this.txt_SELLER_MOBILE.Properties.MaxLength = 25;
            this.txt_SELLER_MOBILE.Size = new System.Drawing.Size(200, 21);
            this.txt_SELLER_MOBILE.TabIndex = 16;
            // 
            // labelControl3
            // 
            this.labelControl3.Location = new System.Drawing.Point(30, 237);
            this.labelControl3.Name = "labelControl3";
            this.labelControl3.Size = new System.Drawing.Size(64, 14);
            this.labelControl3.TabIndex = 37;
            this.labelControl3.Text = "卖家手机号:";
            // 
            // txt_SELLER_TEL
            // 
            this.txt_SELLER_TEL.Location = new System.Drawing.Point(413, 210);
            this.txt_SELLER_TEL.Name = "txt_SELLER_TEL";
            this.txt_SELLER_TEL.Properties.MaxLength = 25;
            this.txt_SELLER_TEL.Size = new System.Drawing.Size(200, 21);
            this.txt_SELLER_TEL.TabIndex = 15;
            // 
            // txt_SELLER_REMARK
            // 
            this.txt_SELLER_REMARK.Location = new System.Drawing.Point(413, 234);
            this.txt_SELLER_REMARK.Name = "txt_SELLER_REMARK";
            this.txt_SELLER_REMARK.Properties.MaxLength = 25;
            this.txt_SELLER_REMARK.Size = new System.Drawing.Size(200, 21);
            this.txt_SELLER_REMARK.TabIndex = 17;
            // 
            // lbl_SELLER_REMARK
            // 
            this.lbl_SELLER_REMARK.Location = new System.Drawing.Point(329, 237);
            this.lbl_SELLER_REMARK.Name = "lbl_SELLER_REMARK";
            this.lbl_SELLER_REMARK.Size = new System.Drawing.Size(76, 14);
            this.lbl_SELLER_REMARK.TabIndex = 38;
            this.lbl_SELLER_REMARK.Text = "卖家发货备注:";
            // 
            // txt_NICK
            // 
            this.txt_NICK.Location = new System.Drawing.Point(413, 66);
            this.txt_NICK.Name = "txt_NICK";
            this.txt_NICK.Properties.MaxLength = 25;
            this.txt_NICK.Size = new System.Drawing.Size(200, 21);
            this.txt_NICK.TabIndex = 3;
            // 
            // txt_ONLINE_SHOP_SHORT_NAME
            // 
            this.txt_ONLINE_SHOP_SHORT_NAME.Location = new System.Drawing.Point(105, 66);
            this.txt_ONLINE_SHOP_SHORT_NAME.Name = "txt_ONLINE_SHOP_SHORT_NAME";
            this.txt_ONLINE_SHOP_SHORT_NAME.Properties.MaxLength = 25;
            this.txt_ONLINE_SHOP_SHORT_NAME.Size = new System.Drawing.Size(200, 21);
            this.txt_ONLINE_SHOP_SHORT_NAME.TabIndex = 2;
            // 
            // lbl_ONLINE_SHOP_TYPE
            // 
            this.lbl_ONLINE_SHOP_TYPE.Location = new System.Drawing.Point(353, 45);
            this.lbl_ONLINE_SHOP_TYPE.Name = "lbl_ONLINE_SHOP_TYPE";
            this.lbl_ONLINE_SHOP_TYPE.Size = new System.Drawing.Size(52, 14);
            this.lbl_ONLINE_SHOP_TYPE.TabIndex = 21;
            this.lbl_ONLINE_SHOP_TYPE.Text = "店铺类型:";
            // 
            // lbl_ONLINE_SHOP_NAME
            // 
            this.lbl_ONLINE_SHOP_NAME.Location = new System.Drawing.Point(42, 45);
            this.lbl_ONLINE_SHOP_NAME.Name = "lbl_ONLINE_SHOP_NAME";
            this.lbl_ONLINE_SHOP_NAME.Size = new System.Drawing.Size(52, 14);
            this.lbl_ONLINE_SHOP_NAME.TabIndex = 19;
            this.lbl_ONLINE_SHOP_NAME.Text = "店铺名称:";
            // 
            // txt_ONLINE_SHOP_TEL
            // 
            this.txt_ONLINE_SHOP_TEL.Location = new System.Drawing.Point(413, 114);
            this.txt_ONLINE_SHOP_TEL.Name = "txt_ONLINE_SHOP_TEL";
            this.txt_ONLINE_SHOP_TEL.Properties.MaxLength = 25;
            this.txt_ONLINE_SHOP_TEL.Size = new System.Drawing.Size(200, 21);
            this.txt_ONLINE_SHOP_TEL.TabIndex = 7;
            // 
            // lbl_ONLINE_SHOP_TEL
            // 
            this.lbl_ONLINE_SHOP_TEL.Location = new System.Drawing.Point(353, 117);
            this.lbl_ONLINE_SHOP_TEL.Name = "lbl_ONLINE_SHOP_TEL";
            this.lbl_ONLINE_SHOP_TEL.Size = new System.Drawing.Size(52, 14);
            this.lbl_ONLINE_SHOP_TEL.TabIndex = 28;
            this.lbl_ONLINE_SHOP_TEL.Text = "店铺电话:";
            // 
            // lbl_STAR_DATE
            // 
            this.lbl_STAR_DATE.Location = new System.Drawing.Point(42, 165);
            this.lbl_STAR_DATE.Name = "lbl_STAR_DATE";
            this.lbl_STAR_DATE.Size = new System.Drawing.Size(52, 14);
            this.lbl_STAR_DATE.TabIndex = 31;
            this.lbl_STAR_DATE.Text = "起始时间:";
            // 
            // labelControl12
            // 
            this.labelControl12.Appearance.ForeColor = System.Drawing.Color.Red;
            this.labelControl12.Appearance.Options.UseForeColor = true;
            this.labelControl12.Location = new System.Drawing.Point(615, 49);
            this.labelControl12.Name = "labelControl12";
            this.labelControl12.Size = new System.Drawing.Size(7, 14);
            this.labelControl12.TabIndex = 22;
            this.labelControl12.Text = "*";
            // 
            // glue_ONLINE_SHOP_TYPE
            // 
            this.glue_ONLINE_SHOP_TYPE.EditValue = "";
            this.glue_ONLINE_SHOP_TYPE.Location = new System.Drawing.Point(413, 42);
            this.glue_ONLINE_SHOP_TYPE.Name = "glue_ONLINE_SHOP_TYPE";
            this.glue_ONLINE_SHOP_TYPE.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.glue_ONLINE_SHOP_TYPE.Properties.DisplayMember = "TYPE_NAME";
            this.glue_ONLINE_SHOP_TYPE.Properties.NullText = "请选择店铺类型";
            this.glue_ONLINE_SHOP_TYPE.Properties.NullValuePrompt = "请选择店铺类型";
            this.glue_ONLINE_SHOP_TYPE.Properties.NullValuePromptShowForEmptyValue = true;
            this.glue_ONLINE_SHOP_TYPE.Properties.ValueMember = "ONLINE_SHOP_TYPE_GUID";
            this.glue_ONLINE_SHOP_TYPE.Properties.View = this.gridLookUpEdit1View;
            this.glue_ONLINE_SHOP_TYPE.Size = new System.Drawing.Size(200, 21);
            this.glue_ONLINE_SHOP_TYPE.TabIndex = 1;
            // 
            // gridLookUpEdit1View
            // 
            this.gridLookUpEdit1View.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn_ONLINE_SHOP_TYPE_GUID,
            this.gridColumn_TYPE_NAME});
            this.gridLookUpEdit1View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.gridLookUpEdit1View.Name = "gridLookUpEdit1View";
            this.gridLookUpEdit1View.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.gridLookUpEdit1View.OptionsView.ShowGroupPanel = false;
            // 
            // de_STAR_DATE
            // 
            this.de_STAR_DATE.EditValue = null;
            this.de_STAR_DATE.Location = new System.Drawing.Point(105, 162);
            this.de_STAR_DATE.Name = "de_STAR_DATE";
            this.de_STAR_DATE.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.de_STAR_DATE.Properties.MaxValue = new System.DateTime(9999, 12, 31, 0, 0, 0, 0);
            this.de_STAR_DATE.Properties.MinValue = new System.DateTime(1753, 1, 1, 0, 0, 0, 0);
            this.de_STAR_DATE.Properties.VistaTimeProperties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.de_STAR_DATE.Size = new System.Drawing.Size(200, 21);
            this.de_STAR_DATE.TabIndex = 10;
            // 
            // de_END_DATE
            // 
            this.de_END_DATE.EditValue = null;
            this.de_END_DATE.Location = new System.Drawing.Point(413, 138);
            this.de_END_DATE.Name = "de_END_DATE";
            this.de_END_DATE.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.de_END_DATE.Properties.VistaTimeProperties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.de_END_DATE.Size = new System.Drawing.Size(200, 21);
            this.de_END_DATE.TabIndex = 9;
            // 
            // txt_SELLER_ADDR
            // 
            this.txt_SELLER_ADDR.EditValue = "";
            this.txt_SELLER_ADDR.Location = new System.Drawing.Point(105, 210);
            this.txt_SELLER_ADDR.Name = "txt_SELLER_ADDR";
            this.txt_SELLER_ADDR.Properties.MaxLength = 25;
            this.txt_SELLER_ADDR.Size = new System.Drawing.Size(200, 21);
            this.txt_SELLER_ADDR.TabIndex = 14;
            // 
            // labelControl7
            // 
            this.labelControl7.Location = new System.Drawing.Point(42, 213);
            this.labelControl7.Name = "labelControl7";
            this.labelControl7.Size = new System.Drawing.Size(52, 14);
            this.labelControl7.TabIndex = 35;
            this.labelControl7.Text = "卖家地址:";
            // 
            // lbl_SELLER_TEL
            // 
            this.lbl_SELLER_TEL.Location = new System.Drawing.Point(353, 213);
            this.lbl_SELLER_TEL.Name = "lbl_SELLER_TEL";
            this.lbl_SELLER_TEL.Size = new System.Drawing.Size(52, 14);
            this.lbl_SELLER_TEL.TabIndex = 36;
            this.lbl_SELLER_TEL.Text = "卖家电话:";
            // 
            // lbl_END_DATE
            // 
            this.lbl_END_DATE.Location = new System.Drawing.Point(353, 141);
            this.lbl_END_DATE.Name = "lbl_END_DATE";
            this.lbl_END_DATE.Size = new System.Drawing.Size(52, 14);
            this.lbl_END_DATE.TabIndex = 30;
            this.lbl_END_DATE.Text = "终止时间:";
            // 
            // editShop
            // 
            this.editShop.Location = new System.Drawing.Point(105, 42);
            this.editShop.Name = "editShop";
            this.editShop.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.editShop.Properties.DisplayMember = "ONLINE_SHOP_NAME";
            this.editShop.Properties.NullText = "";
            this.editShop.Properties.PopupFormSize = new System.Drawing.Size(130, 0);
            this.editShop.Properties.ValueMember = "ONLINE_SHOP_GUID";
            this.editShop.Properties.View = this.gridView1;
            this.editShop.Size = new System.Drawing.Size(200, 21);
            this.editShop.TabIndex = 46;
            this.editShop.EditValueChanged += new System.EventHandler(this.editShop_EditValueChanged);
            // 
            // gridView1
            // 
            this.gridView1.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn3});
            this.gridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.gridView1.Name = "gridView1";
            this.gridView1.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.gridView1.OptionsView.ShowGroupPanel = false;
            // 
            // gridColumn3
            // 
            this.gridColumn3.Caption = "名称";
            this.gridColumn3.FieldName = "ONLINE_SHOP_NAME";
            this.gridColumn3.Name = "gridColumn3";
            this.gridColumn3.Visible = true;
            this.gridColumn3.VisibleIndex = 0;
            this.gridColumn3.Width = 130;
            // 
            // gridColumn_ONLINE_SHOP_TYPE_GUID
            // 
            this.gridColumn_ONLINE_SHOP_TYPE_GUID.Caption = "类型编码";
            this.gridColumn_ONLINE_SHOP_TYPE_GUID.FieldName = "ONLINE_SHOP_TYPE_GUID";
            this.gridColumn_ONLINE_SHOP_TYPE_GUID.Name = "gridColumn_ONLINE_SHOP_TYPE_GUID";
            // 
            // gridColumn_TYPE_NAME
            // 
            this.gridColumn_TYPE_NAME.Caption = "类型";
            this.gridColumn_TYPE_NAME.FieldName = "TYPE_NAME";
            this.gridColumn_TYPE_NAME.Name = "gridColumn_TYPE_NAME";
            this.gridColumn_TYPE_NAME.Visible = true;
            this.gridColumn_TYPE_NAME.VisibleIndex = 0;
            // 
            // F_SHOP_EDIT
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 14F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(640, 322);
            this.Controls.Add(this.editShop);
            this.Controls.Add(this.txt_SELLER_ADDR);
            this.Controls.Add(this.labelControl7);
            this.Controls.Add(this.de_END_DATE);
            this.Controls.Add(this.de_STAR_DATE);
            this.Controls.Add(this.labelControl12);
            this.Controls.Add(this.lbl_END_DATE);
            this.Controls.Add(this.lbl_STAR_DATE);
            this.Controls.Add(this.txt_ONLINE_SHOP_TEL);
            this.Controls.Add(this.lbl_ONLINE_SHOP_TEL);
            this.Controls.Add(this.lbl_ONLINE_SHOP_TYPE);
            this.Controls.Add(this.txt_ONLINE_SHOP_SHORT_NAME);
            this.Controls.Add(this.txt_NICK);
            this.Controls.Add(this.txt_SELLER_REMARK);
            this.Controls.Add(this.lbl_SELLER_REMARK);
            this.Controls.Add(this.txt_SELLER_MOBILE);
            this.Controls.Add(this.labelControl3);
            this.Controls.Add(this.txt_SELLER_TEL);
            this.Controls.Add(this.lbl_SELLER_TEL);
            this.Controls.Add(this.txt_SELLER_POST_CODE);
            this.Controls.Add(this.labelControl1);
            this.Controls.Add(this.txt_SELLER_AREAID);
            this.Controls.Add(this.lbl_SELLER_AREAID);
            this.Controls.Add(this.txt_ONLINE_SHOP_POST_CODE);
            this.Controls.Add(this.txt_ONLINE_SHOP_DESC);
            this.Controls.Add(this.txt_BULLETIN);
            this.Controls.Add(this.txt_SELLER_NAME);
            this.Controls.Add(this.lbl_ONLINE_SHOP_DESC);
            this.Controls.Add(this.lbl_BULLETIN);
            this.Controls.Add(this.lbl_ONLINE_SHOP_POST_CODE);
            this.Controls.Add(this.lbl_SELLER_NAME);
            this.Controls.Add(this.txt_TITLE);
            this.Controls.Add(this.labelControl13);
            this.Controls.Add(this.lbl_NICK);
            this.Controls.Add(this.lbl_TITLE);
            this.Controls.Add(this.lbl_ONLINE_SHOP_SHORT_NAME);
            this.Controls.Add(this.labelControl2);
            this.Controls.Add(this.lbl_ONLINE_SHOP_NAME);
            this.Controls.Add(this.memo_Remark);
            this.Controls.Add(this.flowLayoutPanel1);
            this.Controls.Add(this.glue_ONLINE_SHOP_TYPE);
            this.MaximizeBox = false;
            this.Name = "F_SHOP_EDIT";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "添加店铺";
            this.Load += new System.EventHandler(this.F_SHOP_EDIT_Load);
            this.flowLayoutPanel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.memo_Remark.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_TITLE.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_SELLER_NAME.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_BULLETIN.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_ONLINE_SHOP_DESC.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_ONLINE_SHOP_POST_CODE.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_SELLER_AREAID.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_SELLER_POST_CODE.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_SELLER_MOBILE.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_SELLER_TEL.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_SELLER_REMARK.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_NICK.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_ONLINE_SHOP_SHORT_NAME.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_ONLINE_SHOP_TEL.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.glue_ONLINE_SHOP_TYPE.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridLookUpEdit1View)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.de_STAR_DATE.Properties.VistaTimeProperties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.de_STAR_DATE.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.de_END_DATE.Properties.VistaTimeProperties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.de_END_DATE.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_SELLER_ADDR.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.editShop.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridView1)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel1;
        private DevExpress.XtraEditors.SimpleButton btn_ok;
        private DevExpress.XtraEditors.SimpleButton btn_cancel;
        private DevExpress.XtraEditors.LabelControl lbl_NICK;
        private DevExpress.XtraEditors.LabelControl lbl_TITLE;
        private DevExpress.XtraEditors.LabelControl lbl_ONLINE_SHOP_SHORT_NAME;
        private DevExpress.XtraEditors.MemoEdit memo_Remark;
        private DevExpress.XtraEditors.LabelControl labelControl13;
        private DevExpress.XtraEditors.TextEdit txt_TITLE;
        private DevExpress.XtraEditors.TextEdit txt_SELLER_NAME;
        private DevExpress.XtraEditors.LabelControl lbl_ONLINE_SHOP_POST_CODE;
        private DevExpress.XtraEditors.LabelControl lbl_SELLER_NAME;
        private DevExpress.XtraEditors.LabelControl lbl_BULLETIN;
        private DevExpress.XtraEditors.LabelControl lbl_ONLINE_SHOP_DESC;
        private DevExpress.XtraEditors.TextEdit txt_BULLETIN;
        private DevExpress.XtraEditors.TextEdit txt_ONLINE_SHOP_DESC;
        private DevExpress.XtraEditors.TextEdit txt_ONLINE_SHOP_POST_CODE;
        private DevExpress.XtraEditors.LabelControl lbl_SELLER_AREAID;
        private DevExpress.XtraEditors.TextEdit txt_SELLER_AREAID;
        private DevExpress.XtraEditors.TextEdit txt_SELLER_POST_CODE;
        private DevExpress.XtraEditors.LabelControl labelControl1;
        private DevExpress.XtraEditors.LabelControl labelControl2;
        private DevExpress.XtraEditors.TextEdit txt_SELLER_MOBILE;
        private DevExpress.XtraEditors.LabelControl labelControl3;
        private DevExpress.XtraEditors.TextEdit txt_SELLER_TEL;
        private DevExpress.XtraEditors.TextEdit txt_SELLER_REMARK;
        private DevExpress.XtraEditors.LabelControl lbl_SELLER_REMARK;
        private DevExpress.XtraEditors.TextEdit txt_NICK;
        private DevExpress.XtraEditors.TextEdit txt_ONLINE_SHOP_SHORT_NAME;
        private DevExpress.XtraEditors.LabelControl lbl_ONLINE_SHOP_TYPE;
        private DevExpress.XtraEditors.LabelControl lbl_ONLINE_SHOP_NAME;
        private DevExpress.XtraEditors.TextEdit txt_ONLINE_SHOP_TEL;
        private DevExpress.XtraEditors.LabelControl lbl_ONLINE_SHOP_TEL;
        private DevExpress.XtraEditors.LabelControl lbl_STAR_DATE;
        private DevExpress.XtraEditors.LabelControl labelControl12;
        private DevExpress.XtraEditors.GridLookUpEdit glue_ONLINE_SHOP_TYPE;
        private DevExpress.XtraGrid.Views.Grid.GridView gridLookUpEdit1View;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_ONLINE_SHOP_TYPE_GUID;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn_TYPE_NAME;
        private DevExpress.XtraEditors.DateEdit de_STAR_DATE;
        private DevExpress.XtraEditors.DateEdit de_END_DATE;
        private DevExpress.XtraEditors.TextEdit txt_SELLER_ADDR;
        private DevExpress.XtraEditors.LabelControl labelControl7;
        private DevExpress.XtraEditors.LabelControl lbl_SELLER_TEL;
        private DevExpress.XtraEditors.LabelControl lbl_END_DATE;
        private DevExpress.XtraEditors.GridLookUpEdit editShop;
        private DevExpress.XtraGrid.Views.Grid.GridView gridView1;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn3;
    }
}
