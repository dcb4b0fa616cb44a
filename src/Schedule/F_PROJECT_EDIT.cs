/*
 * A dialog that creates a project or edits one, where each project is tied to a customer picked
 * from a grid lookup. The constructor briefly points the shared static connection strings at the
 * customer database to load the selectable customers, then restores the OA connection. In edit
 * mode it fills the controls from the passed model and records the original values in LogLst. The
 * OK button validates the input, then either inserts a new project or reloads and updates the
 * stored one, writes an operation log line, and closes the dialog through the confirmation box.
 * The manager and director pickers keep the chosen employee GUID in the editor's Tag, and the save
 * path reads it back from there.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors;
using BASE_LOGIC;
using DevExpress.XtraEditors.Repository;
using OA_HR;
using DevExpress.XtraGrid.Views.Grid;

namespace SCHEDULE
{
    public class F_PROJECT_EDIT : DevExpress.XtraEditors.XtraForm
    {
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel1;
        private DevExpress.XtraEditors.SimpleButton btn_ok;
        private DevExpress.XtraEditors.SimpleButton btn_cancel;
        private DevExpress.XtraEditors.LabelControl lbl_ProjectDirector;
        private DevExpress.XtraEditors.LabelControl lbl_ProjectAddress;
        private DevExpress.XtraEditors.LabelControl lbl_ProjectManager;
        private DevExpress.XtraEditors.LabelControl lbl_Project_Name;
        private DevExpress.XtraEditors.MemoEdit memo_Remark;
        private DevExpress.XtraEditors.LabelControl labelControl13;
        private DevExpress.XtraEditors.TextEdit txt_ProjectAddress;
        private DevExpress.XtraEditors.LabelControl lbl_CustAliww;
        private DevExpress.XtraEditors.LabelControl lbl_Project_BeginTime;
        private DevExpress.XtraEditors.LabelControl lbl_CustQQ;
        private DevExpress.XtraEditors.LabelControl lbl_CustTel;
        private DevExpress.XtraEditors.TextEdit txt_CustQQ;
        private DevExpress.XtraEditors.TextEdit txt_CustTel;
        private DevExpress.XtraEditors.TextEdit txt_CustAliww;
        private DevExpress.XtraEditors.LabelControl lbl_Project_EndTime;
        private DevExpress.XtraEditors.LabelControl lbl_Remark;
        private DevExpress.XtraEditors.ButtonEdit be_ProjectManager;
        private DevExpress.XtraEditors.ButtonEdit be_ProjectDirector;
        private DevExpress.XtraEditors.DateEdit de_Project_BeginTime;
        private DevExpress.XtraEditors.DateEdit de_Project_EndTime;
        private DevExpress.XtraEditors.LabelControl lbl_CustName;
        private DevExpress.XtraEditors.TextEdit txt_CustName;
        private DevExpress.XtraEditors.LabelControl labelControl1;
        private DevExpress.XtraEditors.GridLookUpEdit editPro;
        private DevExpress.XtraGrid.Views.Grid.GridView gridView1;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn3;

        /// <summary>
        /// Chooses between the insert and update branches in btn_ok_Click and between the two
        /// duplicate checks in ValidateData. Only the two-argument constructor sets it, so the
        /// parameterless constructor leaves it false.
        /// </summary>
        private bool isAdd = false;
        /// <summary>
        /// The project passed in for editing. The update path rereads the stored row by this
        /// project's PROJECT_GUID instead of writing this instance back, and uses this instance to
        /// decide which log entries exist.
        /// </summary>
        private T_PROJECT model;
        /// <summary>
        /// One LogStruct per logged field, keyed by its caption. The constructor fills it with the
        /// original values, and a successful update sets their new values. Only entries whose value
        /// changed reach the log text.
        /// </summary>
        private LogList LogLst = new LogList();
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Builds only the controls. The customer lookup gets no data source, and Model stays null.
        /// </summary>
        public F_PROJECT_EDIT()
        {
            InitializeComponent();
        }

        public F_PROJECT_EDIT(bool isAdd, T_PROJECT model)
        {
            InitializeComponent();
            this.Icon = DBUtility.oper.ico;
            //切换到客户数据库
            DBUtility.PubConstant.ConnectionString = Management.strCONSQL_CUST;
            // Both shared static connection strings are switched, so any other code that reads
            // them during this call also reaches the customer database.
            DBUtility.DbHelperSQL.connectionString = Management.strCONSQL_CUST;
            // The finally block restores the OA connection even if the customer query throws. The
            // exception still leaves the constructor.
            try
            {
                // Only rows matching this filter can be picked. EditValue is matched against
                // BELRONIX_CUST_GUID, so an edited project whose customer fails the filter shows no
                // name.
                editPro.Properties.DataSource = SCHEDULE_LOGIC.GetCustList(" GENE_OPER_YN='Y' AND USE_YN='Y'").Tables[0];
            }
            finally
            {
                //重置新OA数据库
                DBUtility.PubConstant.ConnectionString = Management.strCONSQL_OA;
                DBUtility.DbHelperSQL.connectionString = Management.strCONSQL_OA;
            }
            // The lookup's data source is already set at this point, so the EditValue assigned
            // below can be matched to a loaded row and show its name.
            this.IsAdd = isAdd;
            this.Model = model;
            if (!isAdd)
            {
                if (Model != null)
                {
                    this.Text = "修改项目";
                    editPro.EditValue = Model.BELRONIX_CUST_GUID;
                    // The GUID string goes into Tag, which btn_ok_Click parses when saving. The HR
                    // lookup supplies only the displayed employee name.
                    if (model.PJ_MANAGER_GUID != null)
                    {
                        string manager = model.PJ_MANAGER_GUID.ToString();
                        HRLogic.T_EMP managerModel = HRLogic.EMP_LOGIC.GetModel(manager);
                        be_ProjectManager.Tag = Model.PJ_MANAGER_GUID.ToString();
                        be_ProjectManager.Text = managerModel.EMP_NAME;
                    }
                    if (model.PJ_DIRECTOR != null)
                    {
                        string director = model.PJ_DIRECTOR.ToString();
                        HRLogic.T_EMP directorModel = HRLogic.EMP_LOGIC.GetModel(director);
                        be_ProjectDirector.Tag = Model.PJ_DIRECTOR.ToString();
                        be_ProjectDirector.Text = directorModel.EMP_NAME;
                    }
                    txt_ProjectAddress.Text = model.PJ_ADDR;
                    txt_CustName.Text = model.PJ_CUST_NAME;
                    txt_CustTel.Text = model.PJ_CUST_TEL;
                    txt_CustQQ.Text = model.PJ_CUST_QQ;
                    txt_CustAliww.Text = model.PJ_CUST_ALIWW;
                    // A date is copied only when one is stored. Otherwise the editor keeps its
                    // null initial value, and the save path treats empty editor text as no date.
                    if (model.PJ_BEGIN_TIME != null)
                    {
                        de_Project_BeginTime.DateTime = model.PJ_BEGIN_TIME.Value;
                    }
                    if (model.PJ_END_TIME != null)
                    {
                        de_Project_EndTime.DateTime = model.PJ_END_TIME.Value;
                    }
                    memo_Remark.Text = model.REMARK;

                    //日志
                    this.LogLst.Add(new LogStruct("项目名称", Model.PROJECT_NAME));
                    // Manager, director and both dates get a log entry only when the original
                    // value is not null. The update path repeats these same checks before it
                    // indexes LogLst by those captions.
                    if (Model.PJ_MANAGER_GUID != null)
                    {
                        this.LogLst.Add(new LogStruct("项目经理", Model.PJ_MANAGER_GUID.ToString()));
                    }
                    if (Model.PJ_DIRECTOR != null)
                    {
                        this.LogLst.Add(new LogStruct("项目总监", Model.PJ_DIRECTOR.ToString()));
                    }
                    this.LogLst.Add(new LogStruct("项目地址", Model.PJ_ADDR));
                    this.LogLst.Add(new LogStruct("客户姓名", Model.PJ_CUST_NAME));
                    this.LogLst.Add(new LogStruct("客户电话", Model.PJ_CUST_TEL));
                    this.LogLst.Add(new LogStruct("客户旺旺号", Model.PJ_CUST_ALIWW));
                    if (Model.PJ_BEGIN_TIME != null)
                    {
                        this.LogLst.Add(new LogStruct("项目开始时间", Model.PJ_BEGIN_TIME.ToString()));
                    }
                    if (Model.PJ_END_TIME != null)
                    {
                        this.LogLst.Add(new LogStruct("项目终止时间", Model.PJ_END_TIME.ToString()));
                    }
                    this.LogLst.Add(new LogStruct("备注", Model.REMARK));
                }
            }
        }

        private bool IsAdd
        {
            set { isAdd = value; }
            get { return isAdd; }
        }

        public T_PROJECT Model
        {
            set { model = value; }
            get { return model; }
        }

        /// <summary>
        /// Runs ValidateData, then takes the add or edit branch. Any exception from parsing,
        /// validation or the database is written to the exception log and shown, and the dialog
        /// stays open. If the save returns 0 or less, nothing is shown and the form also stays
        /// open.
        /// </summary>
        private void btn_ok_Click(object sender, EventArgs e)
        {
            try
            {
                bool result = ValidateData();
                if (result)
                {
                    if (IsAdd)
                    {
                        T_PROJECT model = new T_PROJECT();
                        // The GUID is generated here on the client, and the log entry below reuses
                        // it as its SOUR_CODE.
                        model.PROJECT_GUID = Guid.NewGuid();
                        // The project name is the lookup's display text, that is, the chosen
                        // customer's BELRONIX_CUST_NAME, not free input.
                        model.PROJECT_NAME = editPro.Text.Trim();
                        // Tag is empty until a picker or the edit-mode constructor sets it. A Tag
                        // holding text that is not a GUID makes the Guid constructor throw, and
                        // the catch below handles it.
                        if (be_ProjectManager.Tag != null && !string.IsNullOrEmpty(be_ProjectManager.Tag.ToString()))
                        {
                            model.PJ_MANAGER_GUID = new Guid(be_ProjectManager.Tag.ToString());
                        }
                        if (be_ProjectDirector.Tag != null && !string.IsNullOrEmpty(be_ProjectDirector.Tag.ToString()))
                        {
                            model.PJ_DIRECTOR = new Guid(be_ProjectDirector.Tag.ToString());
                        }
                        model.PJ_ADDR = txt_ProjectAddress.Text.Trim();
                        model.PJ_CUST_NAME = txt_CustName.Text.Trim();
                        model.PJ_CUST_TEL = txt_CustTel.Text.Trim();
                        model.PJ_CUST_QQ = txt_CustQQ.Text.Trim();
                        model.PJ_CUST_ALIWW = txt_CustAliww.Text.Trim();
                        // An empty date editor leaves the property unset on insert.
                        if (!string.IsNullOrEmpty(de_Project_BeginTime.Text))
                        {
                            model.PJ_BEGIN_TIME = de_Project_BeginTime.DateTime;
                        }
                        if (!string.IsNullOrEmpty(de_Project_EndTime.Text))
                        {
                            model.PJ_END_TIME = de_Project_EndTime.DateTime;
                        }
                        model.REMARK = memo_Remark.Text.Trim();
                        model.USE_YN = "Y";
                        model.CREATE_PERN_GUID = new Guid(Management.strUSERGUID);
                        // ValidateData has already ensured that EditValue is not null or blank.
                        // The value must still parse as a GUID.
                        model.BELRONIX_CUST_GUID = new Guid(editPro.EditValue.ToString());
                        // A positive return counts as success. The log is written only after that,
                        // and its own return value overwrites ret without being checked.
                        int ret = SCHEDULE_LOGIC.AddProject(model);
                        if (ret > 0)
                        {
                            //记录日志
                            T_ALL_OPER_LOG logModel = new T_ALL_OPER_LOG();
                            logModel.LOG_GUID = Guid.NewGuid();
                            logModel.SOUR_CODE = model.PROJECT_GUID.ToString();
                            logModel.OPER_TYPE = "PROJECT";
                            logModel.OPER_PERN_GUID = new Guid(Management.strUSERGUID);
                            string logstr = "{0} {1} 添加项目[{2}] ";
                            string nowDate = DBUtility.SETCSS.GetSysDate_yyyyMMdd_hhmmss();
                            logModel.OPER_CONTENT = string.Format(logstr, nowDate, Management.strUSERNAME, model.PROJECT_NAME);
                            ret = BASE_LOG.WriteBaseLog(logModel);

                            // MessageBox.Show with an OK button returns DialogResult.OK. Assigning
                            // that to the form's DialogResult closes the modal dialog with OK.
                            this.DialogResult = MessageBox.Show("添加成功！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                        }
                    }
                    else
                    {
                        // The stored row is reloaded, so columns this form does not edit keep
                        // their saved values. If no row comes back, nothing is saved and no
                        // message appears.
                        T_PROJECT model = SCHEDULE_LOGIC.GetProjectModel(Model.PROJECT_GUID.ToString());
                        if (model != null)
                        {
                            model.PROJECT_NAME = editPro.Text.Trim();
                            model.MODIFY_PERN_GUID = new Guid(Management.strUSERGUID);
                            // Unlike the insert path, each optional field is set explicitly. An
                            // empty picker or date editor writes null, which clears the stored
                            // value.
                            if (be_ProjectManager.Tag != null && !string.IsNullOrEmpty(be_ProjectManager.Tag.ToString()))
                            {
                                model.PJ_MANAGER_GUID = new Guid(be_ProjectManager.Tag.ToString());
                            }
                            else 
                            {
                                model.PJ_MANAGER_GUID = null;
                            }
                            if (be_ProjectDirector.Tag != null && !string.IsNullOrEmpty(be_ProjectDirector.Tag.ToString()))
                            {
                                model.PJ_DIRECTOR = new Guid(be_ProjectDirector.Tag.ToString());
                            }
                            else 
                            {
                                model.PJ_DIRECTOR = null;
                            }
                            model.PJ_ADDR = txt_ProjectAddress.Text.Trim();
                            model.PJ_CUST_NAME = txt_CustName.Text.Trim();
                            model.PJ_CUST_TEL = txt_CustTel.Text.Trim();
                            model.PJ_CUST_QQ = txt_CustQQ.Text.Trim();
                            model.PJ_CUST_ALIWW = txt_CustAliww.Text.Trim();
                            if (!string.IsNullOrEmpty(de_Project_BeginTime.Text))
                            {
                                model.PJ_BEGIN_TIME = de_Project_BeginTime.DateTime;
                            }
                            else 
                            {
                                model.PJ_BEGIN_TIME = null;
                            }
                            if (!string.IsNullOrEmpty(de_Project_EndTime.Text))
                            {
                                model.PJ_END_TIME = de_Project_EndTime.DateTime;
                            }
                            else 
                            {
                                model.PJ_END_TIME = null;
                            }
                            model.REMARK = memo_Remark.Text.Trim();
                            model.USE_YN = "Y";
                            model.BELRONIX_CUST_GUID = new Guid(editPro.EditValue.ToString());
                            int ret = SCHEDULE_LOGIC.UpdateProject(model);
                            if (ret > 0)
                            {
                                //记录日志
                                T_ALL_OPER_LOG logModel = new T_ALL_OPER_LOG();
                                logModel.LOG_GUID = Guid.NewGuid();
                                logModel.SOUR_CODE = model.PROJECT_GUID.ToString();
                                logModel.OPER_TYPE = "PROJECT";
                                logModel.OPER_PERN_GUID = new Guid(Management.strUSERGUID);
                                // The guards test Model (the original values), not model, because
                                // entries exist only for values that were originally set. For
                                // example, a director added to a project that had none has no
                                // entry, so that change is absent from the log text.
                                this.LogLst["项目名称"].NewValue = model.PROJECT_NAME;
                                if (Model.PJ_MANAGER_GUID != null)
                                {
                                    this.LogLst["项目经理"].NewValue = model.PJ_MANAGER_GUID.ToString();
                                }
                                if (Model.PJ_DIRECTOR != null)
                                {
                                    this.LogLst["项目总监"].NewValue = model.PJ_DIRECTOR.ToString();
                                }
                                this.LogLst["项目地址"].NewValue = model.PJ_ADDR;
                                this.LogLst["客户姓名"].NewValue = model.PJ_CUST_NAME;
                                this.LogLst["客户电话"].NewValue = model.PJ_CUST_TEL;
                                this.LogLst["客户旺旺号"].NewValue = model.PJ_CUST_ALIWW;
                                if (Model.PJ_BEGIN_TIME != null)
                                {
                                    this.LogLst["项目开始时间"].NewValue = model.PJ_BEGIN_TIME.ToString();
                                }
                                if (Model.PJ_END_TIME != null)
                                {
                                    this.LogLst["项目终止时间"].NewValue = model.PJ_END_TIME.ToString();
                                }
                                this.LogLst["备注"].NewValue = model.REMARK;

                                string strlog = String.Empty;
                                // Changed entries are joined in the order the constructor added
                                // them. An unchanged update produces an empty change list, but a
                                // log line is still written.
                                foreach (LogStruct log in LogLst)
                                {
                                    if (log.IsValueChanged())
                                    {
                                        strlog += log.GetLogStr();
                                    }
                                }
                                string logstr = "{0} {1} 修改项目[{2}]:{3} ";
                                string nowDate = DBUtility.SETCSS.GetSysDate_yyyyMMdd_hhmmss();
                                logModel.OPER_CONTENT = string.Format(logstr, nowDate, Management.strUSERNAME, model.PROJECT_NAME,strlog);
                                ret = BASE_LOG.WriteBaseLog(logModel);

                                this.DialogResult = MessageBox.Show("修改成功！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // The exception log call returns the text that is then shown to the user.
                string error = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                DBUtility.Log.ShowExceptionMessage(error);
            }
        }

        private void btn_cancel_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// Only a Yes result from the employee picker changes the editor, so cancelling keeps the
        /// previous selection. The GUID is stored in EditValue and in Tag, and the save path reads
        /// Tag.
        /// </summary>
        private void be_ProjectManager_ButtonClick(object sender, DevExpress.XtraEditors.Controls.ButtonPressedEventArgs e)
        {
            try
            {
                F_SELSINEMP S1 = new F_SELSINEMP();
                if (S1.ShowDialog() == DialogResult.Yes)
                {
                    be_ProjectManager.EditValue = S1.guid;
                    be_ProjectManager.Text = S1.name;
                    be_ProjectManager.Tag = S1.guid;
                }
            }
            catch (Exception ex)
            {
                string error = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                DBUtility.Log.ShowExceptionMessage(error);
            }
        }

        /// <summary>
        /// Same flow as the manager picker. It fills the director editor, whose Tag the save path
        /// reads.
        /// </summary>
        private void be_ProjectDirector_ButtonClick(object sender, DevExpress.XtraEditors.Controls.ButtonPressedEventArgs e)
        {
            try
            {
                F_SELSINEMP S1 = new F_SELSINEMP();
                if (S1.ShowDialog() == DialogResult.Yes)
                {
                    be_ProjectDirector.EditValue = S1.guid;
                    be_ProjectDirector.Text = S1.name;
                    be_ProjectDirector.Tag = S1.guid;
                }
            }
            catch (Exception ex)
            {
                string error = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                DBUtility.Log.ShowExceptionMessage(error);
            }
        }

        /// <summary>
        /// Runs the checks in order and stops at the first failure, showing a message and focusing
        /// the offending editor. It returns true only when every check passes.
        /// </summary>
        private bool ValidateData()
        {
            bool result = false;

            // Both the displayed name and the underlying value are required. A typed name that
            // matches no row leaves EditValue unusable.
            if (string.IsNullOrEmpty(editPro.Text.Trim()) || editPro.EditValue == null || editPro.EditValue.ToString().Trim() == "")
            {
                MessageBox.Show("请选择项目名称！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                editPro.Focus();
                result = false;
                return result;
            }

            // Only the manager's displayed text is checked. The director is optional.
            if (string.IsNullOrEmpty(be_ProjectManager.Text.Trim()))
            {
                MessageBox.Show("请选择项目经理！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                be_ProjectManager.Focus();
                result = false;
                return result;
            }

            bool alreadyExist = false;
            if (IsAdd)
            {
                // On add, the second argument is an empty string. A true result means the chosen
                // customer already has a project.
                alreadyExist = SCHEDULE_LOGIC.ExistCustGuid(editPro.EditValue.ToString().Trim(), "");
                if (alreadyExist)
                {
                    MessageBox.Show("该项目已存在！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    editPro.Focus();
                    result = false;
                    return result;
                }
            }
            else
            {
                // On edit, the current project's GUID is passed as the second argument instead of
                // an empty string. A true result blocks the save the same way as on add.
                alreadyExist = SCHEDULE_LOGIC.ExistCustGuid(editPro.EditValue.ToString().Trim(), Model.PROJECT_GUID.ToString());
                if (alreadyExist)
                {
                    MessageBox.Show("该项目已存在！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    editPro.Focus();
                    result = false;
                    return result;
                }
            }
            result = true;
            return result;
        }

        /// <summary>
        /// Disposes the designer component container before the base form releases its controls.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Designer layout. The editPro lookup maps BELRONIX_CUST_GUID as its value and
        /// BELRONIX_CUST_NAME as its display text, and the constructor and save paths rely on that
        /// mapping. Only gridColumn3 is shown in its popup.
        /// </summary>
        private void InitializeComponent()
        {
            this.flowLayoutPanel1 = new System.Windows.Forms.FlowLayoutPanel();
            this.btn_ok = new DevExpress.XtraEditors.SimpleButton();
            this.btn_cancel = new DevExpress.XtraEditors.SimpleButton();
            this.lbl_ProjectDirector = new DevExpress.XtraEditors.LabelControl();
            this.lbl_ProjectAddress = new DevExpress.XtraEditors.LabelControl();
            this.lbl_ProjectManager = new DevExpress.XtraEditors.LabelControl();
            this.lbl_Project_Name = new DevExpress.XtraEditors.LabelControl();
            this.memo_Remark = new DevExpress.XtraEditors.MemoEdit();
            this.labelControl13 = new DevExpress.XtraEditors.LabelControl();
            this.txt_ProjectAddress = new DevExpress.XtraEditors.TextEdit();
            this.lbl_CustAliww = new DevExpress.XtraEditors.LabelControl();
            this.lbl_Project_BeginTime = new DevExpress.XtraEditors.LabelControl();
            this.lbl_CustQQ = new DevExpress.XtraEditors.LabelControl();
            this.lbl_CustTel = new DevExpress.XtraEditors.LabelControl();
            this.txt_CustQQ = new DevExpress.XtraEditors.TextEdit();
            this.txt_CustTel = new DevExpress.XtraEditors.TextEdit();
            this.txt_CustAliww = new DevExpress.XtraEditors.TextEdit();
            this.lbl_Project_EndTime = new DevExpress.XtraEditors.LabelControl();
            this.lbl_Remark = new DevExpress.XtraEditors.LabelControl();
            this.be_ProjectManager = new DevExpress.XtraEditors.ButtonEdit();
            this.be_ProjectDirector = new DevExpress.XtraEditors.ButtonEdit();
            this.de_Project_BeginTime = new DevExpress.XtraEditors.DateEdit();
            this.de_Project_EndTime = new DevExpress.XtraEditors.DateEdit();
            this.lbl_CustName = new DevExpress.XtraEditors.LabelControl();
            this.txt_CustName = new DevExpress.XtraEditors.TextEdit();
            this.labelControl1 = new DevExpress.XtraEditors.LabelControl();
            this.editPro = new DevExpress.XtraEditors.GridLookUpEdit();
            this.gridView1 = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumn3 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.flowLayoutPanel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.memo_Remark.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_ProjectAddress.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_CustQQ.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_CustTel.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_CustAliww.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.be_ProjectManager.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.be_ProjectDirector.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.de_Project_BeginTime.Properties.VistaTimeProperties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.de_Project_BeginTime.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.de_Project_EndTime.Properties.VistaTimeProperties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.de_Project_EndTime.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_CustName.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.editPro.Properties)).BeginInit();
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
            this.flowLayoutPanel1.TabIndex = 23;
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
            this.btn_cancel.TabIndex = 0;
            this.btn_cancel.Text = "关闭";
            this.btn_cancel.Click += new System.EventHandler(this.btn_cancel_Click);
            // 
            // lbl_ProjectDirector
            // 
            this.lbl_ProjectDirector.Location = new System.Drawing.Point(39, 68);
            this.lbl_ProjectDirector.Name = "lbl_ProjectDirector";
            this.lbl_ProjectDirector.Size = new System.Drawing.Size(52, 14);
            this.lbl_ProjectDirector.TabIndex = 14;
            this.lbl_ProjectDirector.Text = "项目总监:";
            // 
            // lbl_ProjectAddress
            // 
            this.lbl_ProjectAddress.Location = new System.Drawing.Point(347, 68);
            this.lbl_ProjectAddress.Name = "lbl_ProjectAddress";
            this.lbl_ProjectAddress.Size = new System.Drawing.Size(52, 14);
            this.lbl_ProjectAddress.TabIndex = 15;
            this.lbl_ProjectAddress.Text = "项目地址:";
            // 
            // lbl_ProjectManager
            // 
            this.lbl_ProjectManager.Location = new System.Drawing.Point(347, 44);
            this.lbl_ProjectManager.Name = "lbl_ProjectManager";
            this.lbl_ProjectManager.Size = new System.Drawing.Size(52, 14);
            this.lbl_ProjectManager.TabIndex = 13;
            this.lbl_ProjectManager.Text = "项目经理:";
            // 
            // lbl_Project_Name
            // 
            this.lbl_Project_Name.Location = new System.Drawing.Point(39, 44);
            this.lbl_Project_Name.Name = "lbl_Project_Name";
            this.lbl_Project_Name.Size = new System.Drawing.Size(52, 14);
            this.lbl_Project_Name.TabIndex = 11;
            this.lbl_Project_Name.Text = "项目名称:";
            // 
            // memo_Remark
            // 
            this.memo_Remark.Location = new System.Drawing.Point(104, 161);
            this.memo_Remark.Name = "memo_Remark";
            this.memo_Remark.Properties.MaxLength = 250;
            this.memo_Remark.Size = new System.Drawing.Size(508, 47);
            this.memo_Remark.TabIndex = 10;
            // 
            // labelControl13
            // 
            this.labelControl13.Appearance.ForeColor = System.Drawing.Color.Red;
            this.labelControl13.Appearance.Options.UseForeColor = true;
            this.labelControl13.Location = new System.Drawing.Point(306, 48);
            this.labelControl13.Name = "labelControl13";
            this.labelControl13.Size = new System.Drawing.Size(7, 14);
            this.labelControl13.TabIndex = 12;
            this.labelControl13.Text = "*";
            // 
            // txt_ProjectAddress
            // 
            this.txt_ProjectAddress.Location = new System.Drawing.Point(412, 65);
            this.txt_ProjectAddress.Name = "txt_ProjectAddress";
            this.txt_ProjectAddress.Properties.MaxLength = 100;
            this.txt_ProjectAddress.Size = new System.Drawing.Size(200, 21);
            this.txt_ProjectAddress.TabIndex = 3;
            // 
            // lbl_CustAliww
            // 
            this.lbl_CustAliww.Location = new System.Drawing.Point(323, 116);
            this.lbl_CustAliww.Name = "lbl_CustAliww";
            this.lbl_CustAliww.Size = new System.Drawing.Size(76, 14);
            this.lbl_CustAliww.TabIndex = 19;
            this.lbl_CustAliww.Text = "项目客户旺旺:";
            // 
            // lbl_Project_BeginTime
            // 
            this.lbl_Project_BeginTime.Location = new System.Drawing.Point(15, 140);
            this.lbl_Project_BeginTime.Name = "lbl_Project_BeginTime";
            this.lbl_Project_BeginTime.Size = new System.Drawing.Size(76, 14);
            this.lbl_Project_BeginTime.TabIndex = 20;
            this.lbl_Project_BeginTime.Text = "项目启动时间:";
            // 
            // lbl_CustQQ
            // 
            this.lbl_CustQQ.Location = new System.Drawing.Point(21, 117);
            this.lbl_CustQQ.Name = "lbl_CustQQ";
            this.lbl_CustQQ.Size = new System.Drawing.Size(70, 14);
            this.lbl_CustQQ.TabIndex = 18;
            this.lbl_CustQQ.Text = "项目客户QQ:";
            // 
            // lbl_CustTel
            // 
            this.lbl_CustTel.Location = new System.Drawing.Point(323, 92);
            this.lbl_CustTel.Name = "lbl_CustTel";
            this.lbl_CustTel.Size = new System.Drawing.Size(76, 14);
            this.lbl_CustTel.TabIndex = 17;
            this.lbl_CustTel.Text = "项目客户电话:";
            // 
            // txt_CustQQ
            // 
            this.txt_CustQQ.Location = new System.Drawing.Point(104, 113);
            this.txt_CustQQ.Name = "txt_CustQQ";
            this.txt_CustQQ.Properties.MaxLength = 25;
            this.txt_CustQQ.Size = new System.Drawing.Size(200, 21);
            this.txt_CustQQ.TabIndex = 6;
            // 
            // txt_CustTel
            // 
            this.txt_CustTel.Location = new System.Drawing.Point(412, 89);
            this.txt_CustTel.Name = "txt_CustTel";
            this.txt_CustTel.Properties.MaxLength = 25;
            this.txt_CustTel.Size = new System.Drawing.Size(200, 21);
            this.txt_CustTel.TabIndex = 5;
            // 
            // txt_CustAliww
            // 
            this.txt_CustAliww.Location = new System.Drawing.Point(412, 113);
            this.txt_CustAliww.Name = "txt_CustAliww";
            this.txt_CustAliww.Properties.MaxLength = 25;
            this.txt_CustAliww.Size = new System.Drawing.Size(200, 21);
            this.txt_CustAliww.TabIndex = 7;
            // 
            // lbl_Project_EndTime
            // 
            this.lbl_Project_EndTime.Location = new System.Drawing.Point(323, 140);
            this.lbl_Project_EndTime.Name = "lbl_Project_EndTime";
            this.lbl_Project_EndTime.Size = new System.Drawing.Size(76, 14);
            this.lbl_Project_EndTime.TabIndex = 21;
            this.lbl_Project_EndTime.Text = "项目终止时间:";
            // 
            // lbl_Remark
            // 
            this.lbl_Remark.Location = new System.Drawing.Point(63, 163);
            this.lbl_Remark.Name = "lbl_Remark";
            this.lbl_Remark.Size = new System.Drawing.Size(28, 14);
            this.lbl_Remark.TabIndex = 22;
            this.lbl_Remark.Text = "备注:";
            // 
            // be_ProjectManager
            // 
            this.be_ProjectManager.Location = new System.Drawing.Point(412, 41);
            this.be_ProjectManager.Name = "be_ProjectManager";
            this.be_ProjectManager.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.be_ProjectManager.Size = new System.Drawing.Size(200, 21);
            this.be_ProjectManager.TabIndex = 1;
            this.be_ProjectManager.ButtonClick += new DevExpress.XtraEditors.Controls.ButtonPressedEventHandler(this.be_ProjectManager_ButtonClick);
            // 
            // be_ProjectDirector
            // 
            this.be_ProjectDirector.Location = new System.Drawing.Point(104, 65);
            this.be_ProjectDirector.Name = "be_ProjectDirector";
            this.be_ProjectDirector.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.be_ProjectDirector.Size = new System.Drawing.Size(200, 21);
            this.be_ProjectDirector.TabIndex = 2;
            this.be_ProjectDirector.ButtonClick += new DevExpress.XtraEditors.Controls.ButtonPressedEventHandler(this.be_ProjectDirector_ButtonClick);
            // 
            // de_Project_BeginTime
            // 
            this.de_Project_BeginTime.EditValue = null;
            this.de_Project_BeginTime.Location = new System.Drawing.Point(104, 137);
            this.de_Project_BeginTime.Name = "de_Project_BeginTime";
            this.de_Project_BeginTime.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.de_Project_BeginTime.Properties.MaxValue = new System.DateTime(9999, 12, 31, 0, 0, 0, 0);
            this.de_Project_BeginTime.Properties.MinValue = new System.DateTime(1753, 1, 1, 0, 0, 0, 0);
            this.de_Project_BeginTime.Properties.VistaTimeProperties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.de_Project_BeginTime.Size = new System.Drawing.Size(200, 21);
            this.de_Project_BeginTime.TabIndex = 8;
            // 
            // de_Project_EndTime
            // 
            this.de_Project_EndTime.EditValue = null;
            this.de_Project_EndTime.Location = new System.Drawing.Point(412, 137);
            this.de_Project_EndTime.Name = "de_Project_EndTime";
            this.de_Project_EndTime.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.de_Project_EndTime.Properties.MaxValue = new System.DateTime(9999, 12, 31, 0, 0, 0, 0);
            this.de_Project_EndTime.Properties.MinValue = new System.DateTime(1753, 1, 1, 0, 0, 0, 0);
            this.de_Project_EndTime.Properties.VistaTimeProperties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.de_Project_EndTime.Size = new System.Drawing.Size(200, 21);
            this.de_Project_EndTime.TabIndex = 9;
            // 
            // lbl_CustName
            // 
            this.lbl_CustName.Location = new System.Drawing.Point(15, 92);
            this.lbl_CustName.Name = "lbl_CustName";
            this.lbl_CustName.Size = new System.Drawing.Size(76, 14);
            this.lbl_CustName.TabIndex = 16;
            this.lbl_CustName.Text = "项目客户姓名:";
            // 
            // txt_CustName
            // 
            this.txt_CustName.Location = new System.Drawing.Point(104, 89);
            this.txt_CustName.Name = "txt_CustName";
            this.txt_CustName.Properties.MaxLength = 25;
            this.txt_CustName.Size = new System.Drawing.Size(200, 21);
            this.txt_CustName.TabIndex = 4;
            // 
            // labelControl1
            // 
            this.labelControl1.Appearance.ForeColor = System.Drawing.Color.Red;
            this.labelControl1.Appearance.Options.UseForeColor = true;
            this.labelControl1.Location = new System.Drawing.Point(614, 48);
            this.labelControl1.Name = "labelControl1";
            this.labelControl1.Size = new System.Drawing.Size(7, 14);
            this.labelControl1.TabIndex = 24;
            this.labelControl1.Text = "*";
            // 
            // editPro
            // 
            this.editPro.Location = new System.Drawing.Point(104, 41);
            this.editPro.Name = "editPro";
            this.editPro.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.editPro.Properties.DisplayMember = "BELRONIX_CUST_NAME";
            this.editPro.Properties.NullText = "";
            this.editPro.Properties.PopupFormSize = new System.Drawing.Size(130, 0);
            this.editPro.Properties.ValueMember = "BELRONIX_CUST_GUID";
            this.editPro.Properties.View = this.gridView1;
            this.editPro.Size = new System.Drawing.Size(200, 21);
            this.editPro.TabIndex = 45;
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
            this.gridColumn3.FieldName = "BELRONIX_CUST_NAME";
            this.gridColumn3.Name = "gridColumn3";
            this.gridColumn3.Visible = true;
            this.gridColumn3.VisibleIndex = 0;
            this.gridColumn3.Width = 130;
            // 
            // F_PROJECT_EDIT
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 14F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(640, 226);
            this.Controls.Add(this.editPro);
            this.Controls.Add(this.labelControl1);
            this.Controls.Add(this.txt_CustName);
            this.Controls.Add(this.lbl_CustName);
            this.Controls.Add(this.de_Project_EndTime);
            this.Controls.Add(this.de_Project_BeginTime);
            this.Controls.Add(this.be_ProjectDirector);
            this.Controls.Add(this.be_ProjectManager);
            this.Controls.Add(this.lbl_Project_EndTime);
            this.Controls.Add(this.txt_CustAliww);
            this.Controls.Add(this.txt_CustTel);
            this.Controls.Add(this.txt_CustQQ);
            this.Controls.Add(this.lbl_CustTel);
            this.Controls.Add(this.lbl_CustQQ);
            this.Controls.Add(this.lbl_CustAliww);
            this.Controls.Add(this.lbl_Project_BeginTime);
            this.Controls.Add(this.txt_ProjectAddress);
            this.Controls.Add(this.labelControl13);
            this.Controls.Add(this.lbl_ProjectDirector);
            this.Controls.Add(this.lbl_ProjectAddress);
            this.Controls.Add(this.lbl_ProjectManager);
            this.Controls.Add(this.lbl_Remark);
            this.Controls.Add(this.lbl_Project_Name);
            this.Controls.Add(this.memo_Remark);
            this.Controls.Add(this.flowLayoutPanel1);
            this.MaximizeBox = false;
            this.Name = "F_PROJECT_EDIT";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "添加项目";
            this.flowLayoutPanel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.memo_Remark.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_ProjectAddress.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_CustQQ.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_CustTel.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_CustAliww.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.be_ProjectManager.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.be_ProjectDirector.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.de_Project_BeginTime.Properties.VistaTimeProperties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.de_Project_BeginTime.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.de_Project_EndTime.Properties.VistaTimeProperties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.de_Project_EndTime.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txt_CustName.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.editPro.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridView1)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
