/*
 * Multi-select dialog for choosing which project employees work a shift. Load lists the employees
 * of pro_guid and preselects those already in hsold, and OK turns the grid selection into a new
 * table mapping GUIDs to names. Before accepting, OK reads the employee GUIDs out of colguid and
 * refuses to drop anyone who holds a chat number and was on duty before. On success the caller's
 * hsold object is emptied and refilled rather than replaced, so the reference the caller passed in
 * holds the result.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using DBUtility;

namespace SCHEDULE
{
    /// <summary>
    /// 选择班次的上班员工（项目员工，多选）。调用方给 pro_guid、colguid（本行各店铺的挂号，
    /// 格式 'emp','chat'.'emp','chat'.）和已选员工 hsold；选定后返回 Yes，hsold 为新的上班员工
    /// </summary>
    public partial class F_SELPROEMB : DevExpress.XtraEditors.XtraForm
    {
        public string pro_guid;
        public string colguid;
        public Hashtable hsold = new Hashtable();

        public F_SELPROEMB()
        {
            InitializeComponent();
            this.Icon = oper.ico;
        }

        private void F_SELPROEMB_Load(object sender, EventArgs e)
        {
            try
            {
                BindEmpList();
            }
            catch (Exception ex)
            {
                string s = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(s);
            }
        }

        private void btn_ok_Click(object sender, EventArgs e)
        {
            try
            {
                Hashtable hsnew = new Hashtable();
                foreach (int row in grdHeader.GetSelectedRows())
                {
                    hsnew[grdHeader.GetRowCellValue(row, "EMP_GUID").ToString()] = grdHeader.GetRowCellValue(row, "EMP_NAME").ToString();
                }
                //已挂号的员工必须继续上班
                foreach (string chatEmp in ChatEmpList())
                {
                    // OK is blocked only by an employee who is in colguid, missing from the new
                    // selection and present in hsold. For example, if colguid lists e1, the new
                    // selection lacks e1, and e1 was on duty before, the loop below finds e1 in
                    // hsold and shows its stored name.
                    if (!ContainsEmp(hsnew, chatEmp))
                    {
                        foreach (DictionaryEntry de in hsold)
                        {
                            if (string.Equals(de.Key.ToString(), chatEmp, StringComparison.OrdinalIgnoreCase))
                            {
                                Management.proMess("员工[" + de.Value + "]已挂号，请先取消挂号！");
                                return;
                            }
                        }
                    }
                }
                // The table is cleared and refilled instead of assigning a new Hashtable, so the
                // caller's reference to hsold sees the new set.
                hsold.Clear();
                foreach (DictionaryEntry de in hsnew)
                {
                    hsold.Add(de.Key, de.Value);
                }
                this.DialogResult = DialogResult.Yes;
                this.Close();
            }
            catch (Exception ex)
            {
                string s = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(s);
            }
        }

        private void btn_cancel_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// 项目员工，已上班的员工为选中行
        /// </summary>
        private void BindEmpList()
        {
            DataSet ds = SCHEDULE_LOGIC.GetProjectEmlList(pro_guid);
            this.dgv_all.DataSource = ds.Tables[0].DefaultView;
            // Clears any default selection so that only employees found in hsold end up selected.
            this.grdHeader.ClearSelection();
            for (int i = 0; i < grdHeader.RowCount; i++)
            {
                if (ContainsEmp(hsold, grdHeader.GetRowCellValue(i, "EMP_GUID").ToString()))
                {
                    grdHeader.SelectRow(i);
                }
            }
            this.grdHeader.BestFitColumns();
        }

        /// <summary>
        /// colguid 里挂了号的员工
        /// </summary>
        private List<string> ChatEmpList()
        {
            List<string> list = new List<string>();
            // Quotes are stripped and the text is split on '.', dropping empty pieces such as the
            // one after a trailing dot. For example, 'e1','c1'.'e2','c2'. gives e1 and e2, the
            // first id of each pair.
            string[] pairs = (colguid ?? "").Replace("'", "").Split(new char[] { '.' }, StringSplitOptions.RemoveEmptyEntries);
            foreach (string pair in pairs)
            {
                string[] ids = pair.Split(new char[] { ',' }, StringSplitOptions.RemoveEmptyEntries);
                if (ids.Length > 0)
                {
                    list.Add(ids[0].Trim());
                }
            }
            return list;
        }

        /// <summary>
        /// A linear, case-insensitive scan, because Hashtable key lookup is case-sensitive and GUID
        /// text from the grid and from hsold may differ in case.
        /// </summary>
        private static bool ContainsEmp(Hashtable hs, string empGuid)
        {
            foreach (object key in hs.Keys)
            {
                if (string.Equals(key.ToString(), empGuid, StringComparison.OrdinalIgnoreCase))
                {
                    return true;
                }
            }
            return false;
        }
    }
}
