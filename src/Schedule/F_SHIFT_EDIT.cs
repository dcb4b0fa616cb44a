/*
 * A dialog for adding or editing a shift record, holding a name, begin and end time, city code and
 * remark. The constructor takes an add flag. In add mode it leaves the designer defaults. In edit
 * mode it loads the given T_SHIFT into the controls, locks the city combo and records the old
 * values in LogLst. On OK, ValidateData gates the save, then a T_SHIFT built from the controls
 * goes to SCHEDULE_LOGIC.AddShift or UpdateShift. A positive row count triggers an operation log
 * entry and a success message. Any exception in that path is written to an exception log and
 * shown.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DBUtility;
using BASE_LOGIC;
namespace SCHEDULE
{
    public class F_SHIFT_EDIT : DevExpress.XtraEditors.XtraForm
    {
        /// <summary>
        /// Old/new value pairs keyed by Chinese field captions. The constructor fills them in edit
        /// mode, and the update branch of btn_ok_Click reads them back by the same keys to build
        /// the change text.
        /// </summary>
        private LogList LogLst = new LogList();

        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel1;
        private DevExpress.XtraEditors.SimpleButton btn_ok;
        private DevExpress.XtraEditors.SimpleButton btn_cancel;
        private DevExpress.XtraEditors.LabelControl lbl_CITY;
        private DevExpress.XtraEditors.LabelControl lbl_END_TIME;
        private DevExpress.XtraEditors.LabelControl lbl_BEGIN_TIME;
        private DevExpress.XtraEditors.LabelControl lbl_REMARK;
        private DevExpress.XtraEditors.TextEdit txt_SHIFT_NAME;
        private DevExpress.XtraEditors.LabelControl lbl_SHIFT_NAME;
        private DevExpress.XtraEditors.MemoEdit memo_REMARK;
        private DevExpress.XtraEditors.LabelControl labelControl13;
        private DevExpress.XtraEditors.LabelControl labelControl5;
        private DevExpress.XtraEditors.LabelControl labelControl7;
        private DevExpress.XtraEditors.LabelControl labelControl8;
        private DevExpress.XtraEditors.ComboBoxEdit cbe_CITY;
        private DevExpress.XtraEditors.TimeEdit te_BEGIN_TIME;
        private DevExpress.XtraEditors.TimeEdit te_END_TIME;

        /// <summary>
        /// Builds only the controls; it sets no icon, no mode and no model.
        /// </summary>
        public F_SHIFT_EDIT()
        {
            InitializeComponent();
        }
        /// <summary>
        /// With isAdd true the title stays "添加班次" and the controls keep their designer defaults.
        /// With isAdd false and a model, its values are copied into the controls and snapshotted
        /// for the change log.
        /// </summary>
        public F_SHIFT_EDIT(bool isAdd,T_SHIFT model)
        {
            InitializeComponent();
            this.Icon = oper.ico;
            IsAdd = isAdd;
            Model = model;
            if (!isAdd)
            {
                this.Text = "修改班次";
                if (Model != null)
                {
                    txt_SHIFT_NAME.Text = Model.SHIFT_NAME;
                    te_BEGIN_TIME.Time = model.BEGIN_TIME;
                    te_END_TIME.Time = model.END_TIME;
                    // Maps the stored city code to the combo text. A code other than BJ, DL or SH
                    // leaves the designer default 北京, which saves back as BJ because that is index
                    // 0.
                    string city = model.CITY_CODE;
                    if (city.Equals("BJ"))
                    {
                        cbe_CITY.Text = "北京";
                    }
                    else if (city.Equals("DL"))
                    {
                        cbe_CITY.Text = "大连";
                    }
                    else if (city.Equals("SH"))
                    {
                        cbe_CITY.Text = "上海";
                    }
                    // The region cannot be changed when editing, so the saved CITY_CODE comes from
                    // the index the loaded text selected.
                    cbe_CITY.Enabled = false;
                    memo_REMARK.Text = model.REMARK;

                    // These keys must match the ones indexed in the update branch of btn_ok_Click.
                    // They hold the values as they were before editing.
                    LogLst.Add(new LogStruct("班次名称", Model.SHIFT_NAME));
                    LogLst.Add(new LogStruct("开始时间", Model.BEGIN_TIME.ToString()));
                    LogLst.Add(new LogStruct("结束时间", Model.END_TIME.ToString()));
                    LogLst.Add(new LogStruct("地区", Model.CITY_CODE));
                    LogLst.Add(new LogStruct("备注", Model.REMARK));
                }
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }       

        /// <summary>
        /// Chooses the add or update branch in btn_ok_Click.
        /// </summary>
        private bool IsAdd
        {
            get;
            set;
        }

        /// <summary>
        /// The shift being edited. At save time only SHIFT_GUID is read from it; its other fields
        /// feed the controls and the old log values.
        /// </summary>
        public T_SHIFT Model
        {
            get;
            set;
        }

        /// <summary>
        /// Nothing is saved unless ValidateData passes. Whichever branch runs, a count of zero from
        /// the save call shows no message and writes no log, so the dialog stays open.
        /// </summary>
        private void btn_ok_Click(object sender, EventArgs e)
        {
            try
            {
                bool result = ValidateData();
                if (result)
                {
                    // These are reused for the begin time and then the end time.
                    int hour = 0;
                    int minute = 0;
                    int second = 0;
                    if (IsAdd)
                    {
                        T_SHIFT info = new T_SHIFT();
                        info.SHIFT_GUID = Guid.NewGuid();
                        info.SHIFT_NAME = txt_SHIFT_NAME.Text.Trim();
                        hour = te_BEGIN_TIME.Time.Hour;
                        minute = te_BEGIN_TIME.Time.Minute;
                        second = te_BEGIN_TIME.Time.Second;
                        // Only the time of day is kept, with the date fixed at 2012-01-01. For
                        // example, a picker value of 2012-05-25 08:30:00 is stored as 2012-01-01
                        // 08:30:00.
                        info.BEGIN_TIME = new DateTime(2012, 1, 1, hour, minute, second);
                        hour = te_END_TIME.Time.Hour;
                        minute = te_END_TIME.Time.Minute;
                        second = te_END_TIME.Time.Second;
                        info.END_TIME = new DateTime(2012, 1, 1, hour, minute, second);
                        int city = cbe_CITY.SelectedIndex;
                        // Combo index maps to the code by position: 0 is BJ, 1 is DL, anything
                        // else becomes SH. Typed text not in the list (-1) is rejected by
                        // ValidateData. Reordering the combo items changes the codes saved.
                        info.CITY_CODE = (city == 0) ? "BJ" : (city==1)?"DL":"SH";
                        info.REMARK = memo_REMARK.Text.Trim();
                        // new Guid throws if strUSERGUID is null or not in GUID format; the catch
                        // below logs that.
                        info.CREATE_PERN_GUID = new Guid(Management.strUSERGUID);
                        info.USE_YN = "Y";

                        // The returned count is taken as rows affected, and any positive value
                        // counts as success.
                        int count = SCHEDULE_LOGIC.AddShift(info);
                        if (count > 0)
                        {
                            //保存日志
                            T_ALL_OPER_LOG log = new T_ALL_OPER_LOG();
                            log.LOG_GUID = Guid.NewGuid();
                            log.SOUR_CODE = info.SHIFT_GUID.ToString();
                            log.OPER_TYPE = "SHIFT";
                            log.OPER_PERN_GUID = new Guid(Management.strUSERGUID);
                            string logText = "{0} {1} 添加班次[{2}] ";
                            string now = SETCSS.GetSysDate_yyyyMMdd_hhmmss();
                            log.OPER_CONTENT = string.Format(logText, now, Management.strUSERNAME, info.SHIFT_NAME);
                            // count is overwritten by the log write's result and not checked, so
                            // the success message shows whether or not the log row was saved.
                            count = BASE_LOG.WriteBaseLog(log);

                            // The message box returns OK, and assigning it to DialogResult ends
                            // the form when it was opened with ShowDialog.
                            DialogResult = MessageBox.Show("添加成功！", "提示",
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Information);
                        }
                    }
                    else
                    {
                        T_SHIFT info = new T_SHIFT();
                        // The update keeps the existing GUID so it targets the same record.
                        info.SHIFT_GUID = Model.SHIFT_GUID;
                        info.SHIFT_NAME = txt_SHIFT_NAME.Text.Trim();
                        hour = te_BEGIN_TIME.Time.Hour;
                        minute = te_BEGIN_TIME.Time.Minute;
                        second = te_BEGIN_TIME.Time.Second;
                        info.BEGIN_TIME = new DateTime(2012,1,1,hour, minute, second);
                        hour = te_END_TIME.Time.Hour;
                        minute = te_END_TIME.Time.Minute;
                        second = te_END_TIME.Time.Second;
                        info.END_TIME = new DateTime(2012, 1, 1, hour, minute, second);
                        int city = cbe_CITY.SelectedIndex;
                        // This uses the same position-based mapping as the add branch.
                        info.CITY_CODE = (city == 0) ? "BJ" : (city == 1) ? "DL" : "SH";
                        info.REMARK = memo_REMARK.Text.Trim();
                        // Updates set the modifier rather than the creator.
                        info.MODIFY_PERN_GUID = new Guid(Management.strUSERGUID);
                        info.USE_YN = "Y";

                        int count = SCHEDULE_LOGIC.UpdateShift(info);
                        if (count > 0)
                        {
                            //保存日志
                            T_ALL_OPER_LOG log = new T_ALL_OPER_LOG();
                            log.LOG_GUID = Guid.NewGuid();
                            log.SOUR_CODE = info.SHIFT_GUID.ToString();
                            log.OPER_TYPE = "SHIFT";
                            log.OPER_PERN_GUID = new Guid(Management.strUSERGUID);
                            // This fills in the new side of each snapshot pair, using the same
                            // keys the constructor added.
                            LogLst["班次名称"].NewValue = info.SHIFT_NAME;
                            LogLst["开始时间"].NewValue = info.BEGIN_TIME.ToString();
                            LogLst["结束时间"].NewValue = info.END_TIME.ToString();
                            LogLst["地区"].NewValue = info.CITY_CODE;
                            LogLst["备注"].NewValue = info.REMARK;

                            // Only changed fields are appended. If nothing changed, the log text
                            // ends with an empty part after the colon.
                            string log2 = string.Empty;
                            foreach (LogStruct lstStruct in LogLst)
                            {
                                if (lstStruct.IsValueChanged())
                                {
                                    log2 += lstStruct.GetLogStr();
                                }
                            }

                            string logText = "{0} {1} 修改班次[{2}]:{3} ";
                            string now = SETCSS.GetSysDate_yyyyMMdd_hhmmss();
                            log.OPER_CONTENT = string.Format(logText, now, Management.strUSERNAME, info.SHIFT_NAME, log2);
                            count = BASE_LOG.WriteBaseLog(log);

                            DialogResult = MessageBox.Show("修改成功！", "提示",
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Information);
                        }
                    }

                }
            }
            catch (Exception ex)
            {
                // The exception is written to a log file under the user name and form title, and
                // that file name is then passed to the message shown to the user.
                string filename = Log.WriteExceptionLog(Management.strUSERNAME,Text, ex.ToString());
                Log.ShowExceptionMessage(filename);
            }
        }

        /// <summary>
        /// Closes without saving. The cancel button has CausesValidation off, so leaving a field
        /// does not block it.
        /// </summary>
        private void btn_cancel_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// Checks run in a fixed order: name, city, begin time, end time, equal times, then order.
        /// The first failure shows a message, focuses its control and returns false.
        /// </summary>
        private bool ValidateData()
        {
            bool result = false;
            if (string.IsNullOrEmpty(txt_SHIFT_NAME.Text.Trim()))
            {
                MessageBox.Show("请填写班次名称！", "提示",
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Information);
                txt_SHIFT_NAME.Focus();
                result = false;
                return result;
            }
            else if (string.IsNullOrEmpty(cbe_CITY.Text.Trim()) || cbe_CITY.SelectedIndex == -1)
            {
                MessageBox.Show("请选择地区！", "提示",
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Information);
                cbe_CITY.Focus();
                result = false;
                return result;
            }
            else if (string.IsNullOrEmpty(te_BEGIN_TIME.Text.Trim()))
            {
                MessageBox.Show("请选择开始时间！", "提示",
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Information);
                te_BEGIN_TIME.Focus();
                result = false;
                return result;
            }
            else if (string.IsNullOrEmpty(te_END_TIME.Text.Trim()))
            {
                MessageBox.Show("请选择结束时间！", "提示",
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Information);
                te_END_TIME.Focus();
                result = false;
                return result;
            }
            else if (te_END_TIME.Text.Trim().Equals(te_BEGIN_TIME.Text.Trim()))
            {
                MessageBox.Show("开始时间不能和结束时间相同！", "提示",
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Information);
                te_END_TIME.Focus();
                result = false;
                return result;
            }
            else
            {
                // Convert.ToDateTime parses time-only text with today's date, so the comparison is
                // by clock time alone. A shift crossing midnight, such as 22:00 to 06:00, is
                // rejected.
                DateTime begin = Convert.ToDateTime(te_BEGIN_TIME.Text.Trim());
                DateTime end = Convert.ToDateTime(te_END_TIME.Text.Trim());
                if (begin > end)
                {
                    MessageBox.Show("开始时间不能大于结束时间！", "提示",
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Information);
                    te_END_TIME.Focus();
                    result = false;
                    return result;
                }
                else
                {
                    result = true;
                    return result;
                }
            }
        }
        

        /// <summary>
        /// The designer defaults set the city to 北京 and both times to midnight. An add form with
        /// untouched times therefore fails the equal-time check.
        /// </summary>
        private void InitializeComponent()
        {
            this.flowLayoutPanel1 = new System.Windows.Forms.FlowLayoutPanel();
            this.btn_ok = new DevExpress.XtraEditors.SimpleButton();
            this.btn_cancel = new DevExpress.XtraEditors.SimpleButton();
            this.lbl_CITY = new DevExpress.XtraEditors.LabelControl();
            this.lbl_END_TIME = new DevExpress.XtraEditors.LabelControl();
            this.lbl_BEGIN_TIME = new DevExpress.XtraEditors.LabelControl();
            this.lbl_REMARK = new DevExpress.XtraEditors.LabelControl();
            this.txt_SHIFT_NAME = new DevExpress.XtraEditors.TextEdit();
            this.lbl_SHIFT_NAME = new DevExpress.XtraEditors.LabelControl();
            this.memo_REMARK = new DevExpress.XtraEditors.MemoEdit();
            this.labelControl13 = new DevExpress.XtraEditors.LabelControl();
            this.labelControl5 = new DevExpress.XtraEditors.LabelControl();
            this.labelControl7 = new DevExpress.XtraEditors.LabelControl();
            this.labelControl8 = new DevExpress.XtraEditors.LabelControl();
            this.cbe_CITY = new DevExpress.XtraEditors.ComboBoxEdit();
            this.te_BEGIN_TIME = new DevExpress.XtraEditors.TimeEdit();
            this.te_END_TIME = new DevExpress.XtraEditors.TimeEdit();
            this.flowLayoutPanel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.txt_SHIFT_NAME.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.memo_REMARK.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.cbe_CITY.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.te_BEGIN_TIME.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.te_END_TIME.Properties)).BeginInit();
            this.SuspendLayout();
            // 
            // flowLayoutPanel1
            // 
            this.flowLayoutPanel1.Controls.Add(this.btn_ok);
            this.flowLayoutPanel1.Controls.Add(this.btn_cancel);
            this.flowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.flowLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.flowLayoutPanel1.Name = "flowLayoutPanel1";
            this.flowLayoutPanel1.Size = new System.Drawing.Size(595, 30);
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
            // lbl_CITY
            // 
            this.lbl_CITY.Location = new System.Drawing.Point(48, 66);
            this.lbl_CITY.Name = "lbl_CITY";
            this.lbl_CITY.Size = new System.Drawing.Size(28, 14);
            this.lbl_CITY.TabIndex = 9;
            this.lbl_CITY.Text = "地区:";
            // 
            // lbl_END_TIME
            // 
            this.lbl_END_TIME.Location = new System.Drawing.Point(303, 66);
            this.lbl_END_TIME.Name = "lbl_END_TIME";
            this.lbl_END_TIME.Size = new System.Drawing.Size(52, 14);
            this.lbl_END_TIME.TabIndex = 11;
            this.lbl_END_TIME.Text = "结束时间:";
            // 
            // lbl_BEGIN_TIME
            // 
            this.lbl_BEGIN_TIME.Location = new System.Drawing.Point(303, 42);
            this.lbl_BEGIN_TIME.Name = "lbl_BEGIN_TIME";
            this.lbl_BEGIN_TIME.Size = new System.Drawing.Size(52, 14);
            this.lbl_BEGIN_TIME.TabIndex = 7;
            this.lbl_BEGIN_TIME.Text = "开始时间:";
            // 
            // lbl_REMARK
            // 
            this.lbl_REMARK.Location = new System.Drawing.Point(48, 90);
            this.lbl_REMARK.Name = "lbl_REMARK";
            this.lbl_REMARK.Size = new System.Drawing.Size(28, 14);
            this.lbl_REMARK.TabIndex = 13;
            this.lbl_REMARK.Text = "备注:";
            // 
            // txt_SHIFT_NAME
            // 
            this.txt_SHIFT_NAME.Location = new System.Drawing.Point(83, 39);
            this.txt_SHIFT_NAME.Name = "txt_SHIFT_NAME";
            this.txt_SHIFT_NAME.Properties.MaxLength = 25;
            this.txt_SHIFT_NAME.Size = new System.Drawing.Size(200, 21);
            this.txt_SHIFT_NAME.TabIndex = 0;
            // 
            // lbl_SHIFT_NAME
            // 
            this.lbl_SHIFT_NAME.Location = new System.Drawing.Point(25, 42);
            this.lbl_SHIFT_NAME.Name = "lbl_SHIFT_NAME";
            this.lbl_SHIFT_NAME.Size = new System.Drawing.Size(52, 14);
            this.lbl_SHIFT_NAME.TabIndex = 5;
            this.lbl_SHIFT_NAME.Text = "班次名称:";
            // 
            // memo_REMARK
            // 
            this.memo_REMARK.Location = new System.Drawing.Point(82, 87);
            this.memo_REMARK.Name = "memo_REMARK";
            this.memo_REMARK.Properties.MaxLength = 250;
            this.memo_REMARK.Size = new System.Drawing.Size(479, 47);
            this.memo_REMARK.TabIndex = 4;
            // 
            // labelControl13
            // 
            this.labelControl13.Appearance.ForeColor = System.Drawing.Color.Red;
            this.labelControl13.Appearance.Options.UseForeColor = true;
            this.labelControl13.Location = new System.Drawing.Point(285, 46);
            this.labelControl13.Name = "labelControl13";
            this.labelControl13.Size = new System.Drawing.Size(7, 14);
            this.labelControl13.TabIndex = 6;
            this.labelControl13.Text = "*";
            // 
            // labelControl5
            // 
            this.labelControl5.Appearance.ForeColor = System.Drawing.Color.Red;
            this.labelControl5.Appearance.Options.UseForeColor = true;
            this.labelControl5.Location = new System.Drawing.Point(285, 70);
            this.labelControl5.Name = "labelControl5";
            this.labelControl5.Size = new System.Drawing.Size(7, 14);
            this.labelControl5.TabIndex = 10;
            this.labelControl5.Text = "*";
            // 
            // labelControl7
            // 
            this.labelControl7.Appearance.ForeColor = System.Drawing.Color.Red;
            this.labelControl7.Appearance.Options.UseForeColor = true;
            this.labelControl7.Location = new System.Drawing.Point(563, 46);
            this.labelControl7.Name = "labelControl7";
            this.labelControl7.Size = new System.Drawing.Size(7, 14);
            this.labelControl7.TabIndex = 8;
            this.labelControl7.Text = "*";
            // 
            // labelControl8
            // 
            this.labelControl8.Appearance.ForeColor = System.Drawing.Color.Red;
            this.labelControl8.Appearance.Options.UseForeColor = true;
            this.labelControl8.Location = new System.Drawing.Point(563, 70);
            this.labelControl8.Name = "labelControl8";
            this.labelControl8.Size = new System.Drawing.Size(7, 14);
            this.labelControl8.TabIndex = 12;
            this.labelControl8.Text = "*";
            // 
            // cbe_CITY
            // 
            this.cbe_CITY.EditValue = "北京";
            this.cbe_CITY.Location = new System.Drawing.Point(83, 63);
            this.cbe_CITY.Name = "cbe_CITY";
            this.cbe_CITY.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.cbe_CITY.Properties.Items.AddRange(new object[] {
            "北京",
            "大连",
            "上海"});
            this.cbe_CITY.Properties.NullValuePrompt = "请选择地区";
            this.cbe_CITY.Properties.NullValuePromptShowForEmptyValue = true;
            this.cbe_CITY.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard;
            this.cbe_CITY.Size = new System.Drawing.Size(200, 21);
            this.cbe_CITY.TabIndex = 2;
            // 
            // te_BEGIN_TIME
            // 
            this.te_BEGIN_TIME.EditValue = new System.DateTime(2012, 5, 25, 0, 0, 0, 0);
            this.te_BEGIN_TIME.Location = new System.Drawing.Point(361, 39);
            this.te_BEGIN_TIME.Name = "te_BEGIN_TIME";
            this.te_BEGIN_TIME.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.te_BEGIN_TIME.Size = new System.Drawing.Size(200, 21);
            this.te_BEGIN_TIME.TabIndex = 1;
            // 
            // te_END_TIME
            // 
            this.te_END_TIME.EditValue = new System.DateTime(2012, 5, 25, 0, 0, 0, 0);
            this.te_END_TIME.Location = new System.Drawing.Point(361, 63);
            this.te_END_TIME.Name = "te_END_TIME";
            this.te_END_TIME.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.te_END_TIME.Size = new System.Drawing.Size(200, 21);
            this.te_END_TIME.TabIndex = 3;
            // 
            // F_SHIFT_EDIT
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 14F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(595, 151);
            this.Controls.Add(this.te_END_TIME);
            this.Controls.Add(this.te_BEGIN_TIME);
            this.Controls.Add(this.cbe_CITY);
            this.Controls.Add(this.labelControl8);
            this.Controls.Add(this.labelControl7);
            this.Controls.Add(this.labelControl5);
            this.Controls.Add(this.labelControl13);
            this.Controls.Add(this.lbl_CITY);
            this.Controls.Add(this.lbl_END_TIME);
            this.Controls.Add(this.lbl_BEGIN_TIME);
            this.Controls.Add(this.lbl_REMARK);
            this.Controls.Add(this.txt_SHIFT_NAME);
            this.Controls.Add(this.lbl_SHIFT_NAME);
            this.Controls.Add(this.memo_REMARK);
            this.Controls.Add(this.flowLayoutPanel1);
            this.MaximizeBox = false;
            this.Name = "F_SHIFT_EDIT";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "添加班次";
            this.flowLayoutPanel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.txt_SHIFT_NAME.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.memo_REMARK.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.cbe_CITY.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.te_BEGIN_TIME.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.te_END_TIME.Properties)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
    }
}
