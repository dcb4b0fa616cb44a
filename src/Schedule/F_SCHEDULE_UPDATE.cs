/*
 * Edits one or more existing work shifts in a grid and saves each shift with its on-duty employees
 * and per-shop chat-number assignments. On load, wsBind fills the grid from the shift ids in
 * wsguid, and chatNoBind adds a visible/hidden column pair for each online shop of the project. It
 * records these columns in Management.lgc2 and Management.lcname2, which the button-edit handler
 * and the save routine both read to map columns back to shops. Hidden "v"-prefixed columns hold
 * quoted guid lists, while their visible twins show names. Saving checks every row and builds all
 * SQL strings first, then runs them in one SCHEDULE_LOGIC.ExecuteSqlTranList call, so a failed
 * check writes nothing.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using System.Data;
using System.Collections;
using DBUtility;
using DevExpress.Utils;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;

namespace SCHEDULE
{
    public partial class F_SCHEDULE_UPDATE : DevExpress.XtraEditors.XtraForm
    {
        /// <summary>
        /// Project guid. Set it before the form is shown: save parses it with new Guid, and it also
        /// goes to the employee picker and the shop query.
        /// </summary>
        public string pro_guid;
        /// <summary>
        /// Shift ids placed as they stand inside an SQL IN (...) clause by wsBind and chatNoBind,
        /// so the text must already be a valid list for that clause. Null or empty leaves the grid
        /// unbound.
        /// </summary>
        public string wsguid;
        /// <summary>
        /// Becomes the caption of the fixed on-duty employee column after load.
        /// </summary>
        public string pro_name;
        public F_SCHEDULE_UPDATE()
        {
            InitializeComponent();
            this.Icon= oper.ico;
        }

        private void F_SCHEDULE_EDIT_Load(object sender, EventArgs e)
        {
            try
            {
                // wsBind runs first because it binds the data and builds the dynamic shop columns.
                // Only then is the fixed employee column renamed.
                wsBind();
                this.gvWs.Columns["shopnames"].Caption = pro_name;
            }
            catch (Exception ex)
            {
                // A binding failure is logged with the current user and the form title, and the
                // returned text is shown instead of the exception propagating.
                string s = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(s);
            }
        }

        private void btn_ok_Click(object sender, EventArgs e)
        {
            try
            {
               // Statements are only collected during the loop. Any early return discards the
               // list, so nothing is written unless every row passes.
               List<string> lstr = new List<string>();
               Guid user_guid = new Guid(Management.strUSERGUID);
               Guid pro_guid11 = new Guid(pro_guid);
               for (int i = 0; i < this.gvWs.RowCount; i++)
               {
                   // Full timestamps are built from the displayed date text plus the displayed
                   // time text, so the display formats must combine into something
                   // Convert.ToDateTime can parse.
                   DateTime time = Convert.ToDateTime(this.gvWs.GetRowCellDisplayText(i, "date").ToString() + " " + this.gvWs.GetRowCellDisplayText(i, "BEING_TIME").ToString());
                   DateTime time1 = Convert.ToDateTime(this.gvWs.GetRowCellDisplayText(i, "date").ToString() + " " + this.gvWs.GetRowCellDisplayText(i, "END_TIME").ToString());
                   // Equal times are rejected too, so a shift must have positive length. The start
                   // cell of the bad row is selected for correction.
                   if (time >= time1)
                   {
                       Management.proMess("上班时间不能大于等于下班时间！");
                       this.gvWs.SelectCell(i, this.gvWs.Columns["BEING_TIME"]);
                       return;
                   }
                   if (i != 0)
                   {
                       // Overlap is checked only between adjacent rows with the same date, so this
                       // relies on the grid order placing a day's shifts next to each other.
                       // Example: a previous end of 12:00 and a current start of 11:30 is
                       // rejected, while a start of exactly 12:00 passes because the test is
                       // strict.
                       if (this.gvWs.GetRowCellDisplayText(i - 1, "date").ToString() == this.gvWs.GetRowCellDisplayText(i, "date").ToString())
                       {
                           DateTime time2 = Convert.ToDateTime(this.gvWs.GetRowCellDisplayText(i - 1, "date").ToString() + " " + Convert.ToDateTime(this.gvWs.GetRowCellDisplayText(i - 1, "END_TIME")).ToLongTimeString());
                           DateTime time3 = Convert.ToDateTime(this.gvWs.GetRowCellDisplayText(i, "date").ToString() + " " + Convert.ToDateTime(this.gvWs.GetRowCellDisplayText(i, "BEING_TIME")).ToLongTimeString());
                           if (time2 > time3)
                           {
                               Management.proMess("上下班时间不能有交叉！");
                               return;
                           }
                       }
                   }

                   // Single quotes are doubled because the remark is placed inside an SQL string
                   // literal.
                   string remark = this.gvWs.GetRowCellDisplayText(i, "REAMRK").ToString().Replace("'", "''");
                   Guid ws_guid = new Guid(this.gvWs.GetRowCellValue(i, "WS_GUID").ToString());
                   // For each row the order is: update the shift, delete its employee links,
                   // insert on-duty ('Y') and resting ('N') employees, delete its chat links, then
                   // insert chat links. The deletes come before the inserts so each row is fully
                   // replaced.
                   lstr.Add(SCHEDULE_LOGIC.getUpdWsStr(ws_guid, time, time1, remark, user_guid));//班次

                   lstr.Add(SCHEDULE_LOGIC.getWsEmpDelStr(ws_guid));
                   List<string> lstremp = new List<string>();
                   string emp = this.gvWs.GetRowCellValue(i, "vshopnames").ToString();
                   // The hidden column stores ids like 'A','B'. Quotes are stripped and the text
                   // uppercased so these ids compare equal to the employee ids parsed from the
                   // chat columns below.
                   string[] arrEmp = emp.Replace("'", "").ToUpper().Split(new char[] { ',' }, StringSplitOptions.RemoveEmptyEntries);
                   foreach (string emp_guid in arrEmp)
                   {
                       lstremp.Add(emp_guid);
                       lstr.Add(SCHEDULE_LOGIC.getInsWsEmpStr(ws_guid,new Guid(emp_guid),user_guid,"Y"));//班次上班员工的职位
                   }
                   // Every employee that WSEmpRest returns for the project and the on-duty list is
                   // linked as resting. When nobody is on duty, the call gets an empty list
                   // instead.
                   if (arrEmp.Length > 0)
                   {
                       DataTable dt = SCHEDULE_LOGIC.WSEmpRest(pro_guid11, emp).Tables[0];
                       foreach (DataRow dr in dt.Rows)
                       {
                           lstr.Add(SCHEDULE_LOGIC.getInsWsEmpStr(ws_guid, new Guid(dr["EMP_GUID"].ToString()), user_guid,"N"));//班次休息员工的职位
                       }
                   }
                   else
                   {
                       DataTable dt = SCHEDULE_LOGIC.WSEmpRest(pro_guid11, "").Tables[0];
                       foreach (DataRow dr in dt.Rows)
                       {
                           lstr.Add(SCHEDULE_LOGIC.getInsWsEmpStr(ws_guid, new Guid(dr["EMP_GUID"].ToString()), user_guid, "N"));//班次休息员工的职位
                       }
                   }
               

                   
                    lstr.Add(SCHEDULE_LOGIC.getWsEmpChatDelStr(ws_guid));
                    List<string> chatemp = new List<string>();
                    // Each name in lcname2 is a visible chat column. Its hidden twin "v" + name
                    // holds the shop guid in its caption and, per row, the 'emp','chat' pairs
                    // separated by '.'.
                    foreach (string kk in Management.lcname2)
                    {
                        Guid shop_guid = new Guid(this.gvWs.Columns["v" + kk].Caption);
                        string vc_str = this.gvWs.GetRowCellValue(i, "v" + kk).ToString().Replace("'", "").ToUpper();
                        if (vc_str != "")
                        {
                            // Example: 'E1','C1'.'E2','C2' becomes E1,C1 and E2,C2 after the
                            // quotes are removed, so employee E1 uses chat number C1 and E2 uses
                            // C2.
                            string[] str_vc = vc_str.Split(new char[] { '.' }, StringSplitOptions.RemoveEmptyEntries);
                            foreach(string ss in str_vc)
                            {
                                string[] emp_chat = ss.Split(new char[] { ',' }, StringSplitOptions.RemoveEmptyEntries);
                                // A chat assignment may name only an employee who is on duty in
                                // this same row.
                                if (!lstremp.Contains(emp_chat[0].ToString()))
                                {
                                    Management.proMess("挂号人员必须在上班人员之中！");
                                    return;
                                }
                                // chatemp is reset for each row, so a chat number can appear once
                                // across all shops within one shift but can be reused in another
                                // shift.
                                if (chatemp.Contains(emp_chat[1].ToString()))
                                {
                                    Management.proMess("同一个时间段一个聊天号码只能一个人使用！");
                                    return;
                                }
                                else
                                {
                                    chatemp.Add(emp_chat[1].ToString());
                                    lstr.Add(SCHEDULE_LOGIC.AddEmpChat(ws_guid, new Guid(emp_chat[0]), new Guid(emp_chat[1]), user_guid, shop_guid));
                                }
                            }
                        }
                    }

               }

               // Only a positive return counts as success. The Yes result then tells the caller
               // the save happened; on failure the form stays open with the edits intact.
               int i1 = SCHEDULE_LOGIC.ExecuteSqlTranList(lstr);
               if (i1 > 0)
                   Management.proMess("修改成功！");
               else
               {
                   Management.proMess("修改失败！");
                   return;
               }
               this.DialogResult = DialogResult.Yes;
               this.Close();
            }
            catch (Exception ex)
            {
                // Exceptions raised while the list is being built, such as unparsable date or Guid
                // text, arrive here before any SQL has run.
                string s = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(s);
            }
        }
        private void btn_cancel_Click(object sender, EventArgs e)
        {
            // Closes without saving, so the caller never receives DialogResult.Yes from this path.
            this.Close();
        }

        private void wsBind()
        {
            if (wsguid == null || wsguid ==string.Empty)
                this.gcWs.DataSource = null;
            else
            {
                // The query's DataTable becomes the grid source. chatNoBind then adds columns to
                // this same table, so it must run after the binding.
                this.gcWs.DataSource = SCHEDULE_LOGIC.WSGetJoinList2(" and w.WS_GUID in("+wsguid+")").Tables[0];
                chatNoBind();
            }
        }

        private void chatNoBind()
        {
            // Columns from an earlier bind are removed and the shared lists emptied, so repeated
            // binds do not stack duplicate shop columns.
            foreach (GridColumn gc in Management.lgc2)
            {
                this.gvWs.Columns.Remove(gc);
            }
            Management.lgc2.Clear();
            Management.lcname2.Clear();
            // These are the existing chat assignments for the shifts. They decide which disabled
            // shops still need a column, and they fill the cells.
            DataTable dt_e = SCHEDULE_LOGIC.WSEmpChatGetJoinList("  WS_GUID in(" + wsguid + ")").Tables[0];
            DataTable dt = this.gcWs.DataSource as DataTable;
            if (dt != null && dt.Rows.Count > 0)
            {
                DataTable dt1 = SCHEDULE_LOGIC.shopGetPartList(string.Format(" PROJECT_GUID='{0}'", pro_guid)).Tables[0];
                int i = 0;
                int j = 4;
                foreach (DataRow dr_p in dt1.Rows)
                {
                    // A shop with USE_YN = N still gets columns if any of these shifts already has
                    // chat records for it, so existing assignments stay visible.
                    if (dr_p["USE_YN"].ToString() == "N")
                    {
                        string online_shop_guid = dr_p["ONLINE_SHOP_GUID"].ToString();
                        int cc = dt_e.Select("ONLINE_SHOP_GUID='" + online_shop_guid + "'").Count();
                        if (cc == 0)
                            continue;
                    }
                    // Each shop gets a pair: shopnamesN shows names through the button editor, and
                    // vshopnamesN is hidden, carries the ids and keeps the shop guid in its
                    // caption. N counts only the shops actually added, so the suffixes run 0, 1, 2
                    // without gaps.
                    DataColumn dc = new DataColumn();
                    dc.ColumnName = "shopnames" + i.ToString();
                    dt.Columns.Add(dc);
                    GridColumn myRepositoryItemCombColumn = new GridColumn();
                    myRepositoryItemCombColumn.Caption = this.gvWs.GetFocusedRowCellValue("PROJECT_NAME").ToString() + "[" + dr_p["ONLINE_SHOP_NAME"].ToString() + "]挂号明细";
                    myRepositoryItemCombColumn.OptionsColumn.AllowMerge = DefaultBoolean.False;
                    myRepositoryItemCombColumn.ColumnEdit = this.repositoryItemButtonEdit1;
                    myRepositoryItemCombColumn.Visible = true;
                    // j starts at 4, so the first shop column gets visible index 5, the next one
                    // 6, and so on.
                    myRepositoryItemCombColumn.VisibleIndex = ++j;
                    myRepositoryItemCombColumn.FieldName = dc.ColumnName;
                    myRepositoryItemCombColumn.Width = 250;
                    this.gvWs.Columns.Add(myRepositoryItemCombColumn);
                    Management.lgc2.Add(myRepositoryItemCombColumn);
                    // lcname2 receives only the visible name. The hidden column is always reached
                    // as "v" + that name.
                    Management.lcname2.Add(dc.ColumnName);
                    

                    DataColumn dc1 = new DataColumn();
                    dc1.ColumnName = "vshopnames" + i.ToString();
                    dt.Columns.Add(dc1);
                    GridColumn myRepositoryItemCombColumn1 = new GridColumn();
                    myRepositoryItemCombColumn1.Caption = dr_p["ONLINE_SHOP_GUID"].ToString();
                    myRepositoryItemCombColumn1.OptionsColumn.AllowMerge = DefaultBoolean.False;
                    myRepositoryItemCombColumn1.FieldName = dc1.ColumnName;
                    this.gvWs.Columns.Add(myRepositoryItemCombColumn1);
                    Management.lgc2.Add(myRepositoryItemCombColumn1);
                    i++;
                }
                // Each chat record is written to every grid row with the same WS_GUID, in the
                // first column pair whose hidden caption matches its shop. spname goes to the
                // visible cell and spguid to the hidden one.
                foreach (DataRow dr_e in dt_e.Rows)
                {
                    string shop_guid = dr_e["ONLINE_SHOP_GUID"].ToString();
                    string ws_guid = dr_e["WS_GUID"].ToString();
                    for (int k = 0; k < this.gvWs.RowCount; k++)
                    { 
                        if (this.gvWs.GetRowCellValue(k,"WS_GUID").ToString() == ws_guid)
                        {
                            foreach(string kk in Management.lcname2)
                            { 
                                if (this.gvWs.Columns["v" + kk].Caption == shop_guid)
                                {
                                    this.gvWs.SetRowCellValue(k, kk, dr_e["spname"]);
                                    this.gvWs.SetRowCellValue(k, "v" + kk, dr_e["spguid"]);
                                    break;
                                }
                            }
                        }
                    }
                    
                }

            }
            this.gvWs.Columns["REAMRK"].Visible = true;
            // Setting the index to the visible column count places the remark column last, after
            // the added shop columns.
            this.gvWs.Columns["REAMRK"].VisibleIndex = this.gvWs.VisibleColumns.Count;
            this.gvWs.Columns["REAMRK"].Width = 100;
        }

        private void repositoryItemButtonEdit1_ButtonClick(object sender, DevExpress.XtraEditors.Controls.ButtonPressedEventArgs e)
        {
            try
            {
                ButtonEdit be = sender as ButtonEdit;
                int row = this.gvWs.FocusedRowHandle;
                string col = this.gvWs.FocusedColumn.FieldName;
                // On-duty employee ids of the focused row, used by both branches.
                string arrEmp = this.gvWs.GetFocusedRowCellValue("vshopnames").ToString();
                // The fixed employee column opens the employee picker. Any other column using this
                // editor is a shop chat column.
                if (col == "shopnames")
                {
                    F_SELPROEMB sp = new F_SELPROEMB();
                    sp.pro_guid = pro_guid;
                    string ccid = "";
                    foreach (string cname in Management.lcname2)
                    {
                        // Every chat column's current ids, each followed by '.', are passed to the
                        // picker as colguid.
                        ccid += this.gvWs.GetFocusedRowCellValue("v" + cname).ToString()+".";
                    }
                    sp.colguid = ccid;
                    sp.Text = "选择员工";
                    if (arrEmp != "")
                    {
                        // Preloads hsold with the current employees' ids and names, so the
                        // existing choices are passed into the picker.
                        DataTable dt_s = SCHEDULE_LOGIC.empGetPartList(" EMP_GUID in (" + arrEmp + ")").Tables[0];
                        foreach (DataRow dr_s in dt_s.Rows)
                        {
                            sp.hsold.Add(dr_s["EMP_GUID"].ToString(), dr_s["EMP_NAME"].ToString());
                        }
                    }
                    DialogResult dr = sp.ShowDialog();
                    if (dr == DialogResult.Yes)
                    {
                        string str = "";
                        string ids = "";
                        // The display text becomes name1,name2 and the stored value 'id1','id2',
                        // which is the quoted form that btn_ok and empGetPartList read.
                        foreach (DictionaryEntry de in sp.hsold)
                        {
                            str += de.Value.ToString() + ",";
                            ids += "'" + de.Key.ToString() + "',";

                        }
                        str = str.TrimEnd(new char[] { ',' });
                        ids = ids.TrimEnd(new char[] { ',' });
                        this.gvWs.SetRowCellValue(row, "v" + col, ids);
                        // The names go to the active in-place editor rather than the cell, so they
                        // reach the visible column when the editor posts its value.
                        be.EditValue = str;
                    }
                }
                else
                {
                    // Chat numbers can be assigned only once the row has on-duty employees.
                    if (arrEmp == "")
                    {
                        Management.proMess("请选择上班人员！");
                        return;
                    }
                    F_SELCHATEMB sel = new F_SELCHATEMB();
                    sel.Text = "选择人员挂号";
                    string ccid = "";
                    foreach (string cname in Management.lcname2)
                    {
                        // The column being edited is skipped, so colguid holds only the
                        // assignments from this row's other shops.
                        if (col == cname)
                            continue;
                        ccid += this.gvWs.GetFocusedRowCellValue("v" + cname).ToString()+".";
                    }
                    sel.colguid = ccid;
                    sel.shop_guid = this.gvWs.Columns["v" + col].Caption;
                    sel.arrEmp = arrEmp;
                    string rowemp = this.gvWs.GetFocusedRowCellValue("v" + col).ToString();
                    if (rowemp != "")
                    {
                        // A stored value like 'E1','C1'.'E2','C2' is split into pairs and turned
                        // into an OR of employee/chat conditions. Pairs without exactly two parts
                        // are skipped.
                        string[] arrIds = rowemp.Split(new char[] { '.' }, StringSplitOptions.RemoveEmptyEntries);
                        if (arrIds.Length > 0)
                        {
                            string strWhere = "";
                            for (int i = 0; i < arrIds.Length; i++)
                            {
                                string[] ids = arrIds[i].Split(new char[] { ',' }, StringSplitOptions.RemoveEmptyEntries);
                                if (ids.Length == 2)
                                {
                                    strWhere += "e.EMP_GUID=" + ids[0].ToString() + " and c.CHAT_NO_GUID=" + ids[1].ToString() + " or ";
                                }
                            }
                            // Removes the trailing " or " left by the loop.
                            strWhere = strWhere.TrimEnd(new char[] { 'o', 'r', ' ' });
                            if (strWhere.Trim() != "")
                            {
                                sel.dtold = SCHEDULE_LOGIC.NoGetJoinList(strWhere).Tables[0];
                                // The composite primary key of employee and chat-number id means a
                                // given pair can appear only once in dtold.
                                sel.dtold.PrimaryKey = new DataColumn[] { sel.dtold.Columns["EMP_GUID"] ,sel.dtold.Columns["CHAT_NO_GUID"] };
                            }
                        }
                    }
                    DialogResult dr = sel.ShowDialog();
                    if (dr == DialogResult.Yes)
                    {
                        string str = "";
                        string ids = "";
                        foreach (DataRow dr_e in sel.dtold.Rows)
                        {
                            // The display text joins each employee name to its chat number with
                            // commas between entries. The stored value is 'emp','chat' pairs
                            // joined by '.', the format btn_ok parses.
                            str += dr_e["EMP_NAME"].ToString() + "挂" + dr_e["CHAT_NO"].ToString() + ",";
                            ids += "'" + dr_e["EMP_GUID"].ToString() + "','" + dr_e["CHAT_NO_GUID"].ToString() + "'.";
                        }
                        str = str.TrimEnd(new char[] { ',' });
                        ids = ids.TrimEnd(new char[] { '.' });
                        this.gvWs.SetRowCellValue(row, "v" + col, ids);
                        be.EditValue = str;
                    }
                }
            }
            catch (Exception ex)
            {
                string s = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(s);
            }
        }

        private void gvWs_CellMerge(object sender, DevExpress.XtraGrid.Views.Grid.CellMergeEventArgs e)
        {

        }

        private void F_SCHEDULE_UPDATE_FormClosed(object sender, FormClosedEventArgs e)
        {
            // chatNoBind and the button handler read these shared lists, so clearing them on close
            // leaves the next instance no references to this form's columns.
            Management.lgc2.Clear();
            Management.lcname2.Clear();
        }
    }
}
