/*
 * Single-employee picker built entirely in code. The constructor loads the rows EMP_LOGIC.GetList
 * returns for an empty condition into one DataView, and typing in the search box narrows that view
 * through RowFilter. OK or a double-click copies the focused row's EMP_GUID and EMP_NAME into guid
 * and name, then closes with DialogResult.Yes.
 */
using System;
using System.Collections;
using System.Data;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;
using HRLogic;

namespace OA_HR
{
    /// <summary>
    /// 选择单个员工：选中后 DialogResult.Yes，name、guid 为所选员工
    /// </summary>
    public class F_SELSINEMP : XtraForm
    {
        public string name;
        public string guid;

        private TextEdit txt_Search;
        private GridControl gc_Emp;
        private GridView gv_Emp;
        private SimpleButton btn_ok;
        private SimpleButton btn_cancel;
        private DataView empView;

        public F_SELSINEMP()
        {
            InitializeComponent();
            this.Icon = DBUtility.oper.ico;
            empView = EMP_LOGIC.GetList(new Hashtable()).Tables[0].DefaultView;
            gc_Emp.DataSource = empView;
        }

        private void InitializeComponent()
        {
            this.txt_Search = new TextEdit();
            this.gc_Emp = new GridControl();
            this.gv_Emp = new GridView();
            this.btn_ok = new SimpleButton();
            this.btn_cancel = new SimpleButton();
            Label lbl_Search = new Label();
            Panel pnl_Top = new Panel();
            Panel pnl_Bottom = new Panel();
            this.SuspendLayout();
            //
            // 查询条件
            //
            lbl_Search.Text = "姓名/编号：";
            lbl_Search.AutoSize = true;
            lbl_Search.Location = new System.Drawing.Point(8, 11);
            this.txt_Search.Location = new System.Drawing.Point(80, 8);
            this.txt_Search.Size = new System.Drawing.Size(200, 21);
            this.txt_Search.TextChanged += new EventHandler(this.txt_Search_TextChanged);
            pnl_Top.Dock = DockStyle.Top;
            pnl_Top.Height = 36;
            pnl_Top.Controls.Add(lbl_Search);
            pnl_Top.Controls.Add(this.txt_Search);
            //
            // 员工列表
            //
            this.gv_Emp.Columns.AddRange(new GridColumn[] {
                NewColumn("EMP_CODE", "员工编号", 0),
                NewColumn("EMP_NAME", "姓名", 1),
                NewColumn("DEPT_NAME", "部门", 2),
                NewColumn("POSITION_NAME", "岗位", 3) });
            this.gv_Emp.GridControl = this.gc_Emp;
            this.gv_Emp.OptionsBehavior.Editable = false;
            this.gv_Emp.OptionsView.ShowGroupPanel = false;
            this.gc_Emp.MainView = this.gv_Emp;
            this.gc_Emp.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] { this.gv_Emp });
            this.gc_Emp.Dock = DockStyle.Fill;
            this.gc_Emp.MouseDoubleClick += new MouseEventHandler(this.gc_Emp_MouseDoubleClick);
            //
            // 按钮
            //
            this.btn_ok.Text = "确定";
            this.btn_ok.Location = new System.Drawing.Point(200, 8);
            this.btn_ok.Size = new System.Drawing.Size(75, 23);
            this.btn_ok.Click += new EventHandler(this.btn_ok_Click);
            this.btn_cancel.Text = "取消";
            this.btn_cancel.Location = new System.Drawing.Point(290, 8);
            this.btn_cancel.Size = new System.Drawing.Size(75, 23);
            this.btn_cancel.Click += new EventHandler(this.btn_cancel_Click);
            pnl_Bottom.Dock = DockStyle.Bottom;
            pnl_Bottom.Height = 40;
            pnl_Bottom.Controls.Add(this.btn_ok);
            pnl_Bottom.Controls.Add(this.btn_cancel);
            //
            // F_SELSINEMP
            //
            this.ClientSize = new System.Drawing.Size(460, 400);
            this.Controls.Add(this.gc_Emp);
            this.Controls.Add(pnl_Top);
            this.Controls.Add(pnl_Bottom);
            this.FormBorderStyle = FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.StartPosition = FormStartPosition.CenterParent;
            this.Text = "选择员工";
            this.ResumeLayout(false);
        }

        private static GridColumn NewColumn(string fieldName, string caption, int index)
        {
            GridColumn column = new GridColumn();
            column.FieldName = fieldName;
            column.Caption = caption;
            column.Visible = true;
            column.VisibleIndex = index;
            return column;
        }

        /// <summary>
        /// 按姓名或编号过滤
        /// </summary>
        private void txt_Search_TextChanged(object sender, EventArgs e)
        {
            // Escapes the text for a DataView LIKE pattern. Quotes are doubled, and [, % and * are
            // wrapped in brackets so they match literally; for example, a*b becomes a[*]b.
            string key = txt_Search.Text.Trim().Replace("'", "''").Replace("[", "[[]").Replace("%", "[%]").Replace("*", "[*]");
            empView.RowFilter = key == string.Empty ? string.Empty
                : string.Format("EMP_NAME LIKE '%{0}%' OR EMP_CODE LIKE '%{0}%'", key);
            gc_Emp.DataSource = empView;
        }

        private void gc_Emp_MouseDoubleClick(object sender, MouseEventArgs e)
        {
            btn_ok_Click(sender, e);
        }

        private void btn_ok_Click(object sender, EventArgs e)
        {
            // A negative handle means no data row is focused, for instance when the filter leaves
            // the grid empty.
            if (gv_Emp.FocusedRowHandle < 0)
            {
                MessageBox.Show("请选择一个员工！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }
            this.guid = gv_Emp.GetFocusedRowCellValue("EMP_GUID").ToString();
            this.name = gv_Emp.GetFocusedRowCellValue("EMP_NAME").ToString();
            this.DialogResult = DialogResult.Yes;
            this.Close();
        }

        private void btn_cancel_Click(object sender, EventArgs e)
        {
            // Closing here leaves DialogResult other than Yes and leaves guid and name untouched.
            this.Close();
        }
    }
}
