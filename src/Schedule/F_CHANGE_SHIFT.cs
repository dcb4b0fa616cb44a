/*
 * Creates and processes a shift adjustment request (T_ADJU_WS) in three stages, chosen by the
 * formSetp constructor argument: request entry (any value other than 2 or 3), the adjusting
 * employee's response (2), and the approver's decision (3). The constructor enables only the group
 * box for the current stage, fills the read-only requester fields and relabels the form for the TI
 * type; BindAdjuInfo then loads the shift and employee lookups and copies Model into the editors.
 * Entry saves a brand-new record through AddAdjuWs after ValidateData, while the stage 2 and 3
 * buttons write into the Model instance they were given and save it through UpdateAdjuWs. Every
 * handler with a try block logs exceptions through DBUtility.Log and shows the returned log ID.
 */
using HRLogic;
using System;
using System.Collections;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

namespace SCHEDULE
{
    public partial class F_CHANGE_SHIFT : DevExpress.XtraEditors.XtraForm
    {
        /// <summary>
        /// Builds the controls only: Model, FormSetp and ProjectGuid keep their defaults and no
        /// lookup data is loaded.
        /// </summary>
        public F_CHANGE_SHIFT()
        {
            InitializeComponent();

        }

        /// <summary>
        /// model is dereferenced right away (REQUEST_EMP_GUID, REQUEST_TIME), so it must be
        /// non-null, and the employee returned for the requester is read without a null check.
        /// </summary>
        public F_CHANGE_SHIFT(string projectGuid,int formSetp, T_ADJU_WS model)
        {
            InitializeComponent();
            this.Icon = DBUtility.oper.ico;
            this.Model = model;
            this.FormSetp = formSetp;
            // An empty or null projectGuid leaves ProjectGuid null, and that null is what
            // BindAdjuInfo passes to GetProjectShiftList.
            if (!string.IsNullOrEmpty(projectGuid))
            {
                this.ProjectGuid = projectGuid;
            }
            // Disabling a GroupControl disables all of its child controls. Stage 2 leaves only the
            // adjusting-employee opinion group usable, and stage 3 leaves only the approver group.
            if (formSetp == 2){
                this.grc_APPR_OPINION.Enabled = false; this.grc_ADJU_INFO.Enabled = false;this.flowLayoutPanel1.Enabled = false; 
            }
           else if (formSetp == 3){
               this.grc_ADJU_OPINION.Enabled = false; this.grc_ADJU_INFO.Enabled = false; this.flowLayoutPanel1.Enabled = false;
            }
            else{
                // Any other stage value, including 0 or 1, locks both opinion groups and leaves
                // the request fields with their OK and Close buttons.
                this.grc_ADJU_OPINION.Enabled =false;this.grc_APPR_OPINION.Enabled = false;
            }
            T_EMP eModel = EMP_LOGIC.GetModel(model.REQUEST_EMP_GUID.ToString());
            this.txt_REQUEST_EMP.Text = eModel.EMP_NAME;
            this.de_REQUEST_DATE.DateTime = model.REQUEST_TIME;

            // The type code is upper-cased before comparing, so "tiao" and "Ti" match here.
            // BindAdjuInfo compares "TI" case-sensitively.
            if (!string.IsNullOrEmpty(model.ADJU_TYPE))
            {
                if (model.ADJU_TYPE.ToUpper().Equals("TIAO"))
                {
                    this.Text = "申请调班";
                }
                else if (model.ADJU_TYPE.ToUpper().Equals("TI"))
                {
                    // Disabling the adjusted date and shift editors also makes ValidateData skip
                    // their checks, because it tests Enabled before validating them.
                    this.Text = "申请替班";
                    this.de_ADJU_DATE.Enabled = false;
                    this.glue_ADJU_SHIFT.Enabled = false;
                    this.lbl_ADJU_EMP.Text = "替班人";
                    this.lbl_REQUEST_REMARK.Text = "申请替班原因";
                    this.grc_ADJU_OPINION.Text = "参与替班人确认:";
                    this.lbl_ADJU_EMP_OPINION.Text = "替班人意见：";
                }
            }
            
            // Runs after the stage and type setup, so the loaded Model values land in editors that
            // are already enabled or disabled.
            BindAdjuInfo();
        }


        BASE_LOGIC.LogList LogLst = new BASE_LOGIC.LogList();//日志类

        #region ****************************属性*****************************************

        /// <summary>
        /// Stage number passed to the constructor; ValidateData performs no checks when it is 2 or
        /// 3.
        /// </summary>
        private int FormSetp
        {
            get { return _formSetp; }
            set { _formSetp = value; }
        }
        private int _formSetp;
        /// <summary>
        /// The request being shown. The stage 2 and 3 handlers set fields on this same instance
        /// before calling UpdateAdjuWs, so the fields stay changed even when the save returns 0.
        /// </summary>
        public T_ADJU_WS Model
        {
            get { return _model; }
            set { _model = value; }
        }
        private T_ADJU_WS _model;

        /// <summary>
        /// Scopes the shift list that BindAdjuInfo loads into both shift lookups.
        /// </summary>
        public string ProjectGuid
        {
            get { return _projectGuid; }
            set { _projectGuid = value; }
        }
        private string _projectGuid;
        #endregion

        /// <summary>
        /// Stage 1 save. It builds a new record with a fresh ADJU_GUID rather than updating Model;
        /// only REQUEST_EMP_GUID and ADJU_TYPE come from Model. The working-shift GUIDs are
        /// resolved from the selected shift GUID and date before the record is inserted.
        /// </summary>
        private void btn_ok_Click(object sender, EventArgs e)
        {
            try
            {
                bool flag = this.ValidateData();
                if (!flag) { return; }
                T_ADJU_WS model = new T_ADJU_WS();
                model.ADJU_GUID = Guid.NewGuid();
                model.REQUEST_EMP_GUID = Model.REQUEST_EMP_GUID;
                model.REQUEST_TIME = de_REQUEST_DATE.DateTime;
                // EditValue is the SHIFT_GUID value member. The lookup pairs it with the request
                // date under the key BEING_TIME, and only the first returned row's WS_GUID is used
                // if several match.
                string requestShiftGuid = this.glue_REQUEST_SHIFT.EditValue.ToString();
                Hashtable ht = new Hashtable();
                ht.Add("SHIFT_GUID",requestShiftGuid);
                // DateTime.ToString formats with the current culture, so the date key's text
                // depends on the machine's regional settings.
                ht.Add("BEING_TIME",model.REQUEST_TIME.ToString());
                DataSet ds = SCHEDULE_LOGIC.GetWorkingShiftList(ht);
                DataTable dt;
                // A null dataset, no tables or zero rows all end with the same message and nothing
                // is saved.
                if (ds != null && ds.Tables != null && ds.Tables.Count>0)
                {
                    dt = ds.Tables[0];
                    if (dt!=null&&dt.Rows!=null&&dt.Rows.Count>0)
                    {
                         model.REQUEST_WS_GUID = new Guid(dt.Rows[0]["WS_GUID"].ToString());
                                          
                    }
                    else{
                        MessageBox.Show("没有找到申请人当天排班信息！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                        return;
                        
                    }
                }
                else{
                    MessageBox.Show("没有找到申请人当天排班信息！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    return;
                }
                // ValidateData has ensured this is non-empty; a value that is not in GUID format
                // makes the Guid constructor throw, and the catch below logs it.
                model.ADJU_EMP_GUID = new Guid(this.glue_ADJU_EMP.EditValue.ToString());
                model.ADJU_TYPE = Model.ADJU_TYPE;
                // Only the TIAO type resolves the partner's working shift; for other types
                // ADJU_WS_GUID keeps its default. A null ADJU_TYPE throws on ToUpper and ends in
                // the catch block.
                if (model.ADJU_TYPE.ToUpper().Equals("TIAO"))
                {
                    string adjuShiftGuid = this.glue_ADJU_SHIFT.EditValue.ToString();
                    ht = new Hashtable();
                    ht.Add("SHIFT_GUID", adjuShiftGuid);
                    // For TIAO the date editor is enabled, so ValidateData has already required a
                    // non-null date here; the date string again follows the current culture.
                    ht.Add("BEING_TIME", this.de_ADJU_DATE.EditValue.ToString());
                    ds = SCHEDULE_LOGIC.GetWorkingShiftList(ht);
                    if (ds != null && ds.Tables != null && ds.Tables.Count > 0)
                    {
                        dt = ds.Tables[0];
                        if (dt != null && dt.Rows != null && dt.Rows.Count > 0)
                        {
                            model.ADJU_WS_GUID = new Guid(dt.Rows[0]["WS_GUID"].ToString());

                        }
                        else
                        {
                            MessageBox.Show("没有找到调班当天排班信息！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                            return;

                        }
                    }
                    else
                    {
                        MessageBox.Show("没有找到调班当天排班信息！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                        return;
                    }
                }
                // The two opinion memos sit in groups that are disabled at this stage, so they
                // normally contribute whatever BindAdjuInfo loaded, usually empty text.
                model.REQUEST_REASON = this.memo_REQUEST_REMARK.Text;
                model.ADJU_REMARK = this.memo_ADJU_EMP_OPINION.Text;
                model.APPR_REMARK = this.memo_APPR_OPINION.Text;
                // A new request starts with all three status fields set to N and USE_YN set to Y.
                model.ADJU_WS_STUS = "N";
                model.ADJU_STUS = "N";
                model.APPR_STUS = "N";
                model.USE_YN = "Y";
                
                // Only a positive result shows the success message and closes with
                // DialogResult.OK; zero or less leaves the form open with no message.
                int state = SCHEDULE_LOGIC.AddAdjuWs(model);
                if (state > 0)
                {
                    MessageBox.Show("申请成功请等待审核！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    this.DialogResult = DialogResult.OK;
                    this.Close();
                }
            }
            catch (Exception ex)
            {
                // The exception is logged with the current user name and the form title, and the
                // returned log ID is shown to the user.
                string errorLogID = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                DBUtility.Log.ShowExceptionMessage(errorLogID);
            }
        }

        /// <summary>
        /// The button has CausesValidation set to false, so it closes even while an editor holds
        /// invalid input.
        /// </summary>
        private void btn_cancel_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// Stage 2 agreement: a next approver must be chosen. The handler records the opinion and
        /// approver, sets ADJU_STUS to Y and ADJU_WS_STUS to P, then saves. Assigning DialogResult
        /// on a modally shown form closes it once the handler returns, after the message box.
        /// </summary>
        private void btn_ok1_Click(object sender, EventArgs e)
        {
            try
            {
                bool flag = this.ValidateAdju();
                if (!flag) { return; }
                T_ADJU_WS model = this.Model;
                model.ADJU_REMARK = this.memo_ADJU_EMP_OPINION.Text.Trim();
                // Tag holds the GUID set by be_NEXT_APPR_Click or BindAdjuInfo. Converting it
                // through ToString works whether it holds a Guid or a string.
                model.APPR_PERN_GUID = new Guid(this.be_NEXT_APPR.Tag.ToString());
                model.ADJU_STUS = "Y";
                // A blank opinion is replaced with a default agreement text, so this path never
                // stores an empty remark.
                if (string.IsNullOrEmpty(model.ADJU_REMARK)) { model.ADJU_REMARK = "同意"; }
                model.ADJU_WS_STUS = "P";
                int state = SCHEDULE_LOGIC.UpdateAdjuWs(model);
                if (state > 0)
                {
                    this.DialogResult = DialogResult.OK;
                    MessageBox.Show("保存成功！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                }
            }
            catch (Exception ex)
            {
                string errorLogID = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                DBUtility.Log.ShowExceptionMessage(errorLogID);
            }
        }

        /// <summary>
        /// Stage 2 refusal: no validation and no next approver is needed. Both ADJU_STUS and
        /// ADJU_WS_STUS become J, and a blank opinion gets a default refusal text.
        /// </summary>
        private void btn_refuse1_Click(object sender, EventArgs e)
        {
            try
            {
                T_ADJU_WS model = this.Model;
                model.ADJU_REMARK = this.memo_ADJU_EMP_OPINION.Text.Trim();
                model.ADJU_STUS = "J";
                model.ADJU_WS_STUS = "J";
                if (string.IsNullOrEmpty(model.ADJU_REMARK)) { model.ADJU_REMARK = "拒绝"; }
                int state = SCHEDULE_LOGIC.UpdateAdjuWs(model);
                if (state > 0)
                {
                    this.DialogResult = DialogResult.OK;
                    MessageBox.Show("保存成功！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                }
            }
            catch (Exception ex)
            {
                string errorLogID = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                DBUtility.Log.ShowExceptionMessage(errorLogID);
            }

        }

        private void btn_close1_Click(object sender, EventArgs e)
        {
            this.Close();

        }

        /// <summary>
        /// Stage 3 approval. It sets ADJU_STUS to an empty string, sets ADJU_EMP_GUID and
        /// ADJU_WS_GUID to Guid.Empty, marks APPR_STUS and ADJU_WS_STUS as Y and stamps APPR_TIME
        /// from the server clock before saving.
        /// </summary>
        private void btn_ok2_Click(object sender, EventArgs e)
        {
            try
            {
                T_ADJU_WS model = this.Model;
                model.APPR_REMARK = this.memo_APPR_OPINION.Text.Trim();
                model.ADJU_STUS = "";
                model.ADJU_EMP_GUID = Guid.Empty;
                model.ADJU_WS_GUID = Guid.Empty ;
                model.APPR_STUS = "Y";
                model.ADJU_WS_STUS = "Y";
                // The server time string is parsed with Convert.ToDateTime under the current
                // culture.
                model.APPR_TIME = Convert.ToDateTime(DBUtility.SETCSS.GetSysDate_yyyyMMdd_hhmmss());
                int state = SCHEDULE_LOGIC.UpdateAdjuWs(model);
                if (state > 0)
                {
                    this.DialogResult = DialogResult.OK;
                    MessageBox.Show("保存成功！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                }
            }
            catch (Exception ex)
            {
                string errorLogID = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                DBUtility.Log.ShowExceptionMessage(errorLogID);
            }
        }

        /// <summary>
        /// Stage 3 refusal: the same field changes as btn_ok2_Click except that both statuses
        /// become J.
        /// </summary>
        private void btn_refuse2_Click(object sender, EventArgs e)
        {
            try
            {
                T_ADJU_WS model = this.Model;
                model.APPR_REMARK = this.memo_APPR_OPINION.Text.Trim();
                model.ADJU_STUS = "";
                model.ADJU_EMP_GUID = Guid.Empty;
                model.ADJU_WS_GUID = Guid.Empty;
                model.APPR_STUS = "J";
                model.ADJU_WS_STUS = "J";
                model.APPR_TIME = Convert.ToDateTime(DBUtility.SETCSS.GetSysDate_yyyyMMdd_hhmmss());
                int state = SCHEDULE_LOGIC.UpdateAdjuWs(model);
                if (state > 0)
                {
                    this.DialogResult = DialogResult.OK;
                    MessageBox.Show("保存成功！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                }
            }
            catch (Exception ex)
            {
                string errorLogID = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                DBUtility.Log.ShowExceptionMessage(errorLogID);
            }
        }

        private void btn_close2_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// Opens the single-employee picker. Only a Yes result is accepted; any other result keeps
        /// the previously chosen approver. The name is displayed, and the Tag keeps the GUID that
        /// btn_ok1_Click converts.
        /// </summary>
        private void be_NEXT_APPR_Click(object sender, EventArgs e)
        {
            try
            {
                OA_HR.F_SELSINEMP F = new OA_HR.F_SELSINEMP();
                DialogResult D = F.ShowDialog();
                if (D == DialogResult.Yes)
                {
                    this.be_NEXT_APPR.Text = F.name;
                    this.be_NEXT_APPR.Tag = F.guid;
                }
            }
            catch (Exception ex)
            {
                string errorLogID = DBUtility.Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                DBUtility.Log.ShowExceptionMessage(errorLogID);
            }
        }

        /// <summary>
        /// Loads the project's shifts into both shift lookups and all employees into the partner
        /// lookup, then copies Model's values into the editors. Working-shift GUIDs are turned back
        /// into SHIFT_GUID values because the shift lookups use SHIFT_GUID as their value member.
        /// </summary>
        private void BindAdjuInfo()
        {
            Hashtable ht = new Hashtable();
            ht.Add("CITY_CODE",Management.strCITY_CODE);
            DataSet shiftSet = SCHEDULE_LOGIC.GetProjectShiftList(ProjectGuid);
            if (shiftSet != null && shiftSet.Tables != null && shiftSet.Tables.Count > 0)
            {
                this.glue_ADJU_SHIFT.Properties.DataSource = shiftSet.Tables[0].DefaultView;
                this.glue_REQUEST_SHIFT.Properties.DataSource = shiftSet.Tables[0].DefaultView;
            }
            ht = new Hashtable();
            // Called with an empty criteria table; the first table of the result becomes the
            // partner lookup's source.
            DataSet empSet = EMP_LOGIC.GetList(ht);
            if (empSet != null && empSet.Tables != null && empSet.Tables.Count > 0){
                this.glue_ADJU_EMP.Properties.DataSource = empSet.Tables[0].DefaultView;
            }
            if (this.Model != null)
            {
                this.de_REQUEST_DATE.DateTime = this.Model.REQUEST_TIME;
                // The working-shift record returned for the GUID is read without a null check, and
                // its SHIFT_GUID selects the matching row in the request shift lookup.
                if (this.Model.REQUEST_WS_GUID != null)
                {
                    string requestWSGuid = Model.REQUEST_WS_GUID.ToString();
                    T_WORKING_SHIFT wsModel = new T_WORKING_SHIFT();
                    wsModel = SCHEDULE_LOGIC.getWorkingShiftModel(requestWSGuid);
                    this.glue_REQUEST_SHIFT.EditValue = wsModel.SHIFT_GUID.ToString() ;
                }
                if (this.Model.ADJU_WS_GUID != null)
                {
                    string adjuWSGuid = Model.ADJU_WS_GUID.ToString();
                    T_WORKING_SHIFT wsModel = new T_WORKING_SHIFT();
                    wsModel = SCHEDULE_LOGIC.getWorkingShiftModel(adjuWSGuid);
                    this.glue_ADJU_SHIFT.EditValue = wsModel.SHIFT_GUID.ToString();
                    // A begin time later than DateTime.MinValue counts as set. Otherwise the
                    // adjusted date falls back to the request date, so a working shift with no
                    // begin time shows the two dates as equal.
                    if (wsModel.BEING_TIME > DateTime.MinValue)
                    {
                        this.de_ADJU_DATE.DateTime = wsModel.BEING_TIME;
                    }
                    else
                    {
                        this.de_ADJU_DATE.DateTime = this.de_REQUEST_DATE.DateTime;
                    }
                }
                // Exact, case-sensitive match: for TI the adjusted date is cleared after it may
                // have been filled above.
                if (!string.IsNullOrEmpty(Model.ADJU_TYPE) && Model.ADJU_TYPE.Equals("TI"))
                {
                    this.de_ADJU_DATE.Text = string.Empty;
                }
                if (Model.ADJU_EMP_GUID != null)
                {
                    this.glue_ADJU_EMP.EditValue = Model.ADJU_EMP_GUID.ToString();
                }
                this.memo_REQUEST_REMARK.Text = Model.REQUEST_REASON ;
                // The opinion memo is only overwritten when Model has a remark, whereas the
                // request reason and approver remark are assigned even when null.
                if (!string.IsNullOrEmpty(Model.ADJU_REMARK)){
                    this.memo_ADJU_EMP_OPINION.Text = Model.ADJU_REMARK;
                }
                // The next approver is shown only when the employee lookup yields a non-empty
                // name; the Tag then holds EMP_GUID for btn_ok1_Click.
                if (Model.APPR_PERN_GUID != null)
                {
                    if (!string.IsNullOrEmpty(Model.APPR_PERN_GUID.ToString()))
                    {
                        string apprPernGuid = Model.APPR_PERN_GUID.ToString();
                        T_EMP eModel = EMP_LOGIC.GetModel(apprPernGuid);
                        if (eModel.EMP_NAME != null&&!string.IsNullOrEmpty(eModel.EMP_NAME))
                        {
                            this.be_NEXT_APPR.Text = eModel.EMP_NAME;
                            this.be_NEXT_APPR.Tag = eModel.EMP_GUID;
                        }
                       
                    }
                }
                this.memo_APPR_OPINION.Text = Model.APPR_REMARK;
               
            }
        }
        /// <summary>
        /// Stages 2 and 3 pass with no checks. Otherwise the fields are checked in order, and the
        /// first failure shows a message, focuses the offending editor and returns false.
        /// </summary>
        private bool ValidateData() {
            bool flag = false;
            if (FormSetp == 2 || FormSetp == 3)
            {

            }
            else
            {
                if (this.Model == null || Model.REQUEST_EMP_GUID == null || string.IsNullOrEmpty(this.txt_REQUEST_EMP.Text))
                {
                    MessageBox.Show("申请人不能为空！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    flag = false;
                    return flag;
                }
                // An empty date editor fails here before the date comparison below.
                if (this.de_REQUEST_DATE.EditValue == null || string.IsNullOrEmpty(this.de_REQUEST_DATE.EditValue.ToString())){
                    MessageBox.Show("申请时间不能为空！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    this.de_REQUEST_DATE.Focus();
                    flag = false;
                    return flag;
                }
                string date = DBUtility.SETCSS.GetSysDate_yyyyMMdd_hhmmss();
                // "Today" is the server date; only the dates are compared, not the time of day.
                DateTime today = Convert.ToDateTime(date) ;
                if (this.de_REQUEST_DATE.DateTime.Date < today.Date)
                { MessageBox.Show("申请日期不能早于今天！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    this.de_REQUEST_DATE.Focus();
                    flag = false;
                    return flag;
                }
                if (this.glue_REQUEST_SHIFT.EditValue == null || string.IsNullOrEmpty(this.glue_REQUEST_SHIFT.EditValue.ToString()))
                {
                    MessageBox.Show("申请人当前班次不能为空！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    this.glue_REQUEST_SHIFT.Focus();
                    flag = false;
                    return flag;
                }
                // The adjusted date and shift checks run only while their editors are enabled, so
                // TI requests skip them entirely.
                if (this.de_ADJU_DATE.Enabled)
                {
                    if (this.de_ADJU_DATE.EditValue == null || string.IsNullOrEmpty(this.de_ADJU_DATE.EditValue.ToString()))
                    {
                        MessageBox.Show("调班日期不能为空！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                        this.de_ADJU_DATE.Focus();
                        flag = false;
                        return flag;
                    }
                    date = DBUtility.SETCSS.GetSysDate_yyyyMMdd_hhmmss();
                    today = Convert.ToDateTime(date);
                    if (this.de_ADJU_DATE.DateTime.Date < today.Date)
                    {
                        MessageBox.Show("调班日期不能早于今天！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                        this.de_ADJU_DATE.Focus();
                        flag = false;
                        return flag;
                    }
                }
                if (this.glue_ADJU_SHIFT.Enabled)
                {

                    if (this.glue_ADJU_SHIFT.EditValue == null || string.IsNullOrEmpty(this.glue_ADJU_SHIFT.EditValue.ToString()))
                    {
                        MessageBox.Show("调班班次不能为空！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                        this.glue_ADJU_SHIFT.Focus();
                        flag = false;
                        return flag;
                    }
                    // Rejects the same shift on the same day. For example, shift A on day D
                    // against shift A on day D fails, while shift A on day D+1 or shift B on day D
                    // passes.
                    if (this.glue_ADJU_SHIFT.EditValue.ToString().Equals(this.glue_REQUEST_SHIFT.EditValue.ToString()) && this.de_ADJU_DATE.DateTime.Date == this.de_REQUEST_DATE.DateTime.Date)
                    {
                        MessageBox.Show("不能对同一天同一班次进行调班！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                        this.glue_ADJU_SHIFT.Focus();
                        flag = false;
                        return flag;
                    }
                }
                if (this.glue_ADJU_EMP.EditValue == null || string.IsNullOrEmpty(this.glue_ADJU_EMP.EditValue.ToString())){
                    MessageBox.Show("参与调班人不能为空！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    this.glue_ADJU_EMP.Focus();
                    flag = false;
                    return flag;
                }
                // Compared as GUID strings: the partner chosen in the lookup must not be the
                // requester.
                if (this.glue_ADJU_EMP.EditValue.ToString().Equals(this.Model.REQUEST_EMP_GUID.ToString())){
                    MessageBox.Show("不能选择自己！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    this.glue_ADJU_EMP.Focus();
                    flag = false;
                    return flag;
                }

            }
            
            flag = true;
            return flag ;
        }
        /// <summary>
        /// Checks only that the displayed approver name is non-blank after trimming. The name can
        /// only be set through the picker or BindAdjuInfo, because the editor is read-only.
        /// </summary>
        private bool ValidateAdju() {
            bool flag = false;
            if (string.IsNullOrEmpty(this.be_NEXT_APPR.Text.Trim()))
            {
                MessageBox.Show("请选择下一步审批人！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                return flag ;
            }
            flag = true;
            return flag ;
        }

    }
}
