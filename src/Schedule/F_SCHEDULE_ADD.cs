/*
 * Builds one week of shifts for a project. Loading fills the project list and a five-year span,
 * then selects the Monday of next week. Picking a project lists its employees, all selected by
 * default, and its shifts. Changing the year rebuilds the week list and clears the week. The week
 * is turned into a Monday date and shown as a Monday-to-Sunday range. Confirming checks the
 * inputs, refuses a week that already exists, and passes the selected employees as on duty.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using DBUtility;

namespace SCHEDULE
{
    /// <summary>
    /// 添加排班：为一个项目建立一周（周一到周日）的排班，每天每个项目班次一条，
    /// 选中的员工上班，其余项目员工休息；之后在“修改排班”里调整
    /// </summary>
    public partial class F_SCHEDULE_ADD : DevExpress.XtraEditors.XtraForm
    {
        public F_SCHEDULE_ADD()
        {
            InitializeComponent();
            this.Icon = oper.ico;
        }

        private void F_SCHEDULE_ADD_Load(object sender, EventArgs e)
        {
            try
            {
                this.glue_PROJECT.Properties.DataSource = SCHEDULE_LOGIC.proGetPartList(" USE_YN='Y'").Tables[0];
                int y = DateTime.Today.Year;
                for (int i = y - 2; i <= y + 2; i++)
                {
                    this.cbo_YEAR.Properties.Items.Add(i);
                }
                //默认下一周
                DateTime next = DateTime.Today.AddDays(7);
                // Counts the days back to Monday: Sunday (0) gives (0+6)%7=6, and Wednesday (3)
                // gives 2.
                DateTime monday = next.AddDays(-(((int)next.DayOfWeek + 6) % 7));
                // The year must be set before the week, because changing the year clears the week
                // list and its value.
                this.cbo_YEAR.EditValue = monday.Year;
                this.cbo_WEEK.EditValue = Management.GetWeekOfYear(monday);
            }
            catch (Exception ex)
            {
                string s = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(s);
            }
        }

        /// <summary>
        /// 项目变化：列出项目员工（默认全部上班）和项目班次
        /// </summary>
        private void glue_PROJECT_EditValueChanged(object sender, EventArgs e)
        {
            try
            {
                string pro_guid = this.glue_PROJECT.EditValue == null ? "" : this.glue_PROJECT.EditValue.ToString();
                this.gcEmp.DataSource = SCHEDULE_LOGIC.GetProjectEmlList(pro_guid).Tables[0];
                for (int i = 0; i < this.gvEmp.RowCount; i++)
                {
                    // Selecting every row means that every employee starts on duty until the user
                    // deselects some.
                    this.gvEmp.SelectRow(i);
                }
                this.gcShift.DataSource = SCHEDULE_LOGIC.GetProjectShiftList(pro_guid).Tables[0];
            }
            catch (Exception ex)
            {
                string s = Log.WriteExceptionLog(Management.strUSERNAME, this.Text, ex.ToString());
                Log.ShowExceptionMessage(s);
            }
        }

        private void cbo_YEAR_EditValueChanged(object sender, EventArgs e)
        {
            this.cbo_WEEK.Properties.Items.Clear();
            if (this.cbo_YEAR.EditValue != null && this.cbo_YEAR.EditValue.ToString().Trim() != "")
            {
                for (int i = 1; i <= Management.GetWeekAmount(Convert.ToInt32(this.cbo_YEAR.EditValue.ToString())); i++)
                {
                    this.cbo_WEEK.Properties.Items.Add(i);
                }
            }
            // Clearing the week also clears the date label, so an old range from another year
            // never stays on screen.
            this.cbo_WEEK.EditValue = null;
        }

        private void cbo_WEEK_EditValueChanged(object sender, EventArgs e)
        {
            DateTime monday;
            this.lbl_DATE.Text = GetMonday(out monday) ? monday.ToString("yyyy-MM-dd") + " ~ " + monday.AddDays(6).ToString("yyyy-MM-dd") : "";
        }

        /// <summary>
        /// 所选年、周次的周一：第一周从当年第一个周一开始
        /// </summary>
        private bool GetMonday(out DateTime monday)
        {
            monday = DateTime.MinValue;
            int year, week;
            // TryParse lets a blank or non-numeric entry return false instead of throwing.
            if (this.cbo_YEAR.EditValue == null || !int.TryParse(this.cbo_YEAR.EditValue.ToString(), out year)
                || this.cbo_WEEK.EditValue == null || !int.TryParse(this.cbo_WEEK.EditValue.ToString(), out week))
            {
                return false;
            }
            DateTime first = new DateTime(year, 1, 1);
            // (8 - DayOfWeek) % 7 is the gap from 1 January to its first Monday. If 1 January is a
            // Thursday (4), the gap is 4, so week 1 starts on 5 January and week 3 starts 14 days
            // later.
            monday = first.AddDays((8 - (int)first.DayOfWeek) % 7 + 7 * (week - 1));
            return true;
        }

        private void btn_ok_Click(object sender, EventArgs e)
        {
            try
            {
                if (this.glue_PROJECT.EditValue == null || this.glue_PROJECT.EditValue.ToString() == "")
                {
                    Management.proMess("请选择项目！");
                    return;
                }
                DateTime monday;
                if (!GetMonday(out monday))
                {
                    Management.proMess("请选择年和周次！");
                    return;
                }
                // With no shifts there would be nothing to schedule, so the save stops here.
                if (this.gvShift.RowCount == 0)
                {
                    Management.proMess("该项目没有班次，请先在项目设置里选取班次！");
                    return;
                }
                Guid pro_guid = new Guid(this.glue_PROJECT.EditValue.ToString());
                // A second week for the same project and Monday is refused.
                if (SCHEDULE_LOGIC.ExistWeek(pro_guid, monday))
                {
                    Management.proMess("该项目这一周已经排班！");
                    return;
                }
                // Only the selected rows count as on duty, and the rest of the project's employees
                // are left to rest.
                List<Guid> onDuty = new List<Guid>();
                foreach (int row in this.gvEmp.GetSelectedRows())
                {
                    onDuty.Add(new Guid(this.gvEmp.GetRowCellValue(row, "EMP_GUID").ToString()));
                }
                if (SCHEDULE_LOGIC.AddWeek(pro_guid, monday, onDuty, new Guid(Management.strUSERGUID)) > 0)
                {
                    Management.proMess("添加成功！");
                    // The Yes result tells the calling form that a week was added.
                    this.DialogResult = DialogResult.Yes;
                    this.Close();
                }
                else
                {
                    Management.proMess("添加失败！");
                }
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
    }
}
