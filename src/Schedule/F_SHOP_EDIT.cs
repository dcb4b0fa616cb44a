/*
 * Add-or-edit dialog for one customer's online shop record. The constructor loads that customer's
 * active shops into the shop picker, switching the shared connection strings to the customer
 * database and back. In edit mode it also fills every field from the passed model and records each
 * original value in LogLst. Picking a shop copies its non-blank columns into the fields, and Load
 * binds the shop-type list. OK runs ValidateData, then either builds a new record and adds it or
 * reloads the stored record, overwrites it from the fields and updates it; on success it writes an
 * operation log entry and sets DialogResult.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using BASE_LOGIC;
using DBUtility;

namespace SCHEDULE
{
    public partial class F_SHOP_EDIT : DevExpress.XtraEditors.XtraForm
    {
        /// <summary>
        /// Only builds the controls: no shop list, icon or Model is set. btn_ok_Click reads Model
        /// in both branches, so saving needs the other constructor.
        /// </summary>
        public F_SHOP_EDIT()
            : base()
        {
            InitializeComponent();
        }

        /// <summary>
        /// isAdd picks add or edit mode, and BELRONIX_CUST_GUID limits the shop picker to one
        /// customer. model is the record being edited; in add mode it still supplies PROJECT_GUID
        /// on save.
        /// </summary>
        public F_SHOP_EDIT(bool isAdd,Guid BELRONIX_CUST_GUID, T_ONLINE_SHOP model)
            : base()
        {
            InitializeComponent();
            this.Icon = oper.ico;
            // PubConstant and DbHelperSQL hold process-wide connection strings. They point at the
            // customer database only for the shop-list query, and the finally block puts back the
            // OA strings, so later calls run against OA even if the query throws.
            PubConstant.ConnectionString = Management.strCONSQL_CUST;
            DbHelperSQL.connectionString = Management.strCONSQL_CUST;
            try
            {
                // The filter is built by formatting the customer GUID into a text condition and
                // keeps only rows with USE_YN 'Y'. Only the first table of the returned DataSet
                // feeds the picker, which shows ONLINE_SHOP_NAME and stores ONLINE_SHOP_GUID as
                // its value.
                this.editShop.Properties.DataSource = SCHEDULE_LOGIC.GetOnlineShopList(string.Format(" BELRONIX_CUST_GUID='{0}' AND USE_YN='Y'", BELRONIX_CUST_GUID)).Tables[0];
            }
            finally
            {
                PubConstant.ConnectionString = Management.strCONSQL_OA;
                DbHelperSQL.connectionString = Management.strCONSQL_OA;
            }
            // In edit mode both the drop-down button and typing are locked, so the shop GUID that
            // identifies the record cannot change; in add mode the user must pick a shop.
            if (isAdd)
            {
                this.editShop.Properties.Buttons[0].Enabled = true;
                this.editShop.Properties.ReadOnly = false;
            }
            else
            {
                this.editShop.Properties.Buttons[0].Enabled = false;
                this.editShop.Properties.ReadOnly = true;
            }
             // Stored before the fields are filled because validation and saving branch on IsAdd
             // and read Model.
             IsAdd = isAdd;
             Model = model;

             // A null model in edit mode leaves every field blank and LogLst empty.
             if (!isAdd && Model != null)
             {
                 this.Text = "修改店铺";
                 // Setting EditValue can raise editShop_EditValueChanged, which copies the picked
                 // row's non-blank columns into the fields. The model assignments below run
                 // afterwards, so the model's values are the ones shown.
                 editShop.EditValue = model.ONLINE_SHOP_GUID;
                 // Each original value goes into LogLst under a fixed text key. btn_ok_Click looks
                 // entries up by the same keys to set NewValue, so renaming a key here means
                 // renaming it there too.
                 LogLst.Add(new LogStruct("店铺名称", this.Model.ONLINE_SHOP_NAME));
                 txt_ONLINE_SHOP_SHORT_NAME.Text = model.ONLINE_SHOP_SHORT_NAME;
                 LogLst.Add(new LogStruct("店铺简称", this.Model.ONLINE_SHOP_SHORT_NAME));
                 // The type editor's value is the GUID as a string, to match its ValueMember; the
                 // list it resolves against is bound later, in Load.
                 glue_ONLINE_SHOP_TYPE.EditValue = model.ONLINE_SHOP_TYPE_GUID.ToString();
                 LogLst.Add(new LogStruct("店铺类型", this.Model.ONLINE_SHOP_TYPE_GUID.ToString()));
                 txt_NICK.Text = model.NICK;
                 LogLst.Add(new LogStruct("买家昵称", this.Model.NICK));
                 txt_TITLE.Text = model.TITLE;
                 LogLst.Add(new LogStruct("店铺标题", this.Model.TITLE));
                 txt_ONLINE_SHOP_DESC.Text = model.ONLINE_SHOP_DESC;
                 LogLst.Add(new LogStruct("店铺介绍", this.Model.ONLINE_SHOP_DESC));
                 txt_BULLETIN.Text = model.BULLETIN;
                 LogLst.Add(new LogStruct("公告", this.Model.BULLETIN));
                 txt_ONLINE_SHOP_TEL.Text = model.ONLINE_SHOP_TEL;
                 LogLst.Add(new LogStruct("店铺电话", this.Model.ONLINE_SHOP_TEL));
                 txt_ONLINE_SHOP_POST_CODE.Text = model.ONLINE_SHOP_POST_CODE;
                 LogLst.Add(new LogStruct("店铺邮编", this.Model.ONLINE_SHOP_POST_CODE));
                 // A missing date is shown as an empty editor and logged as an empty string.
                 // Saving without touching it gives null again through the Text check in
                 // btn_ok_Click, so old and new log values are both empty.
                 if (model.STAR_DATE.HasValue)
                 {
                     de_STAR_DATE.DateTime = model.STAR_DATE.Value;
                     LogLst.Add(new LogStruct("开始时间", this.Model.STAR_DATE.ToString()));
                 }
                 else
                 {
                     de_STAR_DATE.EditValue = string.Empty;
                     LogLst.Add(new LogStruct("开始时间", string.Empty));
                 }
                 if (model.END_DATE.HasValue)
                 {
                     de_END_DATE.DateTime = model.END_DATE.Value;
                     LogLst.Add(new LogStruct("结束时间", this.Model.END_DATE.ToString()));
                 }
                 else
                 {
                     de_END_DATE.EditValue = string.Empty;
                     LogLst.Add(new LogStruct("结束时间", string.Empty));
                 }
                 txt_SELLER_NAME.Text = model.SELLER_NAME;
                 LogLst.Add(new LogStruct("卖家姓名", this.Model.SELLER_NAME));
                 txt_SELLER_AREAID.Text = model.SELLER_AREAID;
                 LogLst.Add(new LogStruct("卖家行政编码", this.Model.SELLER_AREAID));
                 txt_SELLER_ADDR.Text = model.SELLER_ADDR;
                 LogLst.Add(new LogStruct("卖家地址", this.Model.SELLER_ADDR));
                 txt_SELLER_POST_CODE.Text = model.SELLER_POST_CODE;
                 LogLst.Add(new LogStruct("卖家邮编", this.Model.SELLER_POST_CODE));
                 txt_SELLER_TEL.Text = model.SELLER_TEL;
                 LogLst.Add(new LogStruct("卖家电话", this.Model.SELLER_TEL));
                 txt_SELLER_MOBILE.Text = model.SELLER_MOBILE;
                 LogLst.Add(new LogStruct("卖家手机号", this.Model.SELLER_MOBILE));
                 txt_SELLER_REMARK.Text = model.SELLER_REMARK;
                 LogLst.Add(new LogStruct("卖家发货备注", this.Model.SELLER_REMARK));
                 memo_Remark.Text = model.REMARK;
                 LogLst.Add(new LogStruct("备注", this.Model.REMARK));
             }
        }

        /// <summary>
        /// Old and new value pairs for the edit audit: old values are added by the constructor and
        /// new ones set after a successful update. Nothing is added in add mode.
        /// </summary>
        LogList LogLst = new LogList();

        private bool _isAdd;

        /// <summary>
        /// Set only by the constructor. It chooses between the add and update branches in
        /// btn_ok_Click and gates the duplicate check in ValidateData.
        /// </summary>
        private bool IsAdd
        {
            get { return _isAdd; }
            set { _isAdd = value; }
        }

       private  T_ONLINE_SHOP _model;

        /// <summary>
        /// Record passed in by the caller. In edit mode its GUID selects the row reloaded on save,
        /// and in both modes its PROJECT_GUID is copied to the saved record.
        /// </summary>
        public  T_ONLINE_SHOP Model
        {
            get { return _model; }
            set { _model = value; }
        }

        /// <summary>
        /// An error while loading shop types is logged and reported, and the type drop-down is left
        /// without data.
        /// </summary>
        private void F_SHOP_EDIT_Load(object sender, EventArgs e)
        {
            try
            {
                // Runs after the constructor, so a type GUID already set in edit mode can be shown
                // by its TYPE_NAME once the list is bound.
                this.BindShopTypeList();
            }
            catch (Exception ex)
            {
                string eventNumber = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(eventNumber);
            }
        }

        /// <summary>
        /// Fills the form from the picked shop's row. A column replaces its field only when its
        /// trimmed text is non-empty, and DBNull turns into empty text, so blank columns keep what
        /// is already typed. Example: NICK "abc " with an empty TITLE sets txt_NICK to "abc" and
        /// leaves the title as it was.
        /// </summary>
        private void editShop_EditValueChanged(object sender, EventArgs e)
        {
            try
            {
                // GetSelectedDataRow gives the bound item for the current value; when none matches
                // or the value was cleared, the check fails and no field changes.
                if (this.editShop.GetSelectedDataRow() is System.Data.DataRowView)
                {
                    System.Data.DataRow row = ((System.Data.DataRowView)this.editShop.GetSelectedDataRow()).Row;
                    if (row["ONLINE_SHOP_SHORT_NAME"] != null && row["ONLINE_SHOP_SHORT_NAME"].ToString().Trim() != "")
                    {
                        this.txt_ONLINE_SHOP_SHORT_NAME.Text = row["ONLINE_SHOP_SHORT_NAME"].ToString().Trim();
                    }
                    if (row["NICK"] != null && row["NICK"].ToString().Trim() != "")
                    {
                        this.txt_NICK.Text = row["NICK"].ToString().Trim();
                    }
                    if (row["TITLE"] != null && row["TITLE"].ToString().Trim() != "")
                    {
                        this.txt_TITLE.Text = row["TITLE"].ToString().Trim();
                    }
                    if (row["ONLINE_SHOP_DESC"] != null && row["ONLINE_SHOP_DESC"].ToString().Trim() != "")
                    {
                        this.txt_ONLINE_SHOP_DESC.Text = row["ONLINE_SHOP_DESC"].ToString().Trim();
                    }
                    if (row["BULLETIN"] != null && row["BULLETIN"].ToString().Trim() != "")
                    {
                        this.txt_BULLETIN.Text = row["BULLETIN"].ToString().Trim();
                    }
                    if (row["ONLINE_SHOP_TEL"] != null && row["ONLINE_SHOP_TEL"].ToString().Trim() != "")
                    {
                        this.txt_ONLINE_SHOP_TEL.Text = row["ONLINE_SHOP_TEL"].ToString().Trim();
                    }
                    if (row["ONLINE_SHOP_POST_CODE"] != null && row["ONLINE_SHOP_POST_CODE"].ToString().Trim() != "")
                    {
                        this.txt_ONLINE_SHOP_POST_CODE.Text = row["ONLINE_SHOP_POST_CODE"].ToString().Trim();
                    }
                    // Dates arrive as the row value's text and are assigned through Text, so the
                    // date editor parses that text itself.
                    if (row["END_DATE"] != null && row["END_DATE"].ToString().Trim() != "")
                    {
                        this.de_END_DATE.Text = row["END_DATE"].ToString().Trim();
                    }
                    if (row["STAR_DATE"] != null && row["STAR_DATE"].ToString().Trim() != "")
                    {
                        this.de_STAR_DATE.Text = row["STAR_DATE"].ToString().Trim();
                    }
                    if (row["SELLER_NAME"] != null && row["SELLER_NAME"].ToString().Trim() != "")
                    {
                        this.txt_SELLER_NAME.Text = row["SELLER_NAME"].ToString().Trim();
                    }
                    if (row["SELLER_AREAID"] != null && row["SELLER_AREAID"].ToString().Trim() != "")
                    {
                        this.txt_SELLER_AREAID.Text = row["SELLER_AREAID"].ToString().Trim();
                    }
                    if (row["SELLER_POST_CODE"] != null && row["SELLER_POST_CODE"].ToString().Trim() != "")
                    {
                        this.txt_SELLER_POST_CODE.Text = row["SELLER_POST_CODE"].ToString().Trim();
                    }
                    if (row["SELLER_ADDR"] != null && row["SELLER_ADDR"].ToString().Trim() != "")
                    {
                        this.txt_SELLER_ADDR.Text = row["SELLER_ADDR"].ToString().Trim();
                    }
                    if (row["SELLER_TEL"] != null && row["SELLER_TEL"].ToString().Trim() != "")
                    {
                        this.txt_SELLER_TEL.Text = row["SELLER_TEL"].ToString().Trim();
                    }
                    if (row["SELLER_MOBILE"] != null && row["SELLER_MOBILE"].ToString().Trim() != "")
                    {
                        this.txt_SELLER_MOBILE.Text = row["SELLER_MOBILE"].ToString().Trim();
                    }
                    if (row["SELLER_REMARK"] != null && row["SELLER_REMARK"].ToString().Trim() != "")
                    {
                        this.txt_SELLER_REMARK.Text = row["SELLER_REMARK"].ToString().Trim();
                    }
                    if (row["REAMRK"] != null && row["REAMRK"].ToString().Trim() != "")
                    {
                        this.memo_Remark.Text = row["REAMRK"].ToString().Trim();
                    }     
                }

            }
            catch (Exception ex)
            {
                // Any failure is logged with the user name and form caption, and the returned
                // event number is shown instead of the exception propagating.
                string eventNumber = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(eventNumber);
            }
        }

        /// <summary>
        /// Saves after ValidateData passes. Add builds a fresh record; edit reloads the stored
        /// record by Model's GUID and overwrites it, so columns the form does not show keep their
        /// stored values. A positive return from the add or update call counts as success; zero or
        /// less shows a failure message and keeps the form open.
        /// </summary>
        private void btn_ok_Click(object sender, EventArgs e)
        {
            try
            {
                bool isValidate = this.ValidateData();
                if (isValidate)
                {
                    if (IsAdd)
                    {
                        T_ONLINE_SHOP model = new T_ONLINE_SHOP();
                        // EditValue holds the picked shop's GUID, the picker's ValueMember, and
                        // the name comes from its display text, so the new record reuses the
                        // source shop's identity; ValidateData has already checked that this
                        // parses.
                        model.ONLINE_SHOP_GUID = new Guid(this.editShop.EditValue.ToString());
                        model.ONLINE_SHOP_NAME = this.editShop.Text.Trim();
                        model.PROJECT_GUID = this.Model.PROJECT_GUID;
                        // The type editor's value string is parsed back into a Guid; text that is
                        // not a GUID throws and lands in the catch below.
                        model.ONLINE_SHOP_TYPE_GUID = new Guid(this.glue_ONLINE_SHOP_TYPE.EditValue.ToString());
                        model.ONLINE_SHOP_SHORT_NAME = this.txt_ONLINE_SHOP_SHORT_NAME.Text.Trim();
                        model.NICK = this.txt_NICK.Text.Trim();
                        model.TITLE = this.txt_TITLE.Text.Trim();
                        model.ONLINE_SHOP_DESC = this.txt_ONLINE_SHOP_DESC.Text.Trim();
                        model.BULLETIN = this.txt_BULLETIN.Text.Trim();
                        model.ONLINE_SHOP_TEL = this.txt_ONLINE_SHOP_TEL.Text.Trim();
                        model.ONLINE_SHOP_POST_CODE = this.txt_ONLINE_SHOP_POST_CODE.Text.Trim();
                        // An empty editor text means no date and stores null; otherwise DateTime
                        // holds the picked value.
                        if (!string.IsNullOrEmpty(this.de_STAR_DATE.Text))
                        {
                            model.STAR_DATE = this.de_STAR_DATE.DateTime;
                        }
                        else
                        {
                            model.STAR_DATE = null;
                        }
                        if (!string.IsNullOrEmpty(this.de_END_DATE.Text))
                        {
                            model.END_DATE = this.de_END_DATE.DateTime;
                        }
                        else
                        {
                            model.END_DATE = null;
                        }
                        model.SELLER_NAME = this.txt_SELLER_NAME.Text.Trim();
                        model.SELLER_AREAID = this.txt_SELLER_AREAID.Text.Trim();
                        model.SELLER_ADDR = this.txt_SELLER_ADDR.Text.Trim();
                        model.SELLER_POST_CODE = this.txt_SELLER_POST_CODE.Text.Trim();
                        model.SELLER_TEL = this.txt_SELLER_TEL.Text.Trim();
                        model.SELLER_MOBILE = this.txt_SELLER_MOBILE.Text.Trim();
                        model.SELLER_REMARK = this.txt_SELLER_REMARK.Text.Trim();
                        // Both branches mark the saved record active.
                        model.USE_YN = "Y";
                        model.REMARK = this.memo_Remark.Text.Trim();
                        // strUSERGUID must be GUID text, or this throws before AddOnlineShop is
                        // called and nothing is saved.
                        model.CREATE_PERN_GUID = new Guid(Management.strUSERGUID);
                        int flag = SCHEDULE_LOGIC.AddOnlineShop(model);
                        if (flag > 0)
                        {
                            T_ALL_OPER_LOG logModel = new T_ALL_OPER_LOG();
                            // Each log entry gets a new GUID and is tied to the shop through
                            // SOUR_CODE and the ONLINE_SHOP operation type.
                            logModel.LOG_GUID = Guid.NewGuid();
                            logModel.SOUR_CODE = model.ONLINE_SHOP_GUID.ToString();
                            logModel.OPER_TYPE = "ONLINE_SHOP";
                            logModel.OPER_PERN_GUID = new Guid(Management.strUSERGUID);
                            string logStr = "{0} {1} 添加店铺[{2}] ";
                            string sysDate = SETCSS.GetSysDate_yyyyMMdd_hhmmss();
                            // Example: with time text T, user U and shop S, the content reads T, a
                            // space, U, the fixed add text, S in brackets and a trailing space.
                            logModel.OPER_CONTENT = string.Format(logStr, sysDate, Management.strUSERNAME, model.ONLINE_SHOP_NAME);
                            flag = BASE_LOG.WriteBaseLog(logModel);
                            // MessageBox.Show with only an OK button returns DialogResult.OK.
                            // Assigning that to the form's DialogResult closes a modally shown
                            // form and tells the caller the save succeeded.
                            this.DialogResult = MessageBox.Show("添加成功！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                        }
                        else
                        {
                            Management.proMess("添加失败！");
                        }
                    }
                    else
                    {
                        // Reloads the stored record so that fields not on this form are kept. The
                        // GUID comes from Model rather than the picker, so the update targets the
                        // record that was opened.
                        T_ONLINE_SHOP model = SCHEDULE_LOGIC.GetOnlineShopModel(Model.ONLINE_SHOP_GUID.ToString());
                        model.ONLINE_SHOP_NAME = this.editShop.Text.Trim();
                        model.PROJECT_GUID = this.Model.PROJECT_GUID;
                        model.ONLINE_SHOP_TYPE_GUID = new Guid(this.glue_ONLINE_SHOP_TYPE.EditValue.ToString());
                        model.ONLINE_SHOP_SHORT_NAME = this.txt_ONLINE_SHOP_SHORT_NAME.Text.Trim();
                        model.NICK = this.txt_NICK.Text.Trim();
                        model.TITLE = this.txt_TITLE.Text.Trim();
                        model.ONLINE_SHOP_DESC = this.txt_ONLINE_SHOP_DESC.Text.Trim();
                        model.BULLETIN = this.txt_BULLETIN.Text.Trim();
                        model.ONLINE_SHOP_TEL = this.txt_ONLINE_SHOP_TEL.Text.Trim();
                        model.ONLINE_SHOP_POST_CODE = this.txt_ONLINE_SHOP_POST_CODE.Text.Trim();
                        if (!string.IsNullOrEmpty(this.de_STAR_DATE.Text))
                        {
                            model.STAR_DATE = this.de_STAR_DATE.DateTime;
                        }
                        else
                        {
                            model.STAR_DATE = null;
                        }
                        if (!string.IsNullOrEmpty(this.de_END_DATE.Text))
                        {
                            model.END_DATE = this.de_END_DATE.DateTime;
                        }
                        else
                        {
                            model.END_DATE = null;
                        }
                        model.SELLER_NAME = this.txt_SELLER_NAME.Text.Trim();
                        model.SELLER_AREAID = this.txt_SELLER_AREAID.Text.Trim();
                        model.SELLER_ADDR = this.txt_SELLER_ADDR.Text.Trim();
                        model.SELLER_POST_CODE = this.txt_SELLER_POST_CODE.Text.Trim();
                        model.SELLER_TEL = this.txt_SELLER_TEL.Text.Trim();
                        model.SELLER_MOBILE = this.txt_SELLER_MOBILE.Text.Trim();
                        model.SELLER_REMARK = this.txt_SELLER_REMARK.Text.Trim();
                        model.USE_YN = "Y";
                        model.REMARK = this.memo_Remark.Text.Trim();
                        // Only the modifier is set here; the creator stays as reloaded from
                        // storage.
                        model.MODIFY_PERN_GUID = new System.Guid(Management.strUSERGUID);
                        int flag = SCHEDULE_LOGIC.UpdateOnlineShop(model);
                        if (flag > 0)
                        {
                            T_ALL_OPER_LOG logModel = new T_ALL_OPER_LOG();
                            logModel.LOG_GUID = Guid.NewGuid();
                            logModel.SOUR_CODE = model.ONLINE_SHOP_GUID.ToString();
                            logModel.OPER_TYPE = "ONLINE_SHOP";
                            logModel.OPER_PERN_GUID = new Guid(Management.strUSERGUID);
                            // The keys mirror the ones added in the constructor, and each entry
                            // now gets the value just saved.
                            LogLst["店铺名称"].NewValue = model.ONLINE_SHOP_NAME;
                            LogLst["店铺简称"].NewValue = model.ONLINE_SHOP_SHORT_NAME;
                            LogLst["店铺类型"].NewValue = model.ONLINE_SHOP_TYPE_GUID.ToString();
                            LogLst["买家昵称"].NewValue = model.NICK;
                            LogLst["店铺标题"].NewValue = model.TITLE;
                            LogLst["店铺介绍"].NewValue = model.ONLINE_SHOP_DESC;
                            LogLst["公告"].NewValue = model.BULLETIN;
                            LogLst["店铺电话"].NewValue = model.ONLINE_SHOP_TEL;
                            LogLst["店铺邮编"].NewValue = model.ONLINE_SHOP_POST_CODE;
                            // Uses the same HasValue rule as the constructor, so a date left unset
                            // compares empty text with empty text.
                            if (model.STAR_DATE.HasValue)
                            {
                                LogLst["开始时间"].NewValue = model.STAR_DATE.ToString();
                            }
                            else
                            {
                                LogLst["开始时间"].NewValue = string.Empty;
                            }
                            if (model.END_DATE.HasValue)
                            {
                                LogLst["结束时间"].NewValue = model.END_DATE.ToString();
                            }
                            else
                            {
                                LogLst["结束时间"].NewValue = string.Empty;
                            }
                            LogLst["卖家姓名"].NewValue = model.SELLER_NAME;
                            LogLst["卖家行政编码"].NewValue = model.SELLER_AREAID;
                            LogLst["卖家地址"].NewValue = model.SELLER_ADDR;
                            LogLst["卖家邮编"].NewValue = model.SELLER_POST_CODE;
                            LogLst["卖家电话"].NewValue = model.SELLER_TEL;
                            LogLst["卖家手机号"].NewValue = model.SELLER_MOBILE;
                            LogLst["卖家发货备注"].NewValue = model.SELLER_REMARK;
                            LogLst["备注"].NewValue = model.REMARK;
                            string Content = string.Empty;
                            // Content joins GetLogStr for only the entries whose IsValueChanged is
                            // true. If nothing changed, Content is empty and the entry still
                            // records the edit with nothing after the colon.
                            foreach (LogStruct item in LogLst)
                            {
                                if (item.IsValueChanged())
                                {
                                    Content += item.GetLogStr();
                                }
                            }

                            // Same layout as the add entry (time, user, fixed edit text, shop name
                            // in brackets), plus a colon followed by the joined change text.
                            string logStr = "{0} {1} 修改店铺[{2}]:{3} ";
                            string sysDate = SETCSS.GetSysDate_yyyyMMdd_hhmmss();
                            logModel.OPER_CONTENT = string.Format(logStr, sysDate, Management.strUSERNAME, model.ONLINE_SHOP_NAME,Content);
                            flag = BASE_LOG.WriteBaseLog(logModel);
                            this.DialogResult = MessageBox.Show("修改成功！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                        }
                        else
                        {
                            Management.proMess("修改失败！");
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                string eventNumber = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(eventNumber);
            }
        }

        /// <summary>
        /// CausesValidation is off on this button, so closing does not wait for editor validation;
        /// nothing is saved.
        /// </summary>
        private void btn_cancel_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        #region  从界面获取数据
    
        /// <summary>
        /// 验证界面数据
        /// </summary>
        private bool ValidateData()
        {
            // flag only mirrors the return value. Each failing check shows a message, focuses the
            // offending editor and returns false at once, so checks run in order and report one
            // problem at a time.
            bool flag = false;
            // Rejects blank display text and a null or blank value; either one means no shop was
            // picked.
            if (string.IsNullOrEmpty(this.editShop.Text.Trim()) || this.editShop.EditValue == null || this.editShop.EditValue.ToString().Trim() == "")
            {
                MessageBox.Show("请选择店铺名称！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information);

                this.editShop.Focus();
                return flag = false;

            }
            // new Guid throws FormatException on non-GUID text, and that reaches btn_ok_Click's
            // catch. A value that parses to Guid.Empty is treated as no selection.
            System.Guid ONLINE_SHOP_GUID = new Guid(this.editShop.EditValue.ToString().Trim());
            if (ONLINE_SHOP_GUID == System.Guid.Empty)
            {
                MessageBox.Show("请选择店铺名称！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information);

                this.editShop.Focus();
                return flag = false;

            }
            if (IsAdd)
            {
                // Only when adding: a non-zero count from ExistOnlineShop for the picked GUID
                // refuses the add. Edits skip this because the record being edited would itself be
                // found.
                int count = SCHEDULE_LOGIC.ExistOnlineShop(ONLINE_SHOP_GUID);
                if (count != 0)
                {
                    MessageBox.Show("该店铺已存在！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    this.editShop.Focus();
                    return flag = false;
                }
            }
            // The type editor starts with an empty string as its value, so a type that was never
            // picked fails here and the prompt is shown.
            if (string.IsNullOrEmpty(this.glue_ONLINE_SHOP_TYPE.EditValue.ToString().Trim()))
            {
                MessageBox.Show("请选择店铺类型！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                this.glue_ONLINE_SHOP_TYPE.Focus();
                return flag = false;

            }
            return flag = true;
        }
        #endregion

        /// <summary>
        /// Binds the first table's DefaultView as the type list. A null DataSet, or one with no
        /// tables, leaves the data source unchanged, so on a fresh form the drop-down stays empty.
        /// </summary>
        private void BindShopTypeList()
        {
            DataSet ds = SCHEDULE_LOGIC.GetOnlineTypeList();
            if (ds != null && ds.Tables != null && ds.Tables.Count > 0)
            {
                this.glue_ONLINE_SHOP_TYPE.Properties.DataSource = ds.Tables[0].DefaultView;
            }
        }
       
    }
}
