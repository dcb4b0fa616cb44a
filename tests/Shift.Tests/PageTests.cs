/*
 * Drives the scheduling pages end to end through their real classes. Each test seeds rows through
 * SCHEDULE_LOGIC, creates a page and signs it in by reflection, then hosts it in a form with
 * Ui.Host. It queues dialog fillers with Ui.OnDialog, calls a button handler with Ui.Click, and
 * checks grid cells, captured message-box texts and database rows. Fillers must be queued before
 * the click that opens their dialog, and in the order the dialogs appear, because Ui's timer hands
 * each new modal form to the head of the queue. The helpers find grid rows by field value, focus
 * and select them, answer the employee picker, and create shifts and projects with unique names in
 * the database that ShiftDatabase starts.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using System.Data.SqlClient;
using BASE_LOGIC;
using DBUtility;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid.Views.Grid;
using NUnit.Framework;
using SCHEDULE;
using static Shift.Tests.ShiftDatabase;

[assembly: Apartment(ApartmentState.STA)]

namespace Shift.Tests
{
    /// <summary>
    /// 各页面的工作：页面和对话框按宿主的方式创建、登录，按钮处理方法直接调用，对话框由 Ui 填写
    /// </summary>
    [TestFixture]
    public class PageTests
    {
        /// <summary>
        /// Calls the page's public setManage and setManageEmp through reflection, so the helper
        /// works for any page type that has both. Each gets the employee id as a string, the name
        /// and the code, and setManageEmp also gets the city code "BJ" that the test shifts carry.
        /// Returning the page lets a test create and sign in a page on one line.
        /// </summary>
        private static T SignIn<T>(T page, Guid emp, string name, string code) where T : Control
        {
            page.GetType().GetMethod("setManage").Invoke(page, new object[] { emp.ToString(), name, code });
            page.GetType().GetMethod("setManageEmp").Invoke(page, new object[] { emp.ToString(), name, code, "BJ" });
            return page;
        }

        /// <summary>
        /// Returns the handle of the first of the view's RowCount rows whose cell text equals
        /// value's text, ignoring case, or -1 when none does. Comparing strings lets a Guid
        /// argument match a cell that holds either a Guid or a GUID string in other letter case,
        /// e.g. value ab12… matches a cell AB12….
        /// </summary>
        private static int Row(GridView view, string field, object value)
        {
            for (int i = 0; i < view.RowCount; i++)
            {
                if (string.Equals(Convert.ToString(view.GetRowCellValue(i, field)), value.ToString(), StringComparison.OrdinalIgnoreCase))
                {
                    return i;
                }
            }
            return -1;
        }

        /// <summary>
        /// Leaves exactly this row focused and selected, so handlers that read the focused row and
        /// handlers that read the selection both see it. DoEvents lets pending focus-change
        /// processing run before the test reads dependent grids.
        /// </summary>
        private static void Focus(GridView view, int row)
        {
            view.ClearSelection();
            view.FocusedRowHandle = row;
            view.SelectRow(row);
            Application.DoEvents();
        }

        /// <summary>
        /// Answers the single-employee picker by focusing the employee's row in gv_Emp and
        /// confirming with btn_ok_Click, whose two parameters are passed as null.
        /// </summary>
        private static void PickEmployee(Form f, Guid emp)
        {
            GridView view = Ui.Get<GridView>(f, "gv_Emp");
            view.FocusedRowHandle = Row(view, "EMP_GUID", emp);
            Ui.Invoke(f, "btn_ok_Click", null, null);
        }

        /// <summary>
        /// Monday of the week after this one. ((int)DayOfWeek + 6) % 7 is the number of days since
        /// Monday (Monday 0, Sunday 6). From a Wednesday, next is the following Wednesday, the
        /// offset is (3+6)%7 = 2, and the result is the Monday two days earlier; from a Sunday,
        /// next Sunday minus 6 is tomorrow.
        /// </summary>
        private static DateTime NextMonday()
        {
            DateTime next = DateTime.Today.AddDays(7);
            return next.AddDays(-(((int)next.DayOfWeek + 6) % 7));
        }

        /// <summary>
        /// Saves an active shift with whole-hour times on the fixed day 2012-01-01, the day the
        /// shift page also stores times on (see the END_TIME check in the first test). The unique
        /// name lets its grid row be found by name.
        /// </summary>
        private static Guid NewShift(int begin, int end)
        {
            T_SHIFT s = new T_SHIFT { SHIFT_GUID = Guid.NewGuid(), SHIFT_NAME = "班" + Unique(), BEGIN_TIME = new DateTime(2012, 1, 1, begin, 0, 0),
                END_TIME = new DateTime(2012, 1, 1, end, 0, 0), CITY_CODE = "BJ", USE_YN = "Y" };
            SCHEDULE_LOGIC.AddShift(s);
            return s.SHIFT_GUID;
        }

        /// <summary>
        /// 张伟任项目经理的项目，带一个班次和几名员工
        /// </summary>
        private static Guid NewProject(Guid shift, params Guid[] emps)
        {
            // The customer id is random, so the project belongs to no seeded customer. The shift
            // link and one employee link per argument are saved after the project, in argument
            // order, which the week detail later shows as its comma-joined employee names.
            T_PROJECT p = new T_PROJECT { PROJECT_GUID = Guid.NewGuid(), PROJECT_NAME = "项目" + Unique(), PJ_MANAGER_GUID = ZhangWei, BELRONIX_CUST_GUID = Guid.NewGuid(), USE_YN = "Y" };
            SCHEDULE_LOGIC.AddProject(p);
            SCHEDULE_LOGIC.AddProjectShiftModel(new T_PROJECT_SHIFT { PROJECT_GUID = p.PROJECT_GUID, SHIFT_GUID = shift, USE_YN = "Y" });
            foreach (Guid emp in emps)
            {
                SCHEDULE_LOGIC.AddProjectEmp(new T_PROJECT_EMP { PROJECT_GUID = p.PROJECT_GUID, EMP_GUID = emp, USE_YN = "Y" });
            }
            return p.PROJECT_GUID;
        }

        private static string Unique()
        {
            // Four hex digits of a new Guid, one of 65,536 suffixes, appended to names so a row
            // can be located by name.
            return Guid.NewGuid().ToString("N").Substring(0, 4);
        }

        [Test]
        public void ShiftIsAddedModifiedAndDeleted()
        {
            U_SHIFT page = SignIn(new U_SHIFT(), ZhangWei, "张伟", "E001");
            using (Ui.Host(page))
            {
                string name = "早班" + Unique();
                // Queued before the click that opens the dialog. The filler presses OK twice:
                // first with a city typed outside the list, which must save nothing and raise the
                // message checked after the click, then with a listed city.
                Ui.OnDialog<F_SHIFT_EDIT>(f =>
                {
                    Ui.Get<TextEdit>(f, "txt_SHIFT_NAME").Text = name;
                    Ui.Get<ComboBoxEdit>(f, "cbe_CITY").Text = "广州"; // 不在列表里的地区被拒绝
                    Ui.Get<TimeEdit>(f, "te_BEGIN_TIME").Time = DateTime.Today.AddHours(8);
                    Ui.Get<TimeEdit>(f, "te_END_TIME").Time = DateTime.Today.AddHours(16.5);
                    Ui.Invoke(f, "btn_ok_Click");
                    // Looking the shift up by its unique name proves the rejected OK wrote
                    // nothing.
                    Assert.AreEqual(0, SCHEDULE_LOGIC.GetShiftList(new Hashtable { { "SHIFT_NAME", name } }).Tables[0].Rows.Count);
                    // The second city entry; the grid's CITY_CODE_STR asserted below shows its
                    // display name.
                    Ui.Get<ComboBoxEdit>(f, "cbe_CITY").SelectedIndex = 1;
                    Ui.Invoke(f, "btn_ok_Click");
                });
                // Click calls the handler with a null sender and null args. The handler's modal
                // dialog runs a nested message loop where Ui's timer applies the queued filler,
                // and Click returns only after the dialog closes.
                Ui.Click(page, "bbi_Add_ItemClick");
                CollectionAssert.Contains(Ui.Messages, "请选择地区！");
                GridView grid = Ui.Get<GridView>(page, "grdHeader");
                int row = Row(grid, "SHIFT_NAME", name);
                // The captured messages become the failure text, so a rejection reason shows up if
                // the row is missing.
                Assert.That(row, Is.GreaterThanOrEqualTo(0), string.Join(",", Ui.Messages));
                Assert.AreEqual("大连", grid.GetRowCellValue(row, "CITY_CODE_STR"));
                Guid shift = (Guid)grid.GetRowCellValue(row, "SHIFT_GUID");
                // The end time entered as today plus 16.5 hours is stored as 16:30 on 2012-01-01,
                // keeping only the time of day.
                Assert.AreEqual(new DateTime(2012, 1, 1, 16, 30, 0), SCHEDULE_LOGIC.GetShiftModel(shift.ToString()).END_TIME);

                // Modify and delete act on the focused row, so the row is focused before each.
                // After the modify, the row is found again by id instead of reusing the old
                // handle.
                Focus(grid, row);
                Ui.OnDialog<F_SHIFT_EDIT>(f =>
                {
                    Ui.Get<TextEdit>(f, "txt_SHIFT_NAME").Text = name + "改";
                    Ui.Invoke(f, "btn_ok_Click");
                });
                Ui.Click(page, "bbi_Modify_ItemClick");
                Assert.AreEqual(name + "改", SCHEDULE_LOGIC.GetShiftModel(shift.ToString()).SHIFT_NAME);
                row = Row(grid, "SHIFT_GUID", shift);
                Assert.AreEqual(name + "改", grid.GetRowCellValue(row, "SHIFT_NAME"));

                Focus(grid, row);
                Ui.Click(page, "bbi_Delete_ItemClick");
                CollectionAssert.Contains(Ui.Messages, "删除成功！");
                Assert.AreEqual(-1, Row(grid, "SHIFT_GUID", shift));
                // Delete is soft: the row leaves the grid, but the shift record stays with USE_YN
                // set to N.
                Assert.AreEqual("N", SCHEDULE_LOGIC.GetShiftModel(shift.ToString()).USE_YN);
                // Three log rows under type SHIFT, one each for the add, the modify and the delete
                // above.
                Assert.AreEqual(3, BASE_LOG.GetBaseOperLogList(shift.ToString(), "SHIFT").Tables[0].Rows.Count);
            }
        }
        [Test]
        public void ProjectGetsShopChatNumberShiftAndEmployee()
        {
            // The shift is not linked to any project, yet the choose-shift dialog below must list
            // it.
            Guid shift = Guid.NewGuid();
            SCHEDULE_LOGIC.AddShift(new T_SHIFT { SHIFT_GUID = shift, SHIFT_NAME = "晚班" + Unique(), BEGIN_TIME = new DateTime(2012, 1, 1, 14, 0, 0),
                END_TIME = new DateTime(2012, 1, 1, 22, 0, 0), CITY_CODE = "BJ", USE_YN = "Y" });
            U_SCHEDULECONFIG page = SignIn(new U_SCHEDULECONFIG(), ZhangWei, "张伟", "E001");
            // Gives the page both the OA and the CUST connection strings. The project and shop
            // dialogs cannot be created without a reachable CUST database (see
            // UnreachableCustomerDatabaseLeavesTheOaConnection).
            page.setManagConSql(OaConnection, CustConnection);
            using (Ui.Host(page))
            {
                // The manager button inside the project dialog opens the employee picker, so the
                // picker's filler is queued right after the project dialog's filler. The queue is
                // served strictly in the order the dialogs appear.
                Ui.OnDialog<F_PROJECT_EDIT>(f =>
                {
                    Ui.Get<GridLookUpEdit>(f, "editPro").EditValue = HuacaiCust;
                    Ui.Invoke(f, "be_ProjectManager_ButtonClick", null, null);
                    Ui.Get<TextEdit>(f, "txt_ProjectAddress").Text = "北京市朝阳区";
                    Ui.Invoke(f, "btn_ok_Click");
                });
                Ui.OnDialog<OA_HR.F_SELSINEMP>(f => PickEmployee(f, ZhangWei));
                Ui.Click(page, "btn_AddProject_Click");
                GridView projects = Ui.Get<GridView>(page, "gv_Project");
                int row = Row(projects, "BELRONIX_CUST_GUID", HuacaiCust);
                // The project name equals the customer's name although no name was typed, and the
                // manager name comes from the picker.
                Assert.AreEqual("华彩服饰", projects.GetRowCellValue(row, "PROJECT_NAME"));
                Assert.AreEqual("张伟", projects.GetRowCellValue(row, "PJ_MANAGER_NAME"));
                // Shops, and later the shift and employee choices, are added under the focused
                // project, so the project is focused before those adds.
                Focus(projects, row);
                string project = projects.GetRowCellValue(row, "PROJECT_GUID").ToString();

                // A shop id the shop lookup must contain, since the grid shows its short name once
                // it is chosen.
                Guid shop = new Guid("05000001-0000-4000-a000-000000000001");
                Ui.OnDialog<F_SHOP_EDIT>(f =>
                {
                    Ui.Get<GridLookUpEdit>(f, "editShop").EditValue = shop;
                    // The shop-type lookup is given the type id as a string, not a Guid.
                    Ui.Get<GridLookUpEdit>(f, "glue_ONLINE_SHOP_TYPE").EditValue = Tmall.ToString();
                    Ui.Invoke(f, "btn_ok_Click");
                });
                Ui.Click(page, "btn_AddShop_Click");
                GridView shops = Ui.Get<GridView>(page, "gv_Shop");
                Assert.AreEqual("华彩天猫", shops.GetRowCellValue(Row(shops, "ONLINE_SHOP_GUID", shop), "ONLINE_SHOP_SHORT_NAME"));
                // The chat number below is added under the focused shop; exactly one link for that
                // shop is then expected.
                Focus(shops, Row(shops, "ONLINE_SHOP_GUID", shop));

                Ui.OnDialog<F_CHATNO_EDIT>(f =>
                {
                    Ui.Get<TextEdit>(f, "txt_CHAT_NO").Text = "华彩小蜜";
                    Ui.Invoke(f, "btn_ok_Click");
                });
                Ui.Click(page, "btn_AddChatNo_Click");
                Assert.That(Row(Ui.Get<GridView>(page, "gv_ChatNo"), "CHAT_NO", "华彩小蜜"), Is.GreaterThanOrEqualTo(0));
                Assert.AreEqual(1, SCHEDULE_LOGIC.GetShopChatNoList(shop.ToString()).Tables[0].Rows.Count);

                Ui.OnDialog<F_CHOOSE_SHIFT>(f =>
                {
                    GridView view = Ui.Get<GridView>(f, "grdHeader");
                    Focus(view, Row(view, "SHIFT_GUID", shift));
                    Ui.Invoke(f, "btn_ok_Click");
                });
                Ui.Click(page, "btn_ChooseShift_Click");
                Assert.That(Row(Ui.Get<GridView>(page, "gv_Shift"), "SHIFT_GUID", shift), Is.GreaterThanOrEqualTo(0));

                Ui.OnDialog<F_CHOOSE_EMP>(f =>
                {
                    GridView view = Ui.Get<GridView>(f, "grdHeader");
                    // Focus clears the selection and selects the first employee, and SelectRow
                    // then adds the second without clearing. Both are chosen, so the project ends
                    // with two employee rows.
                    Focus(view, Row(view, "EMP_GUID", WangFang));
                    view.SelectRow(Row(view, "EMP_GUID", LiNa));
                    Ui.Invoke(f, "btn_ok_Click");
                });
                Ui.Click(page, "btn_ChooseEmp_Click");
                Assert.AreEqual(2, Ui.Get<GridView>(page, "gv_Emp").RowCount);
                Assert.AreEqual(2, SCHEDULE_LOGIC.GetProjectEmlList(project).Tables[0].Rows.Count);
                // The project also has exactly one shift link, the one chosen above.
                Assert.AreEqual(1, SCHEDULE_LOGIC.GetProjectShiftList(project).Tables[0].Rows.Count);
            }
        }

        [Test]
        public void WeekIsAddedAndEdited()
        {
            Guid shift = NewShift(9, 18);
            // The project gets two employees, in the order the week detail lists them below.
            Guid project = NewProject(shift, WangFang, LiNa);
            Guid shop = Guid.NewGuid(), chat = Guid.NewGuid();
            // A shop of the project with a chat number linked to it, used by the chat-assignment
            // dialog in the edit step.
            SCHEDULE_LOGIC.AddOnlineShop(new T_ONLINE_SHOP { ONLINE_SHOP_GUID = shop, PROJECT_GUID = project, ONLINE_SHOP_NAME = "测试店", ONLINE_SHOP_TYPE_GUID = Taobao, USE_YN = "Y" });
            SCHEDULE_LOGIC.AddChatNo(new T_CHAT_NO { CHAT_NO_GUID = chat, SOUR_GUID = Taobao, CHAT_NO = "小王", USE_YN = "Y" });
            SCHEDULE_LOGIC.AddOnlineShopChat(new T_ONLINE_SHOP_CHAT { ONLINE_SHOP_GUID = shop, CHAT_NO_GUID = chat.ToString(), USE_YN = "Y" });
            U_SCHEDULES page = SignIn(new U_SCHEDULES(), ZhangWei, "张伟", "E001");
            using (Ui.Host(page))
            {
                Ui.OnDialog<F_SCHEDULE_ADD>(f =>
                {
                    // The project lookup takes the id as a string.
                    Ui.Get<GridLookUpEdit>(f, "glue_PROJECT").EditValue = project.ToString();
                    Ui.Invoke(f, "btn_ok_Click");
                });
                Ui.Click(page, "btn_mu_add_ItemClick");
                CollectionAssert.Contains(Ui.Messages, "添加成功！");
                GridView weeks = Ui.Get<GridView>(page, "grdHeader");
                Focus(weeks, Row(weeks, "PROJECT_GUID", project));
                // The new week starts on next week's Monday; WEEK_BEGIN_TIME is compared with it
                // as a yyyy-MM-dd string.
                Assert.AreEqual(NextMonday().ToString("yyyy-MM-dd"), weeks.GetFocusedRowCellValue("WEEK_BEGIN_TIME"));
                GridView detail = Ui.Get<GridView>(page, "gvWs");
                // Focusing the week fills gvWs with seven rows for this project's single shift.
                Assert.AreEqual(7, detail.RowCount);
                // PNAME lists both project employees, comma-joined in the order they were added.
                Assert.AreEqual("王芳,李娜", detail.GetRowCellValue(0, "PNAME"));
                string ws = detail.GetRowCellValue(0, "WS_GUID").ToString();

                // Three fillers, queued in the order their dialogs open: the update dialog, then
                // the project-employee picker opened by its first button press, then the
                // chat-assignment dialog opened by its second. Both presses call the same handler,
                // and only the focused column differs between them.
                Ui.OnDialog<F_SCHEDULE_UPDATE>(f =>
                {
                    GridView rows = Ui.Get<GridView>(f, "gvWs");
                    rows.FocusedRowHandle = 0;
                    rows.FocusedColumn = rows.Columns["shopnames"];
                    // A new ButtonEdit is passed as the sender, and null as the event args.
                    Ui.Invoke(f, "repositoryItemButtonEdit1_ButtonClick", new ButtonEdit(), null);
                    rows.FocusedColumn = rows.Columns["shopnames0"];
                    Ui.Invoke(f, "repositoryItemButtonEdit1_ButtonClick", new ButtonEdit(), null);
                    // The first row's BEING_TIME is moved to 10:00 on next Monday, which is read
                    // back below as the string 10:00.
                    rows.SetRowCellValue(0, "BEING_TIME", NextMonday().AddHours(10));
                    Ui.Invoke(f, "btn_ok_Click");
                });
                Ui.OnDialog<F_SELPROEMB>(f =>
                {
                    GridView emps = Ui.Get<GridView>(f, "grdHeader");
                    // Only one employee stays selected; the other is saved as resting and read
                    // back from the Rest column.
                    emps.ClearSelection();
                    emps.SelectRow(Row(emps, "EMP_GUID", WangFang));
                    Ui.Invoke(f, "btn_ok_Click");
                });
                Ui.OnDialog<F_SELCHATEMB>(f =>
                {
                    Ui.Get<GridLookUpEdit>(f, "glue_EMP").EditValue = WangFang;
                    Ui.Get<GridLookUpEdit>(f, "glue_CHAT_NO").EditValue = chat;
                    // btn_add_Click adds the employee and chat-number pair before OK saves.
                    Ui.Invoke(f, "btn_add_Click");
                    Ui.Invoke(f, "btn_ok_Click");
                });
                Ui.Click(page, "btn_upd_ItemClick");
                CollectionAssert.Contains(Ui.Messages, "修改成功！");
                // The saved detail row is read back by its WS_GUID through the join query.
                DataRow saved = SCHEDULE_LOGIC.WSGetJoinList(" and w.WS_GUID in('" + ws + "')").Tables[0].Rows[0];
                Assert.AreEqual("王芳", saved["PNAME"]);
                Assert.AreEqual("李娜", saved["Rest"]);
                Assert.AreEqual("10:00", saved["BEING_TIME"]);
                // The pairing comes back as one text, the employee name followed by the chat
                // number.
                Assert.AreEqual("王芳挂小王", SCHEDULE_LOGIC.WSEmpChatGetJoinList("  WS_GUID in('" + ws + "')").Tables[0].Rows[0]["spname"]);
                // Refocusing the week refreshes gvWs, whose PNAME for this row now holds only the
                // working employee.
                Focus(weeks, Row(weeks, "PROJECT_GUID", project));
                Assert.AreEqual("王芳", detail.GetRowCellValue(Row(detail, "WS_GUID", ws), "PNAME"));
            }
        }

        [Test]
        public void MyScheduleShowsMyWorkingShifts()
        {
            Guid shift = NewShift(9, 18);
            Guid project = NewProject(shift, WangFang);
            // The week is saved directly, with one employee and the manager as creator, so the
            // test needs no UI to create it.
            SCHEDULE_LOGIC.AddWeek(project, NextMonday(), new List<Guid> { WangFang }, ZhangWei);
            U_MYSCHEDULE page = SignIn(new U_MYSCHEDULE(), WangFang, "王芳", "E003");
            // TabIndex 0 selects the tab whose scheduler storage is read below.
            page.setPara(new Hashtable { { "TabIndex", "0" } });
            using (Ui.Host(page))
            {
                DevExpress.XtraScheduler.AppointmentStorage shifts = Ui.Get<DevExpress.XtraScheduler.SchedulerStorage>(page, "schedulerStorage").Appointments;
                // Appointments are matched on Location equal to this test's unique shift name, so
                // shifts created by other tests are ignored. The lambda reloads the shift model
                // for every appointment.
                List<DevExpress.XtraScheduler.Appointment> mine = Enumerable.Range(0, shifts.Count).Select(i => shifts[i])
                    .Where(a => a.Location == SCHEDULE_LOGIC.GetShiftModel(shift.ToString()).SHIFT_NAME).ToList();
                // Seven appointments, and the first starts at 9:00 next Monday, the shift's begin
                // hour.
                Assert.AreEqual(7, mine.Count);
                Assert.AreEqual(NextMonday().AddHours(9), mine[0].Start);
                // Description holds the working-shift id, which loads a record with the same begin
                // time.
                Assert.AreEqual(NextMonday().AddHours(9), SCHEDULE_LOGIC.GetT_WORKING_SHIFTModel(mine[0].Description).BEING_TIME);
            }
        }

        [Test]
        public void SwapRequestIsConfirmedByColleagueAndApproved()
        {
            Guid shift = NewShift(9, 18);
            Guid project = NewProject(shift, WangFang, LiNa);
            // Both employees work the week, so the colleague has a shift to swap with.
            SCHEDULE_LOGIC.AddWeek(project, NextMonday(), new List<Guid> { WangFang, LiNa }, ZhangWei);
            U_MYSCHEDULE page = SignIn(new U_MYSCHEDULE(), WangFang, "王芳", "E003");
            using (Ui.Host(page))
            {
                DevExpress.XtraScheduler.SchedulerControl calendar = Ui.Get<DevExpress.XtraScheduler.SchedulerControl>(page, "schedulerControl");
                DevExpress.XtraScheduler.AppointmentStorage shifts = calendar.Storage.Appointments;
                // Ui.Get returns the calendar control's own selected list, so Add marks the 9:00
                // Monday appointment as selected for the change-shift menu handler.
                Ui.Get<List<DevExpress.XtraScheduler.Appointment>>(calendar, "selected")
                    .Add(Enumerable.Range(0, shifts.Count).Select(i => shifts[i]).First(a => a.Start == NextMonday().AddHours(9)));
                Ui.OnDialog<F_CHANGE_SHIFT>(f =>
                {
                    Ui.Get<GridLookUpEdit>(f, "glue_REQUEST_SHIFT").EditValue = shift.ToString();
                    // The request swaps into the same shift on Tuesday with the colleague. The
                    // remark is the text later used to find the request.
                    Ui.Get<DateEdit>(f, "de_ADJU_DATE").DateTime = NextMonday().AddDays(1);
                    Ui.Get<GridLookUpEdit>(f, "glue_ADJU_SHIFT").EditValue = shift.ToString();
                    Ui.Get<GridLookUpEdit>(f, "glue_ADJU_EMP").EditValue = LiNa.ToString();
                    Ui.Get<MemoEdit>(f, "memo_REQUEST_REMARK").Text = "家里有事";
                    Ui.Invoke(f, "btn_ok_Click");
                });
                Ui.Click(page, "tsmi_ChangeShift_Click");
                CollectionAssert.Contains(Ui.Messages, "申请成功请等待审核！");
            }
            GridView requests = null;
            string adju = null;
            // Signs in as emp on the requests tab (TabIndex 1), focuses the request, and clicks
            // the audit button with act queued as the change-shift dialog's filler. Each round
            // must end with the save message.
            Action<Guid, string, string, Action<Form>> audit = (emp, name, code, act) =>
            {
                U_MYSCHEDULE auditPage = SignIn(new U_MYSCHEDULE(), emp, name, code);
                auditPage.setPara(new Hashtable { { "TabIndex", "1" } });
                using (Ui.Host(auditPage))
                {
                    requests = Ui.Get<GridView>(auditPage, "grdHeader");
                    // Only the first call searches by the reason text; later calls reuse the
                    // cached ADJU_GUID.
                    adju = adju ?? requests.GetRowCellValue(Row(requests, "REQUEST_REASON", "家里有事"), "ADJU_GUID").ToString();
                    Focus(requests, Row(requests, "ADJU_GUID", adju));
                    Ui.OnDialog<F_CHANGE_SHIFT>(act);
                    Ui.Click(auditPage, "barButtonItem3_ItemClick");
                    CollectionAssert.Contains(Ui.Messages, "保存成功！");
                }
            };
            audit(LiNa, "李娜", "E004", f =>
            {
                // Queued from inside the dialog's filler, before be_NEXT_APPR_Click opens the
                // single-employee picker, which then chooses the approver.
                Ui.OnDialog<OA_HR.F_SELSINEMP>(p => PickEmployee(p, LiuYang));
                Ui.Invoke(f, "be_NEXT_APPR_Click", null, null);
                // The colleague's confirmation leaves the request at status P, with the chosen
                // approver stored.
                Ui.Invoke(f, "btn_ok1_Click");
            });
            T_ADJU_WS model = SCHEDULE_LOGIC.GetAdjuWsModel(adju);
            Assert.AreEqual("P", model.ADJU_WS_STUS);
            Assert.AreEqual(LiuYang, model.APPR_PERN_GUID);

            // The approver's btn_ok2_Click sets both APPR_STUS and ADJU_WS_STUS to Y, and the
            // colleague stays the swap partner.
            audit(LiuYang, "刘洋", "E002", f => Ui.Invoke(f, "btn_ok2_Click"));
            model = SCHEDULE_LOGIC.GetAdjuWsModel(adju);
            Assert.AreEqual("Y", model.APPR_STUS);
            Assert.AreEqual("Y", model.ADJU_WS_STUS);
            Assert.AreEqual(LiNa, model.ADJU_EMP_GUID);
        }

        [Test]
        public void DeleteRetiresTheFocusedShiftAndSkipsOneAlreadyGone()
        {
            // Three one-hour shifts: one to be focused, one only selected, and one removed behind
            // the grid.
            Guid focused = NewShift(6, 7), selected = NewShift(7, 8), gone = NewShift(8, 9);
            U_SHIFT page = SignIn(new U_SHIFT(), ZhangWei, "张伟", "E001");
            using (Ui.Host(page))
            {
                GridView grid = Ui.Get<GridView>(page, "grdHeader");
                Focus(grid, Row(grid, "SHIFT_GUID", focused));
                grid.ClearSelection();
                // Focus and selection now point at different rows.
                grid.SelectRow(Row(grid, "SHIFT_GUID", selected));
                Ui.Click(page, "bbi_Delete_ItemClick");
                Assert.AreEqual("N", SCHEDULE_LOGIC.GetShiftModel(focused.ToString()).USE_YN);
                // Only the focused shift is retired; the shift that is only selected stays active.
                Assert.AreEqual("Y", SCHEDULE_LOGIC.GetShiftModel(selected.ToString()).USE_YN);

                // 列表里还在、库里已被删掉的班次：删除什么也不做
                Focus(grid, Row(grid, "SHIFT_GUID", gone));
                // Removes the record behind the grid, so the row stays visible but is stale.
                DbHelperSQL.ExecuteSql("DELETE FROM T_SHIFT WHERE SHIFT_GUID=@S", new SqlParameter("@S", gone));
                Ui.Click(page, "bbi_Delete_ItemClick");
                // The success message appears only once, from the first delete, so deleting the
                // stale row reported no success.
                Assert.AreEqual(1, Ui.Messages.Count(m => m == "删除成功！"));
            }
        }

        [Test]
        public void ProjectAndShopEditsAreLoggedUnderTheirOwnTypes()
        {
            Guid cust = new Guid("0c000002-0000-4000-a000-000000000002"), shop = new Guid("05000003-0000-4000-a000-000000000003");
            T_PROJECT p = new T_PROJECT { PROJECT_GUID = Guid.NewGuid(), PROJECT_NAME = "优品家居", PJ_MANAGER_GUID = ZhangWei, BELRONIX_CUST_GUID = cust, USE_YN = "Y" };
            // The project and its shop are saved directly, so the logs hold only the edits made
            // through the page.
            SCHEDULE_LOGIC.AddProject(p);
            SCHEDULE_LOGIC.AddOnlineShop(new T_ONLINE_SHOP { ONLINE_SHOP_GUID = shop, PROJECT_GUID = p.PROJECT_GUID, ONLINE_SHOP_NAME = "优品家居京东专营店", ONLINE_SHOP_TYPE_GUID = Taobao, USE_YN = "Y" });
            U_SCHEDULECONFIG page = SignIn(new U_SCHEDULECONFIG(), ZhangWei, "张伟", "E001");
            page.setManagConSql(OaConnection, CustConnection);
            using (Ui.Host(page))
            {
                GridView projects = Ui.Get<GridView>(page, "gv_Project");
                Focus(projects, Row(projects, "PROJECT_GUID", p.PROJECT_GUID));
                Ui.OnDialog<F_PROJECT_EDIT>(f =>
                {
                    Ui.Get<TextEdit>(f, "txt_ProjectAddress").Text = "上海市";
                    Ui.Invoke(f, "btn_ok_Click");
                });
                // The project is focused again after the modify, before its shop row is looked up.
                Ui.Click(page, "btn_ModifyProject_Click");
                Focus(projects, Row(projects, "PROJECT_GUID", p.PROJECT_GUID));
                GridView shops = Ui.Get<GridView>(page, "gv_Shop");
                Focus(shops, Row(shops, "ONLINE_SHOP_GUID", shop));
                Ui.OnDialog<F_SHOP_EDIT>(f =>
                {
                    Ui.Get<TextEdit>(f, "txt_NICK").Text = "优品";
                    Ui.Invoke(f, "btn_ok_Click");
                });
                Ui.Click(page, "btn_ModifyShop_Click");
                CollectionAssert.Contains(Ui.Messages, "修改成功！");
                // One log row for each edit, each under its own type, PROJECT and ONLINE_SHOP.
                Assert.AreEqual(1, BASE_LOG.GetBaseOperLogList(p.PROJECT_GUID.ToString(), "PROJECT").Tables[0].Rows.Count);
                Assert.AreEqual(1, BASE_LOG.GetBaseOperLogList(shop.ToString(), "ONLINE_SHOP").Tables[0].Rows.Count);

                // 过滤后没有项目行有焦点，新增项目不需要焦点行
                ((DataView)Ui.Get<DevExpress.XtraGrid.GridControl>(page, "gc_Project").DataSource).RowFilter = "PROJECT_NAME = '无此项目'";
                // DoEvents lets the grid apply the filter and update its focus before the button
                // state is read.
                Application.DoEvents();
                // The add-project button stays enabled when no project row has focus.
                Assert.IsTrue(Ui.Get<SimpleButton>(page, "btn_AddProject").Enabled);
            }
        }

        [Test]
        public void UnreachableCustomerDatabaseLeavesTheOaConnection()
        {
            // Only the CUST string is kept for restoring; the OA string is set to the test
            // database.
            string cust = Management.strCONSQL_CUST;
            Management.strCONSQL_OA = OaConnection;
            // Port 1 on the local host with a two-second timeout makes every CUST connection fail
            // quickly.
            Management.strCONSQL_CUST = "Data Source=127.0.0.1,1;Initial Catalog=CUST;User ID=sa;Password=sa;Pooling=false;Connect Timeout=2";
            try
            {
                // Both dialog constructors, in create mode, fail to reach CUST. After each one
                // throws, the shared DbHelperSQL connection string must still point at OA.
                Assert.Catch(() => new F_PROJECT_EDIT(true, null));
                Assert.AreEqual(OaConnection, DbHelperSQL.connectionString);
                Assert.Catch(() => new F_SHOP_EDIT(true, HuacaiCust, new T_ONLINE_SHOP()));
                Assert.AreEqual(OaConnection, DbHelperSQL.connectionString);
            }
            finally
            {
                Management.strCONSQL_CUST = cust;
                // Sets the connection strings of both helpers back to OA for the tests that
                // follow.
                PubConstant.ConnectionString = DbHelperSQL.connectionString = OaConnection;
            }
        }

        [Test]
        public void SwapRequestForTodayIsAccepted()
        {
            // A midnight shift and a late-evening shift, both linked to the project below.
            Guid night = NewShift(0, 1), late = NewShift(22, 23);
            Guid project = NewProject(night, WangFang, LiNa);
            SCHEDULE_LOGIC.AddProjectShiftModel(new T_PROJECT_SHIFT { PROJECT_GUID = project, SHIFT_GUID = late, USE_YN = "Y" });
            // Monday of the current week, so the week contains today: e.g. on a Wednesday, (3+6)%7
            // = 2 days back.
            DateTime monday = DateTime.Today.AddDays(-(((int)DateTime.Today.DayOfWeek + 6) % 7));
            SCHEDULE_LOGIC.AddWeek(project, monday, new List<Guid> { WangFang, LiNa }, ZhangWei);
            U_MYSCHEDULE page = SignIn(new U_MYSCHEDULE(), WangFang, "王芳", "E003");
            using (Ui.Host(page))
            {
                // 今天零点开始的班次，服务器时间已过零点；调班日期从日期框选今天（零点）
                DevExpress.XtraScheduler.SchedulerControl calendar = Ui.Get<DevExpress.XtraScheduler.SchedulerControl>(page, "schedulerControl");
                DevExpress.XtraScheduler.AppointmentStorage shifts = calendar.Storage.Appointments;
                Ui.Get<List<DevExpress.XtraScheduler.Appointment>>(calendar, "selected")
                    .Add(Enumerable.Range(0, shifts.Count).Select(i => shifts[i]).First(a => a.Start == DateTime.Today));
                Ui.OnDialog<F_CHANGE_SHIFT>(f =>
                {
                    Ui.Get<GridLookUpEdit>(f, "glue_REQUEST_SHIFT").EditValue = night.ToString();
                    Ui.Get<DateEdit>(f, "de_ADJU_DATE").DateTime = DateTime.Today;
                    // The swap moves into the 22:00 shift with the colleague, and the request must
                    // be accepted.
                    Ui.Get<GridLookUpEdit>(f, "glue_ADJU_SHIFT").EditValue = late.ToString();
                    Ui.Get<GridLookUpEdit>(f, "glue_ADJU_EMP").EditValue = LiNa.ToString();
                    Ui.Invoke(f, "btn_ok_Click");
                });
                Ui.Click(page, "tsmi_ChangeShift_Click");
                CollectionAssert.Contains(Ui.Messages, "申请成功请等待审核！");
            }
        }
    }
}
