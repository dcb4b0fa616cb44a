/*
 * Shows all active employees in a multi-select grid when the form loads. On OK it collects the
 * EMP_GUID of each selected row into empGuidList and closes with DialogResult.OK, while an empty
 * selection only shows a prompt. Exceptions during loading or confirming are written to an error
 * log file, and the user is shown the log id instead of the form failing.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using DBUtility;
using HRLogic;

namespace SCHEDULE
{
    /// <summary>
    /// 选取员工（多选），确定后调用方读取 empGuidList
    /// </summary>
    public partial class F_CHOOSE_EMP : DevExpress.XtraEditors.XtraForm
    {
        public List<string> empGuidList = new List<string>();

        public F_CHOOSE_EMP()
        {
            InitializeComponent();
            this.Icon = oper.ico;
        }

        private void F_CHOOSE_EMP_Load(object sender, EventArgs e)
        {
            try
            {
                BindEmpList();
            }
            catch (Exception ex)
            {
                string writeLogRes = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(writeLogRes);
            }
        }

        private void btn_ok_Click(object sender, EventArgs e)
        {
            try
            {
                int[] selRowHandles = grdHeader.GetSelectedRows();
                if (selRowHandles.Length > 0)
                {
                    foreach (int selRowHdl in selRowHandles)
                    {
                        string empGuid = grdHeader.GetRowCellValue(selRowHdl, "EMP_GUID").ToString();
                        // The list is not cleared between clicks, so this check keeps each GUID
                        // only once even if confirming runs more than once.
                        if (!empGuidList.Contains(empGuid))
                        {
                            empGuidList.Add(empGuid);
                        }
                    }
                    // Setting DialogResult on a form shown with ShowDialog closes it and returns
                    // OK to the caller.
                    this.DialogResult = DialogResult.OK;
                }
                else
                {
                    MessageBox.Show("请至少选择一个员工！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                }
            }
            catch (Exception ex)
            {
                string writeLogRes = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(writeLogRes);
            }
        }

        private void btn_cancel_Click(object sender, EventArgs e)
        {
            // Closing a modal form this way returns DialogResult.Cancel, so callers can tell it
            // apart from OK.
            this.Close();
        }

        /// <summary>
        /// 全部在职员工
        /// </summary>
        private void BindEmpList()
        {
            DataSet ds = EMP_LOGIC.GetList(new Hashtable());
            if (ds != null && ds.Tables.Count > 0)
            {
                this.dgv_all.DataSource = ds.Tables[0].DefaultView;
                // The grid's columns are not auto-sized, so the widths are fitted to the loaded
                // data after binding.
                this.grdHeader.BestFitColumns();
            }
        }
    }
}
