/*
 * Dialog that builds a list of employee and chat-number pairs for one shop. Load fills the two
 * lookups from the on-duty employees in arrEmp and from the shop's active chat numbers, then binds
 * the grid directly to dtold. Add checks the selected pair against dtold and colguid before
 * appending a row, Delete removes the focused row, and OK closes with DialogResult.Yes. The caller
 * sets the public fields before showing the form and reads dtold afterwards. Rows are added and
 * removed in place, so a table the caller passed in changes even when the dialog is cancelled.
 */
using System;
using System.Data;
using System.Windows.Forms;
using DBUtility;

namespace SCHEDULE
{
    /// <summary>
    /// 给店铺挂号：从上班员工（arrEmp，格式 'g1','g2'）和店铺（shop_guid）的挂号里选出
    /// 员工-挂号对，放在 dtold（EMP_GUID, CHAT_NO_GUID, EMP_NAME, CHAT_NO）；确定返回 Yes。
    /// colguid 为本行其他店铺已用的挂号（格式 'emp','chat'.'emp','chat'.）
    /// </summary>
    public partial class F_SELCHATEMB : DevExpress.XtraEditors.XtraForm
    {
        public string colguid;
        public string shop_guid;
        public string arrEmp;
        public DataTable dtold;

        public F_SELCHATEMB()
        {
            InitializeComponent();
            this.Icon = oper.ico;
        }

        private void F_SELCHATEMB_Load(object sender, EventArgs e)
        {
            try
            {
                if (dtold == null)
                {
                    // Created only when the caller supplies none. The two-column primary key
                    // matches the pair the dialog produces, so the same employee and chat number
                    // cannot be stored twice.
                    dtold = new DataTable();
                    dtold.Columns.Add("EMP_GUID", typeof(Guid));
                    dtold.Columns.Add("CHAT_NO_GUID", typeof(Guid));
                    dtold.Columns.Add("EMP_NAME", typeof(string));
                    dtold.Columns.Add("CHAT_NO", typeof(string));
                    dtold.PrimaryKey = new DataColumn[] { dtold.Columns["EMP_GUID"], dtold.Columns["CHAT_NO_GUID"] };
                }
                // arrEmp is pasted inside IN (...), so it must hold at least one quoted GUID. Any
                // database error is logged and shown by the catch below.
                this.glue_EMP.Properties.DataSource = SCHEDULE_LOGIC.empGetPartList(" EMP_GUID in (" + arrEmp + ")").Tables[0];
                this.glue_CHAT_NO.Properties.DataSource = SCHEDULE_LOGIC.GetShopChatNoList(shop_guid).Tables[0];
                this.dgv_all.DataSource = dtold;
            }
            catch (Exception ex)
            {
                string s = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(s);
            }
        }

        /// <summary>
        /// 添加一个员工挂号：同一时间段一个挂号只能一个人使用
        /// </summary>
        private void btn_add_Click(object sender, EventArgs e)
        {
            try
            {
                DataRowView emp = this.glue_EMP.GetSelectedDataRow() as DataRowView;
                DataRowView chat = this.glue_CHAT_NO.GetSelectedDataRow() as DataRowView;
                if (emp == null || chat == null)
                {
                    Management.proMess("请选择员工和挂号！");
                    return;
                }
                string chatGuid = chat["CHAT_NO_GUID"].ToString();
                foreach (DataRow dr in dtold.Rows)
                {
                    // Rejects the chat number if any row already uses it, whichever employee holds
                    // it. GUIDs are compared as text, ignoring case.
                    if (string.Equals(dr["CHAT_NO_GUID"].ToString(), chatGuid, StringComparison.OrdinalIgnoreCase))
                    {
                        Management.proMess("同一个时间段一个聊天号码只能一个人使用！");
                        return;
                    }
                }
                // A case-insensitive substring search over the whole colguid text. A null colguid
                // is treated as empty and blocks nothing.
                if ((colguid ?? "").IndexOf(chatGuid, StringComparison.OrdinalIgnoreCase) >= 0)
                {
                    Management.proMess("该挂号已在其他店铺使用！");
                    return;
                }
                DataRow row = dtold.NewRow();
                row["EMP_GUID"] = new Guid(emp["EMP_GUID"].ToString());
                row["CHAT_NO_GUID"] = new Guid(chatGuid);
                row["EMP_NAME"] = emp["EMP_NAME"];
                row["CHAT_NO"] = chat["CHAT_NO"];
                dtold.Rows.Add(row);
            }
            catch (Exception ex)
            {
                string s = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(s);
            }
        }

        private void btn_del_Click(object sender, EventArgs e)
        {
            try
            {
                int row = this.grdHeader.FocusedRowHandle;
                if (row >= 0)
                {
                    ((DataRowView)this.grdHeader.GetRow(row)).Row.Delete();
                    // AcceptChanges removes the deleted row outright. Left in the Deleted state,
                    // it would stay in dtold.Rows, and reading its columns in btn_add_Click would
                    // throw.
                    dtold.AcceptChanges();
                }
            }
            catch (Exception ex)
            {
                string s = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(s);
            }
        }

        private void btn_ok_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Yes;
            this.Close();
        }

        private void btn_cancel_Click(object sender, EventArgs e)
        {
            this.Close();
        }
    }
}
