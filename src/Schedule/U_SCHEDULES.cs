/*
 * Lists weekly schedule headers in grdHeader a page at a time, filtered by the project, year and
 * week editors on the ribbon, and shows the shift rows of the focused header in gvWs. Load fills
 * the filter lists through searchBind and then runs the first query. Each query or paging action
 * sets m_PageCurrent and calls QueryData, which fetches one page and stores m_PageCount. It then
 * refreshes the pager through SetPageButtonState and reloads the detail grid through dataBind,
 * wsBind and chatNoBind. chatNoBind adds two columns per shop to gvWs and keeps them in
 * Management.lgc3 and lcname3 so the next call can remove them. The add and update dialogs re-run
 * the query afterwards and try to refocus the week that was selected.
 */
using DevExpress.XtraBars;
using System;
using System.Windows.Forms;
using System.Data;
using System.Data.SqlClient;
using System.Drawing;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Card;
using DevExpress.XtraGrid.Views.Grid;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using DevExpress.XtraEditors;
using System.Resources;
using System.Linq;
using DBUtility;


namespace SCHEDULE
{
    public partial class U_SCHEDULES : UserControl
    {
        /// <summary>
        /// Grid, pager and ribbon handlers are attached inside InitializeComponent; nothing is
        /// queried until Load.
        /// </summary>
        public U_SCHEDULES()
        {
            InitializeComponent();
        }



        #region 编辑按钮
        /// <summary>
        /// 添加排班信息
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btn_mu_add_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                // The user code comes from Management.strUSERCODE, which setManage fills; the
                // comparison ignores case.
                if (Management.strUSERCODE.ToLower() == "admin")
                {
                    Management.proMess("管理员不能”添加“、”修改“排班信息！"); return;
                }


                // The focused handle and its week start are read before the dialog opens, because
                // the re-query below rebinds the grid and moves focus.
                int focusedRowHandle = grdHeader.FocusedRowHandle;
                string WEEK_BEGIN_TIME = "";
                // With an empty grid no week key is read, so the fallback branch further down
                // restores focus by position.
                if (grdHeader.RowCount > 0)
                {
                    WEEK_BEGIN_TIME = grdHeader.GetRowCellValue(focusedRowHandle, "WEEK_BEGIN_TIME").ToString();
                }

                // Only DialogResult.Yes counts as a save; any other result returns without
                // re-querying.
                using (F_SCHEDULE_ADD form = new F_SCHEDULE_ADD())
                {
                    if (form.ShowDialog() != DialogResult.Yes)
                    {
                        return;
                    }
                }
                // Re-runs the query from page 1 with the current filters, so the new rows become
                // visible.
                btn_qry_ItemClick(null, null);
                if (WEEK_BEGIN_TIME != "")
                {
                    // The week start is used as the key for Management.GvRowFocuse to find the row
                    // again in the rebound grid.
                    Management.GvRowFocuse(WEEK_BEGIN_TIME, grdHeader, "WEEK_BEGIN_TIME");
                }
                else
                {
                    int rcount = grdHeader.RowCount;
                    // The old handle is clamped to the last row when the grid shrank. For example,
                    // handle 7 with 5 rows left focuses handle 4.
                    if (focusedRowHandle > rcount - 1)
                    {
                        grdHeader.ClearSelection();
                        grdHeader.SelectRow(rcount - 1);
                        grdHeader.FocusedRowHandle = rcount - 1;
                    }
                    else
                    {
                        grdHeader.ClearSelection();
                        grdHeader.SelectRow(focusedRowHandle);
                        grdHeader.FocusedRowHandle = focusedRowHandle;
                    }
                }
            }
            catch (Exception ex)
            {
                // The exception is logged with the user name and this control's Text, and the
                // returned log file is then reported to the user.
                string logfile = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(logfile);
            }

        }

        /// <summary>
        /// 修改排班信息
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btn_upd_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                // A negative handle means no data row is focused, so there is nothing to edit.
                if (grdHeader.FocusedRowHandle < 0)
                    return;
                if (Management.strUSERCODE.ToLower() == "admin")
                {
                    Management.proMess("管理员不能”添加“、”修改“排班信息！"); return;
                }


                int focusedRowHandle = grdHeader.FocusedRowHandle;
                string WEEK_BEGIN_TIME = grdHeader.GetFocusedRowCellValue("WEEK_BEGIN_TIME").ToString();
                string WEEK_END_TIME = grdHeader.GetFocusedRowCellValue("WEEK_END_TIME").ToString();
                string PROJECT_GUID = grdHeader.GetFocusedRowCellValue("PROJECT_GUID").ToString();
                // The project must be managed by the current employee, whose GUID comes from
                // setManageEmp. Single quotes are doubled before the values go into the filter
                // text.
                DataTable projectdt = SCHEDULE_LOGIC.GetProjectStrList(string.Format(" PROJECT_GUID='{0}' and PJ_MANAGER_GUID='{1}'", PROJECT_GUID.Replace("'", "''"), Management.strEMP_GUID.Replace("'", "''"))).Tables[0];
                if (projectdt.Rows.Count < 1)
                {
                    Management.proMess("只有该项目的项目经理可以修改！"); return;
                }
                // The week is found only while WEEK_END_TIME plus one day is at or after the
                // server time (getdate). A week ending at midnight on a Sunday therefore stays
                // editable until midnight of the next day.
                DataTable dt = SCHEDULE_LOGIC.WSWeekGetList(string.Format(" PROJECT_GUID='{0}' and WEEK_BEGIN_TIME='{1}' and WEEK_END_TIME='{2}' and dateadd(day,1,'{2}')>=getdate()", PROJECT_GUID.Replace("'", "''"), WEEK_BEGIN_TIME.Replace("'", "''"), WEEK_END_TIME.Replace("'", "''"))).Tables[0];
                if (dt.Rows.Count < 1)
                {
                    Management.proMess("该周班次修改时间已过！"); return;
                }



                // The dialog gets the project GUID and name and the week's comma-separated
                // WS_GUID_STR list.
                using (F_SCHEDULE_UPDATE form = new F_SCHEDULE_UPDATE())
                {
                    form.pro_guid = PROJECT_GUID;
                    form.pro_name = grdHeader.GetFocusedRowCellValue("PROJECT_NAME").ToString();
                    form.wsguid = grdHeader.GetFocusedRowCellValue("WS_GUID_STR").ToString();
                    if (form.ShowDialog() != DialogResult.Yes)
                    {
                        return;
                    }
                }
                btn_qry_ItemClick(null, null);
                if (WEEK_BEGIN_TIME != "")
                {
                    Management.GvRowFocuse(WEEK_BEGIN_TIME, grdHeader, "WEEK_BEGIN_TIME");
                }
                else
                {
                    int rcount = grdHeader.RowCount;
                    if (focusedRowHandle > rcount - 1)
                    {
                        grdHeader.ClearSelection();
                        grdHeader.SelectRow(rcount - 1);
                        grdHeader.FocusedRowHandle = rcount - 1;
                    }
                    else
                    {
                        grdHeader.ClearSelection();
                        grdHeader.SelectRow(focusedRowHandle);
                        grdHeader.FocusedRowHandle = focusedRowHandle;
                    }
                }
            }
            catch (Exception ex)
            {
                string logfile = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(logfile);
            }
        }
        #endregion


        private void gridControl1_MouseDoubleClick(object sender, MouseEventArgs e)
        {
            F_SCHEDULE_ADD dd = new F_SCHEDULE_ADD();
            dd.ShowDialog();
        }


        #region 页面加载查询
        private void U_SCHEDULES_Load(object sender, EventArgs e)
        {
            try
            {
                // When both edit items were hidden before Load runs, the whole Edit group is
                // hidden so that no empty group is shown.
                if (btn_mu_add.Visibility == BarItemVisibility.Never && btn_upd.Visibility == BarItemVisibility.Never)
                {
                    grp_edit.Visible = false;
                }


                // The filter lists are filled before the first query.
                searchBind();
                btn_qry_ItemClick(null, null);

                // The digit filter goes on the shared repository editors, so it covers both the
                // year box and the week box.
                edit_y.Edit.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.Edit_KeyPress);
                edit_w.Edit.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.Edit_KeyPress);
            }
            catch (Exception ex)
            {
                string logfile = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(logfile);
            }
        }
        /// <summary>
        /// edit 输入01234567890删除
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void Edit_KeyPress(object sender, System.Windows.Forms.KeyPressEventArgs e)
        {
            try
            {
                //只能输入数字和删除键
                if (e.KeyChar != (char)8)           // 使用退格键删除输入内容
                {
                    // Every key except backspace (char 8) and 0 to 9 is swallowed by setting
                    // Handled.
                    if ((e.KeyChar < '0' || e.KeyChar > '9'))
                    {
                        e.Handled = true;
                    }
                }
            }
            catch (Exception ex)
            {
                string logfile = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(logfile);
            }
        }


        /// <summary>
        /// 统一使用的绑定手法
        /// </summary>
        private void searchBind()
        {
            DataTable dt;
            //对应项目
            dt = SCHEDULE_LOGIC.proGetPartList(" USE_YN='Y'").Tables[0];
            // A blank first row with Guid.Empty lets the user pick no project; QueryData treats
            // Guid.Empty as no filter.
            DataRow dr = dt.NewRow();
            dr["PROJECT_NAME"] = "";
            dr["PROJECT_GUID"] = Guid.Empty.ToString();
            dt.Rows.InsertAt(dr, 0);
            iedit_project.DataSource = dt;


            // The year choices are a blank entry plus the current year Y from Y-2 through Y+2.
            // They are appended each time this method runs.
            int y = System.DateTime.Now.Year;
            iedit_y.Items.Add("");
            iedit_y.Items.Add(y - 2);
            iedit_y.Items.Add(y - 1);
            iedit_y.Items.Add(y);
            iedit_y.Items.Add(y + 1);
            iedit_y.Items.Add(y + 2);
        }

        #endregion


        #region 查询处理
        /// <summary>
        /// 查询按钮
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btn_qry_ItemClick(object sender, ItemClickEventArgs e)
        {
            try
            {
                // Every new query starts at page 1. The cursor is reset on both the success path
                // and the error path.
                m_PageCurrent = 1;
                this.Cursor = Cursors.WaitCursor;
                // The page size comes from the spin edit, which allows 1 to 999999 and defaults to
                // 50.
                QueryData(Convert.ToInt32(num_pagerowcount.EditValue));
                this.Cursor = Cursors.Default;
            }
            catch (Exception ex)
            {
                this.Cursor = Cursors.Default;
                string logfile = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(logfile);
            }
        }


        private void QueryData(int iPageRowCount)
        {

            string projectguid = "";
            // An empty value and Guid.Empty both mean no project filter.
            if (edit_project.EditValue != null && edit_project.EditValue.ToString() != string.Empty
                && edit_project.EditValue.ToString() != Guid.Empty.ToString())
            {
                projectguid = edit_project.EditValue.ToString();
            }
            string y = "";
            if (edit_y.EditValue != null && edit_y.EditValue.ToString() != string.Empty)
                y = edit_y.EditValue.ToString();
            string w = "";
            if (edit_w.EditValue != null && edit_w.EditValue.ToString() != string.Empty)
                w = edit_w.EditValue.ToString();


            DBUtility.oper.load_qty();
            DBUtility.oper.load_time("");
            // DoEvents lets pending UI messages run before the blocking database call.
            System.Windows.Forms.Application.DoEvents();

            DateTime sdate = System.DateTime.Now;
            int rcount = 0;
            int pagecount = 0;
            // The total row count and the page count come back as out values. The grid binds
            // ds.Tables[1], so the result is expected to hold at least two tables.
            DataSet ds = SCHEDULE_LOGIC.WSWKGetListPage(y, w, projectguid, m_PageCurrent, iPageRowCount, out rcount, out pagecount);
            //更新页面状态

            if (rcount == 0)
            {

                // With no rows the page state is zeroed, so SetPageButtonState disables the whole
                // pager.
                m_PageCurrent = 0;
                m_PageCount = 0;

                flp_pageview.Enabled = false;
                lbl_pagecount.Text = "共0页 显示第";
                txt_pagecurrent.EditValue = 0;
                dgv_all.DataSource = ds.Tables[1];
                oper.load_select("0");
            }
            else
            {

                // m_PageCurrent is kept as requested here; the pager buttons and the btn_ok clamp
                // keep it inside the range.
                m_PageCount = pagecount;

                dgv_all.DataSource = ds.Tables[1];
                grdHeader.BestFitColumns();
                lbl_pagecount.Text = "共" + pagecount.ToString() + "页 显示第";
                txt_pagecurrent.EditValue = m_PageCurrent;

            }
            // After rebinding, dataBind reloads the details for whichever header row now has
            // focus.
            SetPageButtonState();
            dataBind();
            oper.load_num(rcount.ToString());
            // TimeSpan text such as 00:00:01.2345678 is longer than 11 characters, so Substring(3,
            // 9) gives 00:01.234. A whole-second value such as 00:00:01 gives 00:01.
            string wasteTime = System.DateTime.Now.Subtract(sdate).ToString();
            oper.load_time(wasteTime.Length > 11 ? wasteTime.Substring(3, 9) : wasteTime.Substring(3));
        }

        private void SetPageButtonState()
        {
            // Example: on page 3 of 5 every control is enabled. On page 1 of 1 the first,
            // previous, next, last and all buttons, the page box and OK are all disabled, and only
            // the panel stays enabled.
            flp_pageview.Enabled = m_PageCount > 0;
            btn_first.Enabled = m_PageCurrent > 1;
            btn_previous.Enabled = m_PageCurrent > 1;
            btn_next.Enabled = m_PageCurrent < m_PageCount;
            btn_last.Enabled = m_PageCurrent < m_PageCount;
            btn_all.Enabled = m_PageCount > 1;
            txt_pagecurrent.Enabled = m_PageCount > 1;
            btn_ok.Enabled = txt_pagecurrent.Enabled;
        }



        /// <summary>
        /// 重置条件按钮
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btn_reset_ItemClick(object sender, ItemClickEventArgs e)
        {
            // Only the editors are cleared; no query runs. Clearing the year also fires
            // edit_y_EditValueChanged, which empties the week list.
            edit_project.EditValue = null;
            edit_w.EditValue = null;
            edit_y.EditValue = null;
        }
        #endregion


        #region 分页方法
        private void btn_first_Click(object sender, EventArgs e)
        {
            m_PageCurrent = 1;
            this.Cursor = Cursors.WaitCursor;
            QueryData(Convert.ToInt32(num_pagerowcount.EditValue));
            this.Cursor = Cursors.Default;
        }

        private void btn_previous_Click(object sender, EventArgs e)
        {
            // Previous and next depend on SetPageButtonState disabling them at the ends, which
            // keeps m_PageCurrent inside 1 to m_PageCount.
            m_PageCurrent--;
            this.Cursor = Cursors.WaitCursor;
            QueryData(Convert.ToInt32(num_pagerowcount.EditValue));
            this.Cursor = Cursors.Default;
        }

        private void btn_next_Click(object sender, EventArgs e)
        {
            m_PageCurrent++;
            this.Cursor = Cursors.WaitCursor;
            QueryData(Convert.ToInt32(num_pagerowcount.EditValue));
            this.Cursor = Cursors.Default;
        }

        private void btn_last_Click(object sender, EventArgs e)
        {
            m_PageCurrent = m_PageCount;
            this.Cursor = Cursors.WaitCursor;
            QueryData(Convert.ToInt32(num_pagerowcount.EditValue));
            this.Cursor = Cursors.Default;
        }

        private void btn_all_Click(object sender, EventArgs e)
        {
            m_PageCurrent = 1;
            this.Cursor = Cursors.WaitCursor;
            // "All" asks for page 1 with int.MaxValue / 2 (1073741823) rows per page.
            QueryData(int.MaxValue / 2);
            this.Cursor = Cursors.Default;
        }

        private void btn_ok_Click(object sender, EventArgs e)
        {
            // The mask allows only digits; a number outside 1..m_PageCount is brought to the
            // nearest page.
            m_PageCurrent = Math.Max(1, Math.Min(m_PageCount, Convert.ToInt32(txt_pagecurrent.EditValue)));
            // With 4 pages, entering 9 loads page 4 and entering 0 loads page 1.
            this.Cursor = Cursors.WaitCursor;
            QueryData(Convert.ToInt32(num_pagerowcount.EditValue));
            this.Cursor = Cursors.Default;
        }

        private void num_pagerowcount_KeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                // Pressing Enter in the page-size box applies the new size starting from page 1,
                // without the wait cursor.
                if (e.KeyCode == Keys.Enter)
                {
                    m_PageCurrent = 1;
                    QueryData(Convert.ToInt32(num_pagerowcount.EditValue));
                }
            }
            catch (Exception ex)
            {
                string logfile = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(logfile);
            }
        }
        #endregion



        private void dgv_all_MouseDoubleClick(object sender, MouseEventArgs e)
        {
            try
            {
                // Only a double-click on the row indicator of a data row opens the update path. It
                // also requires the update item not to be hidden, so a hidden button cannot be
                // bypassed this way.
                DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo info = grdHeader.CalcHitInfo(new Point(e.X, e.Y));
                if (info.HitTest == DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitTest.RowIndicator && info.RowHandle >= 0)
                {
                    if (btn_upd.Visibility != BarItemVisibility.Never)
                    {
                        btn_upd_ItemClick(null, null);
                    }
                }
            }
            catch (Exception ex)
            {
                string logfile = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(logfile);
            }
        }

        private void dataBind()
        {
            // The PNAME column of the detail grid takes the focused project's name as its header.
            if (grdHeader.FocusedRowHandle > -1)
            {
                gvWs.Columns["PNAME"].Caption = grdHeader.GetFocusedRowCellValue("PROJECT_NAME").ToString();
                string wsguid = grdHeader.GetFocusedRowCellValue("WS_GUID_STR").ToString();
                wsBind(wsguid);
            }
            else
            {
                wsBind(string.Empty);
            }
        }

        private void wsBind(string WS_GUID_STR)
        {
            // An empty GUID list clears the detail grid and shows a count of 0 in the tab.
            if (WS_GUID_STR == null || WS_GUID_STR == string.Empty)
            {
                gcWs.DataSource = null;
                xtraTabPage1.Text = "排班信息(0)";
            }
            else
            {
                // The filter starts with " and ", so WSGetJoinList appends it to its own
                // condition. The comma-separated GUIDs become a quoted IN list.
                gcWs.DataSource = SCHEDULE_LOGIC.WSGetJoinList(" and w.WS_GUID in(" + QuoteInList(WS_GUID_STR) + ")").Tables[0];

                chatNoBind(WS_GUID_STR);
                xtraTabPage1.Text = "排班信息(" + gvWs.RowCount + ")";
            }
        }
        private static string QuoteInList(string list)
        {
            // Each item is trimmed, loses its outer single quotes, has inner quotes doubled and is
            // then re-quoted. For example, "a, 'b',c'd" becomes 'a','b','c''d'.
            return string.Join(",", list.Split(',').Select(s => "'" + s.Trim().Trim('\'').Replace("'", "''") + "'").ToArray());
        }

        private void chatNoBind(string WS_GUID_STR)
        {
            //销毁列表的列信息
            foreach (GridColumn gc in Management.lgc3)
            {
                // The columns added by the previous call are removed first, so repeated focus
                // changes do not stack shop columns.
                this.gvWs.Columns.Remove(gc);
            }
            Management.lgc3.Clear();
            Management.lcname3.Clear();

            //取得表格数据
            DataTable dt_from = SCHEDULE_LOGIC.WSEmpChatGetJoinList("  WS_GUID in(" + QuoteInList(WS_GUID_STR) + ")").Tables[0];
            // The new shop columns are added directly to the table that wsBind just bound.
            DataTable dt_to = this.gcWs.DataSource as DataTable;
            if (dt_to != null && dt_to.Rows.Count > 0)
            {
                DataTable sdt = SCHEDULE_LOGIC.shopGetPartList(string.Format(" PROJECT_GUID='{0}'", grdHeader.GetFocusedRowCellValue("PROJECT_GUID").ToString().Replace("'", "''"))).Tables[0];
                int index = 0;
                // Because vi is pre-incremented, the first shop column gets VisibleIndex 6, the
                // next one 7, and so on.
                int vi = 5;
                foreach (DataRow sdr in sdt.Rows)
                {
                    // A shop marked USE_YN N gets columns only when the loaded data has at least
                    // one row for it.
                    if (sdr["USE_YN"].ToString() == "N")
                    {
                        //检查表格里是否有无效分类的数据
                        string _sop_guid = sdr["ONLINE_SHOP_GUID"].ToString();
                        int count = dt_from.Select("ONLINE_SHOP_GUID='" + _sop_guid.Replace("'", "''") + "'").Count();
                        if (count == 0)
                        {
                            continue;
                        }
                    }

                    // Each shop gets a visible shopnamesN column for names and a hidden
                    // vshopnamesN column whose Caption holds the shop GUID as the lookup key.
                    DataColumn dc = new DataColumn();
                    dc.ColumnName = "shopnames" + index;
                    dt_to.Columns.Add(dc);
                    GridColumn gc = new GridColumn();
                    gc.Caption = grdHeader.GetFocusedRowCellValue("PROJECT_NAME").ToString() + "[" + sdr["ONLINE_SHOP_NAME"].ToString() + "]挂号明细";
                    gc.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False;
                    gc.Visible = true;
                    gc.VisibleIndex = ++vi;
                    gc.FieldName = dc.ColumnName;
                    gc.Width = 250;
                    this.gvWs.Columns.Add(gc);
                    Management.lgc3.Add(gc);
                    // Only the visible column name goes into lcname3; the hidden column is tracked
                    // in lgc3 only so that it can be removed later.
                    Management.lcname3.Add(dc.ColumnName);

                    //加上一个vshopnames动态加载的员工guid
                    DataColumn vdc = new DataColumn();
                    vdc.ColumnName = "vshopnames" + index;
                    dt_to.Columns.Add(vdc);
                    GridColumn vgc = new GridColumn();
                    vgc.Caption = sdr["ONLINE_SHOP_GUID"].ToString();
                    vgc.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False;
                    vgc.FieldName = vdc.ColumnName;

                    this.gvWs.Columns.Add(vgc);
                    Management.lgc3.Add(vgc);

                    //集合多字段+1
                    index ++;
                }
                //赋值
                // 数据库里读出来的就可以遍历对应
                foreach (DataRow dr in dt_from.Rows)
                {
                    // Each loaded row is matched to the grid rows with the same WS_GUID and to the
                    // column pair whose hidden caption equals its shop GUID. When several rows
                    // match the same cell, the last one wins.
                    string shop_guid = dr["ONLINE_SHOP_GUID"].ToString();
                    string ws_guid = dr["WS_GUID"].ToString();

                    // 遍历符合排班表的ws_guid
                    for (int i = 0; i < this.gvWs.RowCount; i++)
                    {
                        if (this.gvWs.GetRowCellValue(i, "WS_GUID").ToString() == ws_guid)
                        {
                            // 通过掌柜的guid来对应gvWs里的shopnames
                            foreach (string rn in Management.lcname3)
                            {
                                if (this.gvWs.Columns["v" + rn].Caption == shop_guid) //v shopnames 的内容就是掌柜的guid
                                {
                                    this.gvWs.SetRowCellValue(i, rn, dr["spname"]);
                                    this.gvWs.SetRowCellValue(i, "v" + rn, dr["spguid"]);
                                    break;
                                }
                            }
                        }
                    }
                }
            }
        }

        private void grdHeader_FocusedRowChanged(object sender, DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs e)
        {
            try
            {
                // Negative handles, such as the auto-filter row, are ignored.
                if (e.FocusedRowHandle < 0)
                {
                    return;
                }
                if (grdHeader.RowCount > grdHeader.FocusedRowHandle)
                {
                    dataBind();
                }
            }
            catch (Exception ex)
            {
                string logfile = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(logfile);
            }
        }

        private void barButtonItem5_ItemClick(object sender, ItemClickEventArgs e)
        {
            // The parent container is disposed, which removes this control together with it.
            this.Parent.Dispose();
        }

        private void btn_ref_ItemClick(object sender, ItemClickEventArgs e)
        {
            btn_qry_ItemClick(null, null);
        }

        /// <summary>
        /// 年变化.
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void edit_y_EditValueChanged(object sender, EventArgs e)
        {
            try
            {
                // The week list is rebuilt as a blank entry plus weeks 1 to
                // Management.GetWeekAmount(year), and any chosen week is reset. An empty year
                // clears the list with no blank entry.
                if (edit_y.EditValue != null && edit_y.EditValue.ToString().Trim() != "")
                {
                    iedit_w.Items.Clear();
                    iedit_w.Items.Add("");
                    for (int i = 1; i <= Management.GetWeekAmount(Convert.ToInt32(edit_y.EditValue.ToString())); i++)
                    {
                        iedit_w.Items.Add(i);  
                    }
                    edit_w.EditValue = null;
                }
                else
                {
                    iedit_w.Items.Clear();
                }
            }
            catch (Exception ex)
            {
                string logfile = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(logfile);
            }

        }

    }
}
