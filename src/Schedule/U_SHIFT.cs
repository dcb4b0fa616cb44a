/*
 * Lists shift records in a grid, filtered by up to four ribbon conditions, and shows the focused
 * shift's details and operation log below the grid. QueryData builds a Hashtable from the
 * condition editors, fetches a DataSet through SCHEDULE_LOGIC, binds its first table and reloads
 * the log grid. Load, Refresh, Search, Delete and a confirmed Add or Modify dialog all end in
 * QueryData. Focus changes refill the read-only detail fields from a fresh model lookup, and
 * selection changes toggle Modify and reload the log. Delete sets the shift's USE_YN to N and, on
 * success, writes a log entry built from LogLst, using the static Management user fields that
 * setManage fills.
 */
using System;
using System.Collections;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using System.Resources;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;
using DBUtility;
using BASE_LOGIC;

namespace SCHEDULE
{
    public partial class U_SHIFT : UserControl
    {
        /// <summary>
        /// Replaced on every QueryData call, so it always holds the conditions of the most recent
        /// query.
        /// </summary>
        private Hashtable ConditionHashtable = new Hashtable();//查询条件数据集

        //操作日志
        private LogList LogLst = new LogList();

        #region 构造方法
        /// <summary>
        /// LogLst is seeded with a single entry keyed 可用标识 whose second argument is "Y"; Delete
        /// later sets that entry's NewValue to the model's USE_YN before building the log text.
        /// </summary>
        public U_SHIFT()
        {
            InitializeComponent();
            //操作日志
            LogLst.Add(new LogStruct("可用标识","Y"));
        }
        #endregion

        #region 加载事件
        private void U_SHIFT_Load(object sender, EventArgs e)
        {
            try
            {
                // The first query runs on Load, not in the constructor, so the grid fills once the
                // control is being shown.
                QueryData();  //查询数据
                //根据当前操作员权限初始化菜单
                if (bbi_Add.Visibility == DevExpress.XtraBars.BarItemVisibility.Never
                    && bbi_Modify.Visibility == DevExpress.XtraBars.BarItemVisibility.Never
                    && bbi_Delete.Visibility == DevExpress.XtraBars.BarItemVisibility.Never )
                {
                    // The edit group is hidden only when all three of its buttons are Never
                    // visible; a single visible button keeps the group shown.
                    rpg_Edit.Visible = false;
                }
            }
            catch (Exception ex)
            {
                string LogName = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(LogName);
            }
        }
        #endregion

        #region 菜单列表事件
        //关闭功能
        private void bbi_Close_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // This disposes the containing control, not just this one, and this control goes with
            // it as a child.
            this.Parent.Dispose();
        }
        //刷新功能
        private void bbi_Refresh_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                QueryData();  //查询数据
            }
            catch (Exception ex)
            {
                string LogName = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(LogName);
            }
        }
        //新增
        private void bbi_Add_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                // Add passes true and no model; Modify passes false with a model loaded by GUID.
                // The grid is re-queried only when the dialog returns OK, so Cancel leaves the
                // current rows and focus untouched.
                F_SHIFT_EDIT edit = new F_SHIFT_EDIT(true, null);
                if (edit.ShowDialog() == DialogResult.OK)
                {
                    QueryData();  //查询数据
                }
            }
            catch (Exception ex)
            {
                string LogName = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(LogName);
            }
        }
        //修改
        private void bbi_Modify_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                int iRow = grdHeader.FocusedRowHandle;
                // Both a non-negative focused handle and a non-empty selection are required, but
                // the record edited is the focused row's, not necessarily a selected one.
                if (iRow >= 0 && grdHeader.SelectedRowsCount > 0)
                {
                   
                    string strGuid = grdHeader.GetRowCellValue(iRow, "SHIFT_GUID").ToString();
                    // The model is reloaded by GUID rather than built from grid cells, so the
                    // dialog receives the stored values even if the grid is stale.
                    T_SHIFT model = SCHEDULE_LOGIC.GetShiftModel(strGuid);

                    F_SHIFT_EDIT edit = new F_SHIFT_EDIT(false, model);

                    if (edit.ShowDialog() == DialogResult.OK)
                    {
                        QueryData();  //查询数据
                    }
                }
            }
            catch (Exception ex)
            {
                string LogName = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(LogName);
            }
        }
        //删除
        private void bbi_Delete_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // Negative handles, such as no focused row or the auto filter row enabled on this
            // view, end the handler before the confirmation prompt.
            int iRow = grdHeader.FocusedRowHandle;
            if (iRow < 0)
            {
                return;
            }
            if (MessageBox.Show("是否删除？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
            {
                // The values come from the focused row checked above, the row the user sees as
                // current, even when the selection differs or is empty.
                // This direct cast requires the SHIFT_GUID column to hold a Guid value, not a
                // string.
                Guid guid = (Guid)grdHeader.GetRowCellValue(iRow, "SHIFT_GUID");
                string strShiftName = grdHeader.GetRowCellValue(iRow, "SHIFT_NAME").ToString();
                string strRemark = grdHeader.GetRowCellValue(iRow, "REMARK").ToString();
                // The row is not removed: the model is fetched again, USE_YN is set to N and the
                // record is written back with UpdateShift.
                T_SHIFT model = SCHEDULE_LOGIC.GetShiftModel(guid.ToString());
                // Stays -1 when no model is found, so a missing record skips both the log entry
                // and the success message.
                int iResult = -1;
                if (model != null)
                {
                    model.USE_YN = "N";
                    iResult = SCHEDULE_LOGIC.UpdateShift(model);
                }

                //判断执行结果
                if (iResult > 0)
                {
                    #region 操作日志
                    //写日志
                    T_ALL_OPER_LOG model_log = new T_ALL_OPER_LOG();
                    model_log.LOG_GUID = Guid.NewGuid();   //GUID
                    model_log.SOUR_CODE = guid.ToString();  //班次GUID
                    model_log.OPER_TYPE = "SHIFT";  //日志类型
                    // new Guid throws unless Management.strUSERGUID holds a GUID string, so
                    // setManage must have run with a valid value before a delete.
                    model_log.OPER_PERN_GUID = new Guid(Management.strUSERGUID);   //操作人
                    
                    //如果有变化，记录变化内容
                    LogLst["可用标识"].NewValue = model.USE_YN;
                    // Only entries whose IsValueChanged reports a change add their GetLogStr text;
                    // with no change strLogMsg stays empty and the message ends after the shift
                    // name.
                    string strLogMsg = string.Empty;
                    foreach (LogStruct log in LogLst)
                    {
                        if (log.IsValueChanged())
                        {
                            strLogMsg += log.GetLogStr();
                        }
                    }
                    // The content line is the system timestamp, the operator name, the shift name
                    // in brackets, then the changed values. Its type "SHIFT" matches the filter
                    // BindLogList uses, so this entry shows in that shift's log tab.
                    model_log.OPER_CONTENT = string.Format("{0} {1} 删除班次[{2}]:{3} ", SETCSS.GetSysDate_yyyyMMdd_hhmmss(),Management.strUSERNAME,strShiftName,strLogMsg);           //操作内容
                    iResult = BASE_LOG.WriteBaseLog(model_log);
                    #endregion
                    MessageBox.Show("删除成功！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    // Re-querying after a delete rebinds the grid and, through BindLogList,
                    // reloads the log grid for whatever row is focused afterwards.
                    QueryData();  //查询数据
                }
            }
        }
        //查询
        private void bbi_Search_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                QueryData();  //查询数据
            }
            catch (Exception ex)
            {
                string LogName = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(LogName);
            }
        }
        //重置
        private void bbi_Reset_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            try
            {
                // Reset only empties the editors; GetQueryPara skips blank values, but the grid
                // keeps its rows until Search or Refresh calls QueryData.
                bbi_Condition_SHIFT_NAME.EditValue = string.Empty;
                bbi_Condition_BEGIN_TIME.EditValue = string.Empty;
                bbi_Condition_END_TIME.EditValue = string.Empty;
                bbi_Condition_CITY.EditValue = string.Empty;
               
            }
            catch (Exception ex)
            {
                string LogName = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(LogName);
            }
        }
        #endregion

        #region 列表事件
        /// <summary>
        /// 右键菜单功能
        /// </summary>
        private void dgv_all_MouseClick(object sender, System.Windows.Forms.MouseEventArgs e)
        {
            try
            {
                GridHitInfo hit = grdHeader.CalcHitInfo(new Point(e.X, e.Y));
                // The menu opens only for a right click on a data cell with a non-negative row
                // handle; clicks on headers, empty space or the auto filter row are ignored.
                if (hit.HitTest == GridHitTest.RowCell && hit.RowHandle >= 0 && e.Button == MouseButtons.Right)
                {
                    // The focused handle is saved before the menu opens and written back right
                    // after, so the copy item reads the cell of that row.
                    int iRow = grdHeader.FocusedRowHandle;
                    this.contextMenuStrip1.Show(Control.MousePosition);
                    grdHeader.FocusedRowHandle = iRow;
                }
            }
            catch (Exception ex)
            {
                string LogName = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(LogName);
            }
        }
        /// <summary>
        /// 双击执行【修改】功能
        /// </summary>
        private void dgv_all_MouseDoubleClick(object sender, System.Windows.Forms.MouseEventArgs e)
        {
            try
            {
                
                // Only visibility is checked, not Enabled; the Modify handler's own focused-row
                // and selection checks still apply when it is called with null event args.
                if (bbi_Modify.Visibility == DevExpress.XtraBars.BarItemVisibility.Never)
                {
                        return;
                }
                bbi_Modify_ItemClick(bbi_Modify, null);
                
            }
            catch (Exception ex)
            {
                string LogName = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(LogName);
            }
        }

        //点击单元格
        private void grdHeader_RowCellClick(object sender, DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs e)
        {
            try
            {
            }
            catch (Exception ex)
            {
                string LogName = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(LogName);
            }
        }

        //当选择条数改变时
        private void grdHeader_SelectionChanged(object sender, DevExpress.Data.SelectionChangedEventArgs e)
        {
            try
            {
                // Modify is enabled only while at least one row is selected; Add needs no row.
                if (grdHeader.SelectedRowsCount == 0)
                {
                    bbi_Add.Enabled = true;
                    bbi_Modify.Enabled = false;
                }
                else
                {
                    bbi_Add.Enabled = true;
                    bbi_Modify.Enabled = true;
                }
                //生成操作日志
                BindLogList();
                // The log grid follows the focused row, so it is reloaded on each selection
                // change, and the new selection count is reported to oper.
                oper.load_select(grdHeader.SelectedRowsCount.ToString());
            }
            catch (Exception ex)
            {
                string LogName = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(LogName);
            }
        }

        //当获取焦点的行改变时
        private void grdHeader_FocusedRowChanged(object sender, DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs e)
        {
            try
            {
                int iRow = e.FocusedRowHandle;
                // A negative handle clears every detail field, so no values from the previous
                // shift stay visible.
                if (iRow < 0)
                {
                    txt_SHIFT_NAME.Text = string.Empty;
                    txt_BEGIN_TIME.Text = string.Empty;
                    txt_END_TIME.Text = string.Empty;
                    txt_CITY.Text = string.Empty;
                    memo_REMARK.Text = string.Empty;
                    return;
                }
                string strGuid = grdHeader.GetRowCellValue(iRow, "SHIFT_GUID").ToString();
                // The region text comes from the grid's display column CITY_CODE_STR, while every
                // other field comes from the reloaded model; if the model is null the fields keep
                // their earlier values.
                string strCityName = grdHeader.GetRowCellValue(iRow, "CITY_CODE_STR").ToString();
                T_SHIFT model = SCHEDULE_LOGIC.GetShiftModel(strGuid);
                if (model != null)
                {
                    txt_SHIFT_NAME.Text = model.SHIFT_NAME;
                    // ToLongTimeString uses the current culture's long time pattern, which can
                    // differ from the grid's fixed HH:mm:ss format.
                    txt_BEGIN_TIME.Text = model.BEGIN_TIME.ToLongTimeString();
                    txt_END_TIME.Text = model.END_TIME.ToLongTimeString();
                    txt_CITY.Text = strCityName;
                    memo_REMARK.Text = model.REMARK;
                }
            }
            catch (Exception ex)
            {
                string LogName = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(LogName);
            }
        }
        #endregion

        /// <summary>
        /// 单击菜单，【复制到剪贴板】
        /// </summary>
        private void SMI_COPY_Click(object sender, EventArgs e)
        {
            // The focused row's value in the focused column is copied; SetTextToClipboard leaves
            // the clipboard unchanged when that text is empty.
            SetTextToClipboard(grdHeader.GetFocusedRowCellValue(grdHeader.FocusedColumn).ToString());
        }

        /// <summary>
        /// 操作员赋值
        /// </summary>
        public void setManage(object objGuid,object objName,object objCode)
        {
            // These static values are read by every exception log call in this control and by the
            // delete log entry, so they are shared state for this class.
            Management.strUSERGUID=objGuid.ToString();
            Management.strUSERNAME=objName.ToString();
            Management.strUSERCODE=objCode.ToString();
        }

        /// <summary>
        /// 员工赋值
        /// </summary>
        public void setManageEmp(object objGuid, object objName, object objCode, object objCity)
        {
            Management.strEMP_GUID = objGuid.ToString();
            Management.strEMP_NAME = objName.ToString();
            Management.strEMP_CODE = objCode.ToString();
            Management.strCITY_CODE = objCity.ToString();
        }

        #region 自定义方法

        /// <summary>
        /// 查询数据
        /// </summary>
        private void QueryData()
        {
            //获取查询条件
            ConditionHashtable = GetQueryPara();

            //加载查询条件
            oper.load_qty();
            oper.load_time(string.Empty);
            // DoEvents lets the cleared time display repaint before the blocking GetShiftList
            // call.
            Application.DoEvents();

            DateTime Date1 = DateTime.Now;
            DataSet ds = SCHEDULE_LOGIC.GetShiftList(ConditionHashtable);

            string wasteTime = System.DateTime.Now.Subtract(Date1).ToString();
            // TimeSpan.ToString gives hh:mm:ss with an optional fraction; 00:00:01.2345678 is
            // longer than 11 characters and becomes 00:01.234, while 00:00:01 becomes 00:01.
            oper.load_time(wasteTime.Length > 11 ? wasteTime.Substring(3, 9) : wasteTime.Substring(3));
            oper.load_select(grdHeader.SelectedRowsCount.ToString());

            // A null DataSet or one with no tables unbinds the grid and reports a count of 0
            // instead of throwing.
            if (ds != null && ds.Tables != null && ds.Tables.Count > 0)
            {
                // Binding the table's DefaultView lets the grid's auto filter row and sorting work
                // over the fetched rows.
                dgv_all.DataSource = ds.Tables[0].DefaultView;
                oper.load_num(ds.Tables[0].Rows.Count.ToString());
            }
            else
            {
                dgv_all.DataSource = null;
                oper.load_num("0");
            }

            //生成操作日志
            BindLogList();
        }
        //查询某班次的操作日志
        private void BindLogList()
        {
            try
            {
                int iRow = grdHeader.FocusedRowHandle;
                // With no focused row the log grid is unbound rather than left showing the
                // previous shift's history.
                if (iRow < 0)
                {
                    gridLog.DataSource = null;
                    return;
                }
                string strShiftGuid = grdHeader.GetRowCellValue(iRow, "SHIFT_GUID").ToString();

                // Logs are looked up by the shift GUID string and the type "SHIFT", the same pair
                // Delete writes.
                DataSet dslog = BASE_LOG.GetBaseOperLogList(strShiftGuid, "SHIFT");
                gridLog.DataSource = dslog.Tables[0].DefaultView;
            }
            catch (Exception ex)
            {
                // Errors are logged and shown here, so a failed log lookup does not stop QueryData
                // or the selection handler that called it.
                string LogName = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(LogName);
            }
        }
        /// <summary>
        /// 组装查询条件
        /// </summary>
        /// <returns></returns>
        private Hashtable GetQueryPara()
        {
            Hashtable ht = new Hashtable();
            //名称 SHIFT_NAME
            if (bbi_Condition_SHIFT_NAME.EditValue != null
                && !string.IsNullOrEmpty(bbi_Condition_SHIFT_NAME.EditValue.ToString().Trim()))
            {
                // Each condition is added only when its EditValue is non-null and non-blank after
                // trimming, and it is stored trimmed: "  A1 " is stored as "A1", while the empty
                // string set by Reset adds nothing.
                ht.Add("SHIFT_NAME", bbi_Condition_SHIFT_NAME.EditValue.ToString().Trim());
            }
            if (bbi_Condition_BEGIN_TIME.EditValue != null
                && !string.IsNullOrEmpty(bbi_Condition_BEGIN_TIME.EditValue.ToString().Trim()))
            {
                // The time editors' EditValue is stored through ToString, so the key holds a text
                // form of the value rather than a typed time.
                ht.Add("BEGIN_TIME", bbi_Condition_BEGIN_TIME.EditValue.ToString().Trim());
            }
            if (bbi_Condition_END_TIME.EditValue != null
                && !string.IsNullOrEmpty(bbi_Condition_END_TIME.EditValue.ToString().Trim()))
            {
                ht.Add("END_TIME", bbi_Condition_END_TIME.EditValue.ToString().Trim());
            }
            if (bbi_Condition_CITY.EditValue != null
                && !string.IsNullOrEmpty(bbi_Condition_CITY.EditValue.ToString().Trim()))
            {
                ht.Add("CITY_CODE", bbi_Condition_CITY.EditValue.ToString().Trim());
            }
            // With all four editors blank this returns an empty Hashtable, which GetShiftList
            // receives unfiltered.
            return ht;
        }

        #endregion
        #region 复制到剪贴板
        /// <summary>
        /// 将文本复制到剪贴板
        /// </summary>
        /// <param name="strText">要复制的文本</param>
        /// <returns></returns>
        public static bool SetTextToClipboard(string strText)
        {
            if (!string.IsNullOrEmpty(strText))
            {
                try
                {
                    DataObject dataObject = new DataObject();
                    // The true argument lets the text also be read in other text formats that
                    // convert from Unicode text.
                    dataObject.SetData(DataFormats.UnicodeText, true, strText);
                    // Passing true for copy keeps the data on the clipboard after the application
                    // exits.
                    Clipboard.SetDataObject(dataObject, true);

                    return true;
                }
                catch
                {
                    // Any clipboard failure is reported as false instead of an exception, so
                    // callers must check the result themselves.
                    return false;
                }
            }

            return false;
        }
        #endregion
    }
}
