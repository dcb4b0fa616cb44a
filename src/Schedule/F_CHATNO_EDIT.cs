/*
 * Adds or edits a named registration entry under a source, shown as a modal dialog. The
 * constructor sets the mode and the entry; in edit mode it also fills the editors and stores the
 * old values in LogLst. The OK handler runs ValidateData, writes through SCHEDULE_LOGIC and writes
 * an operation log through BASE_LOG. In add mode it also links the new entry to the online shop.
 * Model must be non-null whenever OK is pressed, in either mode, because its SOUR_GUID is read
 * during validation and save.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using DBUtility;
using BASE_LOGIC;

namespace SCHEDULE
{
    public partial class F_CHATNO_EDIT : DevExpress.XtraEditors.XtraForm
    {
        /// <summary>
        /// 操作日志
        /// </summary>
        private LogList LogLst = new LogList();

        /// <summary>
        /// 是否是新增
        /// </summary>
        private bool IsAdd { get; set; }

        /// <summary>
        /// 挂号实体
        /// </summary>
        public T_CHAT_NO Model { get;  set; }

        /// <summary>
        /// Online shop the new entry is linked to; only the add branch of btn_ok_Click reads it.
        /// </summary>
        private Guid ONLINE_SHOP_GUID { get; set; }

        /// <summary>
        /// Builds the controls only; Model stays null and IsAdd false, so the editors start empty.
        /// </summary>
        public F_CHATNO_EDIT()
        {
            InitializeComponent();
        }

        /// <summary>
        /// 初始化所有用到的数据
        /// </summary>
        /// <param name="isAdd">增加还是修改</param>
        /// <param name="model">挂号信息或者 null</param>
        public F_CHATNO_EDIT(bool isAdd, T_CHAT_NO model,Guid onlineShopGuid)
        {
            InitializeComponent();
            this.Icon = DBUtility.oper.ico;
            this.IsAdd = isAdd;
            this.Model = model;
            this.ONLINE_SHOP_GUID = onlineShopGuid;

            // Add mode keeps the default title and empty editors, and LogLst stays empty.
            if (!isAdd)
            {
                this.Text = "修改挂号名称";
                if (Model != null)
                {
                    this.txt_CHAT_NO.Text = Model.CHAT_NO;
                    this.memo_REMARK.Text = Model.REMARK;
                    // These three key strings are looked up again by name in btn_ok_Click to set
                    // the new values, so they must match exactly there.
                    LogLst.Add(new LogStruct("挂号名称", Model.CHAT_NO));
                    LogLst.Add(new LogStruct("店铺编号", Model.SOUR_GUID.ToString()));
                    LogLst.Add(new LogStruct("备注", Model.REMARK));
                }
            }
        }

        private void F_CHATNO_EDIT_Load(object sender, EventArgs e)
        {
            try
            {
              
            }
            catch (Exception ex)
            {
                string strLog = Log.WriteExceptionLog(Management.strUSERNAME,
                      this.Text, ex.ToString());
                Log.ShowExceptionMessage(strLog);

            }
        }

        /// <summary>
        /// Saves only when ValidateData passes; on failure that method has already shown a message
        /// and focused the name box.
        /// </summary>
        private void btn_ok_Click(object sender, EventArgs e)
        {
            try
            {
                bool blExists = this.ValidateData();
                if (blExists)
                {
                    if (this.IsAdd)
                    {
                        T_CHAT_NO model = new T_CHAT_NO();
                        model.CHAT_NO_GUID = Guid.NewGuid();
                        // The new entry's source comes from the passed Model, not from the form.
                        model.SOUR_GUID = Model.SOUR_GUID;
                        model.CHAT_NO = txt_CHAT_NO.Text.Trim();
                        model.REMARK = memo_REMARK.Text.Trim();
                        // new Guid throws FormatException when strUSERGUID is not a GUID string;
                        // the catch below logs and shows it.
                        model.CREATE_PERN_GUID = new Guid(Management.strUSERGUID);
                        model.USE_YN = "Y";

                        // This count is overwritten by AddOnlineShopChat's result, so only the
                        // link insert decides whether the log and success message follow.
                        int count = SCHEDULE_LOGIC.AddChatNo(model);

                        T_ONLINE_SHOP_CHAT info = new T_ONLINE_SHOP_CHAT();
                        info.ONLINE_SHOP_GUID = ONLINE_SHOP_GUID;
                        // The link row stores the new entry's GUID as a string.
                        info.CHAT_NO_GUID = model.CHAT_NO_GUID.ToString();
                        info.USE_YN = "Y";
                        info.REMARK = model.REMARK;

                        count = SCHEDULE_LOGIC.AddOnlineShopChat(info);

                        if (count > 0)
                        {
                            T_ALL_OPER_LOG logMoel = new T_ALL_OPER_LOG();
                            logMoel.LOG_GUID = Guid.NewGuid();
                            logMoel.SOUR_CODE = model.CHAT_NO_GUID.ToString();
                            logMoel.OPER_TYPE = "CHAT_NO";
                            logMoel.OPER_PERN_GUID = new Guid(Management.strUSERGUID);
                            logMoel.OPER_CONTENT = string.Format("{0} {1} 添加挂号名称[{2}] ",
                                SETCSS.GetSysDate_yyyyMMdd_hhmmss(),
                                Management.strUSERNAME,
                                model.CHAT_NO);
                            count = BASE_LOG.WriteBaseLog(logMoel);

                            // The OK button returns DialogResult.OK; assigning it to the form's
                            // DialogResult closes the modal dialog and tells the caller a save
                            // happened.
                            this.DialogResult = MessageBox.Show("添加成功！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information);

                        }
                    }
                    else
                    {
                        T_CHAT_NO model = new T_CHAT_NO();
                        // Edit keeps the original GUID and source; only the name and remark come
                        // from the editors.
                        model.CHAT_NO_GUID = Model.CHAT_NO_GUID;
                        model.SOUR_GUID = Model.SOUR_GUID;
                        model.CHAT_NO = txt_CHAT_NO.Text.Trim();
                        model.REMARK = memo_REMARK.Text.Trim();
                       
                        model.MODIFY_PERN_GUID =new  Guid(Management.strUSERGUID);
                        model.USE_YN = "Y";
                        int count = SCHEDULE_LOGIC.UpdateChatNo(model);

                        if (count > 0)
                        {
                            //记录系统操作日志
                            T_ALL_OPER_LOG logMoel = new T_ALL_OPER_LOG();
                            logMoel.LOG_GUID = Guid.NewGuid();
                            logMoel.SOUR_CODE = model.CHAT_NO_GUID.ToString();
                            logMoel.OPER_TYPE = "CHAT_NO";
                            logMoel.OPER_PERN_GUID = new Guid(Management.strUSERGUID);
                            // Setting NewValue on the entries recorded in the constructor lets
                            // each LogStruct compare old against new.
                            LogLst["挂号名称"].NewValue = model.CHAT_NO;
                            LogLst["店铺编号"].NewValue = model.SOUR_GUID.ToString();
                            LogLst["备注"].NewValue = model.REMARK;
                            string valueChangeStr = string.Empty;

                            // Only entries whose IsValueChanged() is true add their GetLogStr()
                            // text, in LogLst order. If nothing changed, the log line ends after
                            // the name.
                            foreach (LogStruct log in LogLst)
                            {
                                if (log.IsValueChanged())
                                    valueChangeStr += log.GetLogStr();
                            }

                            logMoel.OPER_CONTENT = string.Format("{0} {1} 修改挂号名称[{2}]:{3} ",
                                SETCSS.GetSysDate_yyyyMMdd_hhmmss(),
                                Management.strUSERNAME,
                                model.CHAT_NO,
                                valueChangeStr);
                            count = BASE_LOG.WriteBaseLog(logMoel);

                            this.DialogResult = MessageBox.Show("修改成功！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                        }
                    }

                    
                }
            }
            catch (Exception ex)
            {
                // Every failing step, from validation queries to the log write, lands here before
                // DialogResult is set, so the dialog stays open for another try.
                string strLog = Log.WriteExceptionLog(Management.strUSERNAME,
                    this.Text, ex.ToString());
                Log.ShowExceptionMessage(strLog);

            }
        }


        /// <summary>
        /// Closes without setting DialogResult. The button's CausesValidation is false, so leaving
        /// a focused editor does not trigger validation first.
        /// </summary>
        private void btn_cancel_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// 验证表单
        /// </summary>
        /// <returns></returns>
        private bool ValidateData()
        {
            // Checks run in order: blank name first, then duplicates; the first failure returns
            // false at once.
            bool result = false;
            // The name is trimmed before every check and save, so "  A " and "A" are treated as
            // the same name.
            if (string.IsNullOrEmpty(this.txt_CHAT_NO.Text.Trim()))
            {
                Management.proMess("请填写挂号名称！");
                this.txt_CHAT_NO.Focus();
                result = false;
                return result;
            }
            else
            {
                if (IsAdd)
                {
                    // Add mode passes an empty string as the second argument. Edit mode passes the
                    // entry's own GUID, with the same source and trimmed name.
                    bool isExists = SCHEDULE_LOGIC.ExistsChatNo(Model.SOUR_GUID.ToString(), string.Empty, txt_CHAT_NO.Text.Trim());
                    if (isExists)
                    {
                        Management.proMess("挂号名称重复！");
                        this.txt_CHAT_NO.Focus();
                        result = false;
                        return result;
                    }
                }
                else
                {
                    bool isExists = SCHEDULE_LOGIC.ExistsChatNo(Model.SOUR_GUID.ToString(), Model.CHAT_NO_GUID.ToString(), txt_CHAT_NO.Text.Trim());
                    if (isExists)
                    {
                        Management.proMess("挂号名称重复！");
                        this.txt_CHAT_NO.Focus();
                        result = false;
                        return result;
                    }
                }
            }

            // Reached only when the name is non-blank and ExistsChatNo returned false.
            result = true;
            return result;
        }
    }
}
