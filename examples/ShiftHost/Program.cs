/*
 * Starts a desktop host that reads identity values from appSettings and two connection strings,
 * points the shared data-access layer at the "OA" string, and gives four schedule pages the same
 * identity before showing each in its own tab. The connection strings are assigned before any page
 * is created, since every DbHelperSQL call reads its static string at call time. The status bar is
 * fed only through the static DBUtility.oper event, so pages never touch the host's controls.
 */
using System;
using System.Collections;
using System.Collections.Specialized;
using System.Configuration;
using System.Windows.Forms;
using SCHEDULE;

namespace ShiftHost
{
    /// <summary>
    /// 宿主示例：按配置里的用户、员工登录，连接 OA 库和客户库，每个页面一个选项卡
    /// </summary>
    static class Program
    {
        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            NameValueCollection cfg = ConfigurationManager.AppSettings;
            // ConnectionStrings returns null for an absent name, so a missing "OA" or "CUST" entry
            // throws NullReferenceException here, before any window exists.
            string oa = ConfigurationManager.ConnectionStrings["OA"].ConnectionString;
            string cust = ConfigurationManager.ConnectionStrings["CUST"].ConnectionString;
            // Both are set because DbHelperSQL copies PubConstant only once, when its type is
            // initialized; a later change to PubConstant alone would not reach the queries.
            DBUtility.PubConstant.ConnectionString = oa;
            DBUtility.DbHelperSQL.connectionString = oa;

            U_SHIFT shift = new U_SHIFT();
            // A missing appSettings key yields null rather than an exception, so the page receives
            // null for that value.
            shift.setManage(cfg["UserGuid"], cfg["UserName"], cfg["UserCode"]);
            shift.setManageEmp(cfg["EmpGuid"], cfg["EmpName"], cfg["EmpCode"], cfg["CityCode"]);
            U_SCHEDULECONFIG config = new U_SCHEDULECONFIG();
            config.setManage(cfg["UserGuid"], cfg["UserName"], cfg["UserCode"]);
            config.setManageEmp(cfg["EmpGuid"], cfg["EmpName"], cfg["EmpCode"], cfg["CityCode"]);
            // Only this page is given both connection strings directly.
            config.setManagConSql(oa, cust);
            U_SCHEDULES schedules = new U_SCHEDULES();
            schedules.setManage(cfg["UserGuid"], cfg["UserName"], cfg["UserCode"]);
            schedules.setManageEmp(cfg["EmpGuid"], cfg["EmpName"], cfg["EmpCode"], cfg["CityCode"]);
            U_MYSCHEDULE mine = new U_MYSCHEDULE();
            mine.setManage(cfg["UserGuid"], cfg["UserName"], cfg["UserCode"]);
            mine.setManageEmp(cfg["EmpGuid"], cfg["EmpName"], cfg["EmpCode"], cfg["CityCode"]);
            mine.setPara(new Hashtable { { "TabIndex", "0" } });

            Form main = new DevExpress.XtraEditors.XtraForm { Text = "排班管理 - " + cfg["UserName"], Width = 1280, Height = 860, StartPosition = FormStartPosition.CenterScreen };
            TabControl tabs = new TabControl { Dock = DockStyle.Fill };
            AddPage(tabs, "班次", shift);
            AddPage(tabs, "项目设置", config);
            AddPage(tabs, "排班表", schedules);
            AddPage(tabs, "我的排班", mine);
            // 状态栏：页面通过 DBUtility.oper 报告条数、选中数和耗时
            StatusStrip status = new StatusStrip();
            ToolStripStatusLabel text = new ToolStripStatusLabel();
            status.Items.Add(text);
            DBUtility.oper.StatusChanged += delegate { text.Text = DBUtility.oper.NumText + "  " + DBUtility.oper.SelectText + "  " + DBUtility.oper.TimeText; };
            main.Controls.Add(tabs);
            // Adding the fill-docked tabs before the status strip lets the strip take its bottom
            // edge first during layout, so the tabs fill only the remaining area.
            main.Controls.Add(status);
            Application.Run(main);
        }

        static void AddPage(TabControl tabs, string title, Control page)
        {
            TabPage tab = new TabPage(title);
            Panel holder = new Panel { Dock = DockStyle.Fill };
            page.Dock = DockStyle.Fill;
            holder.Controls.Add(page);
            tab.Controls.Add(holder);
            tabs.TabPages.Add(tab);
            // 页面的“关闭”释放它的容器，随后关掉这个选项卡
            holder.Disposed += delegate { tabs.BeginInvoke((Action)delegate { tabs.TabPages.Remove(tab); tab.Dispose(); }); };
        }
    }
}
