/*
 * Integration tests for the scheduling, employee and logging logic layers, calling them with the
 * same arguments the screens pass and checking the results against a real database. The helpers
 * under the data-preparation region insert fresh projects, shifts and weekly schedule rows with
 * random names or GUIDs, so tests do not collide with each other or with earlier runs sharing the
 * database. Fixed employees, shop types and connection strings come from the statically imported
 * ShiftDatabase class. Most tests create rows, then read them back through the list and model
 * methods to check joins, display texts, filters, soft deletes and transactions.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Globalization;
using System.Linq;
using BASE_LOGIC;
using DBUtility;
using HRLogic;
using NUnit.Framework;
using SCHEDULE;
using static Shift.Tests.ShiftDatabase;

namespace Shift.Tests
{
    /// <summary>
    /// 库层逻辑：按界面调用的方式调用，验证各项工作依赖的规则
    /// </summary>
    [TestFixture]
    public class LogicTests
    {
        /// <summary>
        /// GUID recorded as creator or operator on every row these tests insert; it is fixed once
        /// per test run.
        /// </summary>
        private static readonly Guid User = Guid.NewGuid();

        #region 准备数据

        /// <summary>
        /// Inserts an active project with a random customer GUID, so customer-uniqueness checks
        /// only ever see this one project; the assert requires exactly one affected row.
        /// </summary>
        private static T_PROJECT NewProject(Guid? manager)
        {
            // The six-hex-digit suffix keeps project names distinct across repeated runs against
            // the same database.
            T_PROJECT p = new T_PROJECT { PROJECT_GUID = Guid.NewGuid(), PROJECT_NAME = "项目" + Guid.NewGuid().ToString("N").Substring(0, 6),
                PJ_MANAGER_GUID = manager, BELRONIX_CUST_GUID = Guid.NewGuid(), USE_YN = "Y", CREATE_PERN_GUID = User };
            Assert.AreEqual(1, SCHEDULE_LOGIC.AddProject(p));
            return p;
        }

        /// <summary>
        /// Inserts an active shift and returns its GUID; only the hours carry meaning, because
        /// searches compare time of day only.
        /// </summary>
        private static Guid NewShift(string name, int beginHour, int endHour, string city)
        {
            // Begin and end share one fixed day, so end must be later than begin in every call
            // here.
            T_SHIFT s = new T_SHIFT { SHIFT_GUID = Guid.NewGuid(), SHIFT_NAME = name, BEGIN_TIME = new DateTime(2012, 1, 1, beginHour, 0, 0),
                END_TIME = new DateTime(2012, 1, 1, endHour, 0, 0), CITY_CODE = city, USE_YN = "Y", CREATE_PERN_GUID = User };
            Assert.AreEqual(1, SCHEDULE_LOGIC.AddShift(s));
            return s.SHIFT_GUID;
        }

        /// <summary>
        /// 建一条排班（按周一到周日所在的周），并登记上班员工
        /// </summary>
        private static Guid AddWs(Guid project, Guid shift, DateTime day, int beginHour, int endHour, params Guid[] onDuty)
        {
            // Writes the schedule row with direct SQL, then adds on-duty staff through the same
            // statement builder the edit screen uses.
            Guid ws = Guid.NewGuid();
            // Maps any day back to its Monday: Wednesday gives (3+6)%7=2, two days back; Sunday
            // gives (0+6)%7=6, six days back, so Sunday closes the week rather than opening one.
            DateTime monday = day.Date.AddDays(-(((int)day.DayOfWeek + 6) % 7));
            // Week numbers treat the first full Monday-started week of the year as week 1, and are
            // computed from the Monday, so all seven days of a week get the same number.
            int week = new GregorianCalendar().GetWeekOfYear(monday, CalendarWeekRule.FirstFullWeek, DayOfWeek.Monday);
            // Year and week number come from the Monday, not from the day itself, which keeps a
            // week that spans New Year under a single year.
            DbHelperSQL.ExecuteSql("INSERT INTO T_WORKING_SHIFT(WS_GUID,PROJECT_GUID,SHIFT_GUID,BEING_TIME,END_TIME,WS_YEAR,WEEK_NUM,WEEK_BEGIN_TIME,WEEK_END_TIME,USE_YN) "
                + "VALUES(@WS,@P,@S,@B,@E,@Y,@W,@WB,@WE,'Y')",
                new SqlParameter("@WS", ws), new SqlParameter("@P", project), new SqlParameter("@S", shift),
                new SqlParameter("@B", day.Date.AddHours(beginHour)), new SqlParameter("@E", day.Date.AddHours(endHour)),
                new SqlParameter("@Y", (object)monday.Year), new SqlParameter("@W", (object)week),
                new SqlParameter("@WB", monday), new SqlParameter("@WE", monday.AddDays(6)));
            // With no on-duty employees the list is empty and no staff rows are written.
            SCHEDULE_LOGIC.ExecuteSqlTranList(onDuty.Select(e => SCHEDULE_LOGIC.getInsWsEmpStr(ws, e, User, "Y")).ToList());
            return ws;
        }

        private static DataRow Row(DataSet ds, string column, object value)
        {
            // Compares via ToString so a GUID column matches either a Guid or a string; returns
            // null when no row matches and throws if several do.
            return ds.Tables[0].Rows.Cast<DataRow>().SingleOrDefault(r => r[column].ToString() == value.ToString());
        }

        #endregion

        [Test]
        public void ShiftSearchFiltersByNameTimeAndCityName()
        {
            // Both shift names share this random token, so the name filter returns exactly these
            // two shifts.
            string token = Guid.NewGuid().ToString("N").Substring(0, 8);
            Guid morning = NewShift("早班" + token, 8, 16, "BJ");
            Guid evening = NewShift("晚班" + token, 16, 23, "SH");

            // The name filter matches on a part of the name, since the token is only the tail of
            // each name.
            DataSet ds = SCHEDULE_LOGIC.GetShiftList(new Hashtable { { "SHIFT_NAME", token } });
            Assert.AreEqual(2, ds.Tables[0].Rows.Count);
            // Relies on the list putting the 8:00 shift before the 16:00 one, and on the city code
            // being turned into its city name.
            Assert.AreEqual(morning, (Guid)ds.Tables[0].Rows[0]["SHIFT_GUID"]);
            Assert.AreEqual("北京", ds.Tables[0].Rows[0]["CITY_CODE_STR"]);

            // 时间条件是时间编辑框的文本，只比时刻
            ds = SCHEDULE_LOGIC.GetShiftList(new Hashtable { { "SHIFT_NAME", token }, { "BEGIN_TIME", new DateTime(2020, 5, 6, 12, 0, 0).ToString() } });
            // With noon as the begin-time filter, the shift starting at 16:00 matches and the one
            // starting at 8:00 does not.
            Assert.AreEqual(evening, (Guid)ds.Tables[0].Rows.Cast<DataRow>().Single()["SHIFT_GUID"]);
            // The city condition is the displayed city name, not the stored code.
            ds = SCHEDULE_LOGIC.GetShiftList(new Hashtable { { "SHIFT_NAME", token }, { "CITY_CODE", "上海" } });
            Assert.AreEqual(evening, (Guid)ds.Tables[0].Rows.Cast<DataRow>().Single()["SHIFT_GUID"]);
        }

        [Test]
        public void SoftDeletedShiftLeavesTheListButKeepsItsRecord()
        {
            string name = "删除班" + Guid.NewGuid().ToString("N").Substring(0, 8);
            Guid shift = NewShift(name, 9, 18, "DL");
            T_SHIFT model = SCHEDULE_LOGIC.GetShiftModel(shift.ToString());
            model.USE_YN = "N";
            // Deleting a shift is an update that sets USE_YN to N.
            Assert.AreEqual(1, SCHEDULE_LOGIC.UpdateShift(model));

            // The list hides inactive shifts even when the name matches exactly.
            Assert.AreEqual(0, SCHEDULE_LOGIC.GetShiftList(new Hashtable { { "SHIFT_NAME", name } }).Tables[0].Rows.Count);
            T_SHIFT kept = SCHEDULE_LOGIC.GetShiftModel(shift.ToString());
            Assert.AreEqual("N", kept.USE_YN);
            Assert.AreEqual(User, kept.CREATE_PERN_GUID);
            // The model still returns the full original record, including creator and times.
            Assert.AreEqual(new DateTime(2012, 1, 1, 9, 0, 0), kept.BEGIN_TIME);
        }

        [Test]
        public void SwapRequestMovesThroughColleagueAndApprover()
        {
            T_PROJECT project = NewProject(ZhangWei);
            Guid early = NewShift("早班", 8, 16, "BJ"), late = NewShift("晚班", 16, 23, "BJ");
            // A date three days ahead keeps the schedule in the future, whatever day the test
            // runs.
            DateTime day = DateTime.Today.AddDays(3);
            Guid myWs = AddWs(project.PROJECT_GUID, early, day, 8, 16, WangFang);
            Guid otherWs = AddWs(project.PROJECT_GUID, late, day, 16, 23, LiNa);

            // 日历：只列本人上班的排班
            DataTable mine = SCHEDULE_LOGIC.GetWorkingShiftList(WangFang.ToString()).Tables[0];
            // The calendar source lists schedules by on-duty employee; a new request shows
            // AppStatus 0.
            DataRow apt = mine.Rows.Cast<DataRow>().Single(r => r["WS_GUID"].ToString() == myWs.ToString());
            Assert.AreEqual(project.PROJECT_NAME, apt["PROJECT_NAME"]);
            Assert.AreEqual(0, apt["AppStatus"]);
            // The other schedule on the same day belongs to the colleague only and must not appear
            // for the requester.
            Assert.IsFalse(mine.Rows.Cast<DataRow>().Any(r => r["WS_GUID"].ToString() == otherWs.ToString()));

            // 申请：按班次和日期（申请时间带时刻）找到排班
            DataSet found = SCHEDULE_LOGIC.GetWorkingShiftList(new Hashtable { { "SHIFT_GUID", early.ToString() }, { "BEING_TIME", day.AddHours(15.5).ToString() } });
            // The lookup passes a time of 15:30 on the shift day and still finds the schedule, so
            // only the date part of BEING_TIME is compared.
            Assert.AreEqual(myWs.ToString(), found.Tables[0].Rows[0]["WS_GUID"].ToString());
            // Every status starts as N; ADJU_TYPE TIAO is the swap type, shown in the list as its
            // display name.
            T_ADJU_WS request = new T_ADJU_WS { ADJU_GUID = Guid.NewGuid(), REQUEST_EMP_GUID = WangFang, REQUEST_TIME = day, REQUEST_WS_GUID = myWs,
                ADJU_EMP_GUID = LiNa, ADJU_WS_GUID = otherWs, ADJU_TYPE = "TIAO", REQUEST_REASON = "家里有事",
                ADJU_WS_STUS = "N", ADJU_STUS = "N", APPR_STUS = "N", USE_YN = "Y" };
            Assert.AreEqual(1, SCHEDULE_LOGIC.AddAdjuWs(request));

            // 同事看到未确认的申请，GUID 文本与登录员工一致
            DataRow row = Row(SCHEDULE_LOGIC.GetAdjuWsList(Roles(LiNa)), "ADJU_GUID", request.ADJU_GUID);
            Assert.AreEqual(LiNa.ToString(), row["ADJU_EMP_GUID"].ToString());
            Assert.AreEqual("未确认", row["ADJU_STUS"]);
            Assert.AreEqual("调班", row["ADJU_TYPE"]);
            Assert.AreEqual("晚班", row["ADJU_WS_SHIFT_NAME"]);

            // 同事同意，指定审核人
            T_ADJU_WS model = SCHEDULE_LOGIC.GetAdjuWsModel(request.ADJU_GUID.ToString());
            // The colleague agrees: ADJU_STUS becomes Y and the overall status becomes P, shown as
            // pending review, and the approver is named.
            model.ADJU_STUS = "Y"; model.ADJU_WS_STUS = "P"; model.APPR_PERN_GUID = LiuYang; model.ADJU_REMARK = "同意";
            Assert.AreEqual(1, SCHEDULE_LOGIC.UpdateAdjuWs(model));
            // Seen by the approver, the request awaits approval and shows the approver's name
            // joined from the employee table.
            row = Row(SCHEDULE_LOGIC.GetAdjuWsList(Roles(LiuYang)), "ADJU_GUID", request.ADJU_GUID);
            Assert.AreEqual("未确认", row["APPR_STUS"]);
            Assert.AreEqual("待审核", row["ADJU_WS_STUS"]);
            Assert.AreEqual("刘洋", row["APPR_PERN_EMP_NAME"]);

            // 审核人同意：清空的调换人字段保持原值
            model = SCHEDULE_LOGIC.GetAdjuWsModel(request.ADJU_GUID.ToString());
            // The approval screen sends blank colleague fields; UpdateAdjuWs must keep the stored
            // colleague status, employee and schedule instead of overwriting them with blanks.
            model.ADJU_STUS = ""; model.ADJU_EMP_GUID = Guid.Empty; model.ADJU_WS_GUID = Guid.Empty;
            model.APPR_STUS = "Y"; model.ADJU_WS_STUS = "Y";
            model.APPR_TIME = Convert.ToDateTime(SETCSS.GetSysDate_yyyyMMdd_hhmmss());
            Assert.AreEqual(1, SCHEDULE_LOGIC.UpdateAdjuWs(model));
            T_ADJU_WS done = SCHEDULE_LOGIC.GetAdjuWsModel(request.ADJU_GUID.ToString());
            // The stored colleague and target schedule survive the approval update unchanged.
            Assert.AreEqual(LiNa, done.ADJU_EMP_GUID);
            Assert.AreEqual(otherWs, done.ADJU_WS_GUID);
            Assert.AreEqual("Y", done.ADJU_STUS);
            // The approval time is saved exactly as passed, so it must be a value the column can
            // hold without rounding.
            Assert.AreEqual(model.APPR_TIME, done.APPR_TIME);
            // From the requester's side both the overall status and the approval status read as
            // agreed.
            row = Row(SCHEDULE_LOGIC.GetAdjuWsList(Roles(WangFang)), "ADJU_GUID", request.ADJU_GUID);
            Assert.AreEqual("同意", row["ADJU_WS_STUS"]);
            Assert.AreEqual("同意", row["APPR_STUS"]);
        }

        private static Hashtable Roles(Guid emp)
        {
            // Each role key carries the same employee, so the list is queried as that employee in
            // requester, colleague and approver roles at once.
            return new Hashtable { { "REQUEST_EMP_GUID", emp.ToString() }, { "ADJU_EMP_GUID", emp.ToString() }, { "APPR_PERN_GUID", emp.ToString() } };
        }

        [Test]
        public void LookupsOfMissingRowsReturnEmptyModels()
        {
            // 替班没有调换排班：界面用空的排班 GUID 取项目
            T_WORKING_SHIFT ws = SCHEDULE_LOGIC.GetT_WORKING_SHIFTModel("");
            // An empty schedule GUID yields a model rather than an exception, and its project GUID
            // prints as empty text, as a null nullable Guid does.
            Assert.AreEqual("", ws.PROJECT_GUID.ToString());
            Assert.AreEqual(DateTime.MinValue, BASE.Logic.SCHEDULE_LOGIC.GetT_WORKING_SHIFTModel(Guid.NewGuid().ToString()).BEING_TIME);
            // A null project yields an empty table, not an exception.
            Assert.AreEqual(0, SCHEDULE_LOGIC.GetProjectShiftList(null).Tables[0].Rows.Count);
            // An unknown employee yields a model with a null name.
            Assert.IsNull(EMP_LOGIC.GetModel(Guid.NewGuid().ToString()).EMP_NAME);
            Assert.AreEqual("刘洋", EMP_LOGIC.GetModel(LiuYang.ToString()).EMP_NAME);
        }

        [Test]
        public void ChatNoNameIsUniquePerShopTypeUntilDeleted()
        {
            // A fresh shop GUID keeps the shop's chat-number list limited to this test's rows.
            Guid shop = Guid.NewGuid();
            string name = "客服" + Guid.NewGuid().ToString("N").Substring(0, 6);
            T_CHAT_NO chat = new T_CHAT_NO { CHAT_NO_GUID = Guid.NewGuid(), SOUR_GUID = Taobao, CHAT_NO = name, REMARK = "白班", CREATE_PERN_GUID = User, USE_YN = "Y" };
            Assert.AreEqual(1, SCHEDULE_LOGIC.AddChatNo(chat));
            Assert.AreEqual(1, SCHEDULE_LOGIC.AddOnlineShopChat(new T_ONLINE_SHOP_CHAT { ONLINE_SHOP_GUID = shop, CHAT_NO_GUID = chat.CHAT_NO_GUID.ToString(), USE_YN = "Y" }));

            // An empty exclusion GUID checks the name against all active chat numbers of that shop
            // type.
            Assert.IsTrue(SCHEDULE_LOGIC.ExistsChatNo(Taobao.ToString(), string.Empty, name));
            // Excluding the record's own GUID makes an unchanged name not count as a duplicate
            // when editing.
            Assert.IsFalse(SCHEDULE_LOGIC.ExistsChatNo(Taobao.ToString(), chat.CHAT_NO_GUID.ToString(), name));
            // Uniqueness is per shop type; the same name under another type is free.
            Assert.IsFalse(SCHEDULE_LOGIC.ExistsChatNo(Tmall.ToString(), string.Empty, name));
            Assert.AreEqual(name, SCHEDULE_LOGIC.GetShopChatNoList(shop.ToString()).Tables[0].Rows[0]["CHAT_NO"]);

            // The test expects this to unlink the chat number from the shop and to free its name
            // again.
            Assert.That(SCHEDULE_LOGIC.DeleteShopChatNo(shop.ToString(), chat.CHAT_NO_GUID.ToString()), Is.GreaterThan(0));
            Assert.AreEqual(0, SCHEDULE_LOGIC.GetShopChatNoList(shop.ToString()).Tables[0].Rows.Count);
            Assert.IsFalse(SCHEDULE_LOGIC.ExistsChatNo(Taobao.ToString(), string.Empty, name));
        }

        [Test]
        public void WeekListPagesOneRowPerProjectWeek()
        {
            T_PROJECT project = NewProject(ZhangWei);
            Guid shift = NewShift("早班", 8, 16, "BJ");
            // This date is a Monday, so the first two schedules fall in one week and the next two
            // each start a later week.
            DateTime monday = new DateTime(2031, 3, 3);
            Guid first = AddWs(project.PROJECT_GUID, shift, monday, 8, 16);
            Guid second = AddWs(project.PROJECT_GUID, shift, monday.AddDays(1), 8, 16);
            // Four schedules over three weeks give three project-week rows.
            AddWs(project.PROJECT_GUID, shift, monday.AddDays(7), 8, 16);
            AddWs(project.PROJECT_GUID, shift, monday.AddDays(14), 8, 16);
            string p = project.PROJECT_GUID.ToString();
            int rows, pages;

            DataSet ds = SCHEDULE_LOGIC.WSWKGetListPage("", "", p, 1, 2, out rows, out pages);
            // Three rows at page size 2 give 2 pages: two rows on page 1, one row on page 2.
            Assert.AreEqual(3, rows);
            Assert.AreEqual(2, pages);
            // The page rows are in the second table, and the latest week comes first.
            Assert.AreEqual("2031-03-17", ds.Tables[1].Rows[0]["WEEK_BEGIN_TIME"]);
            ds = SCHEDULE_LOGIC.WSWKGetListPage("", "", p, 2, 2, out rows, out pages);
            DataRow week = ds.Tables[1].Rows.Cast<DataRow>().Single();
            // The earliest week lands alone on page 2; its date text joins Monday and Sunday with
            // a tilde.
            Assert.AreEqual("2031-03-03~2031-03-09", week["date"]);
            Assert.AreEqual(project.PROJECT_NAME, week["PROJECT_NAME"]);
            // Schedule GUIDs of one week are quoted and comma-joined, ready for an IN list.
            Assert.AreEqual("'" + first + "','" + second + "'", week["WS_GUID_STR"]);

            // A very large page size with year and week filters still returns just the matching
            // week.
            ds = SCHEDULE_LOGIC.WSWKGetListPage("2031", week["WEEK_NUM"].ToString(), p, 1, int.MaxValue / 2, out rows, out pages);
            Assert.AreEqual(1, rows);
            // An unknown project gives zero rows and an empty page table, not an error.
            ds = SCHEDULE_LOGIC.WSWKGetListPage("", "", Guid.NewGuid().ToString(), 1, 50, out rows, out pages);
            Assert.AreEqual(0, rows);
            Assert.AreEqual(0, ds.Tables[1].Rows.Count);
        }

        [Test]
        public void WeekIsEditableUntilTheDayAfterItEnds()
        {
            T_PROJECT project = NewProject(ZhangWei);
            Guid shift = NewShift("早班", 8, 16, "BJ");
            // Today's week always passes the edit condition below.
            AddWs(project.PROJECT_GUID, shift, DateTime.Today, 8, 16);
            // Ten days back, the week's Sunday is at most four days before today, and one day
            // after that is still before now, so this week fails the condition.
            AddWs(project.PROJECT_GUID, shift, DateTime.Today.AddDays(-10), 8, 16);
            int rows, pages;
            DataTable weeks = SCHEDULE_LOGIC.WSWKGetListPage("", "", project.PROJECT_GUID.ToString(), 1, 50, out rows, out pages).Tables[1];
            Assert.AreEqual(2, rows);

            // 与 U_SCHEDULES 修改按钮相同的条件
            Func<DataRow, int> editable = r => SCHEDULE_LOGIC.WSWeekGetList(string.Format(" PROJECT_GUID='{0}' and WEEK_BEGIN_TIME='{1}' and WEEK_END_TIME='{2}' and dateadd(day,1,'{2}')>=getdate()",
                r["PROJECT_GUID"], r["WEEK_BEGIN_TIME"], r["WEEK_END_TIME"])).Tables[0].Rows.Count;
            // Rows come latest week first, so row 0 is the current week and row 1 the older one.
            Assert.AreEqual(1, editable(weeks.Rows[0]));
            Assert.AreEqual(0, editable(weeks.Rows[1]));

            // 只有该项目的项目经理可以修改
            string manager = " PROJECT_GUID='{0}' and PJ_MANAGER_GUID='{1}'";
            // The manager check is a plain row count over the project and manager GUIDs.
            Assert.AreEqual(1, SCHEDULE_LOGIC.GetProjectStrList(string.Format(manager, project.PROJECT_GUID, ZhangWei)).Tables[0].Rows.Count);
            Assert.AreEqual(0, SCHEDULE_LOGIC.GetProjectStrList(string.Format(manager, project.PROJECT_GUID, WangFang)).Tables[0].Rows.Count);
        }

        [Test]
        public void WeekEditRewritesStaffAndChatNumbersInOneTransaction()
        {
            T_PROJECT project = NewProject(ZhangWei);
            Guid shift = NewShift("早班", 8, 16, "BJ");
            foreach (Guid emp in new[] { WangFang, LiNa })
            {
                // Both employees join the project; the one not put on duty becomes a rest row
                // below.
                SCHEDULE_LOGIC.AddProjectEmp(new T_PROJECT_EMP { PROJECT_GUID = project.PROJECT_GUID, EMP_GUID = emp, CREATE_PERN_GUID = User, USE_YN = "Y" });
            }
            // The schedule starts with the second employee on duty, so the edit must replace that
            // staff row.
            Guid ws = AddWs(project.PROJECT_GUID, shift, new DateTime(2031, 5, 6), 8, 16, LiNa);
            Guid shop = Guid.NewGuid(), chat = Guid.NewGuid();
            SCHEDULE_LOGIC.AddChatNo(new T_CHAT_NO { CHAT_NO_GUID = chat, SOUR_GUID = Taobao, CHAT_NO = "小芳", USE_YN = "Y" });
            // Quoted GUID text as used inside the IN clauses of the join queries.
            string inList = "'" + ws + "'";

            // F_SCHEDULE_UPDATE 确定按钮拼出的语句
            List<string> sql = new List<string>();
            // Statements are collected first and run together; order matters, as staff and chat
            // links are deleted before being inserted again.
            sql.Add(SCHEDULE_LOGIC.getUpdWsStr(ws, new DateTime(2031, 5, 6, 9, 0, 0), new DateTime(2031, 5, 6, 17, 30, 0), "改为九点", User));
            // Removes all existing staff rows of the schedule, on duty or resting.
            sql.Add(SCHEDULE_LOGIC.getWsEmpDelStr(ws));
            sql.Add(SCHEDULE_LOGIC.getInsWsEmpStr(ws, WangFang, User, "Y"));
            // Lists project employees outside the quoted on-duty list; each is added with flag N,
            // meaning resting.
            foreach (DataRow rest in SCHEDULE_LOGIC.WSEmpRest(project.PROJECT_GUID, "'" + WangFang + "'").Tables[0].Rows)
            {
                sql.Add(SCHEDULE_LOGIC.getInsWsEmpStr(ws, (Guid)rest["EMP_GUID"], User, "N"));
            }
            // Old chat assignments go before the new one is added, so a rerun of the edit does not
            // duplicate them.
            sql.Add(SCHEDULE_LOGIC.getWsEmpChatDelStr(ws));
            sql.Add(SCHEDULE_LOGIC.AddEmpChat(ws, WangFang, chat, User, shop));
            Assert.That(SCHEDULE_LOGIC.ExecuteSqlTranList(sql), Is.GreaterThan(0));

            // The detail join shows on-duty and resting names, the weekday name of the date, the
            // new remark and the end time as HH:mm.
            DataRow detail = SCHEDULE_LOGIC.WSGetJoinList(" and w.WS_GUID in(" + inList + ")").Tables[0].Rows[0];
            Assert.AreEqual("王芳", detail["PNAME"]);
            Assert.AreEqual("李娜", detail["Rest"]);
            Assert.AreEqual("星期二", detail["strwk"]);
            Assert.AreEqual("改为九点", detail["REAMRK"]);
            Assert.AreEqual("17:30", detail["END_TIME"]);
            DataRow edit = SCHEDULE_LOGIC.WSGetJoinList2(" and w.WS_GUID in(" + inList + ")").Tables[0].Rows[0];
            // The edit join returns on-duty employees as a quoted GUID list for preselecting them.
            Assert.AreEqual("'" + WangFang + "'", edit["vshopnames"]);
            DataRow chats = SCHEDULE_LOGIC.WSEmpChatGetJoinList("  WS_GUID in(" + inList + ")").Tables[0].Rows[0];
            Assert.AreEqual(shop.ToString(), chats["ONLINE_SHOP_GUID"]);
            Assert.AreEqual("王芳挂小芳", chats["spname"]);
            Assert.AreEqual("'" + WangFang + "','" + chat + "'", chats["spguid"]);
            string where = "e.EMP_GUID='" + WangFang + "' and c.CHAT_NO_GUID='" + chat + "' or e.EMP_GUID='" + LiNa + "' and c.CHAT_NO_GUID='" + chat + "'";
            // The chat number is shared by both employees in this check, so the OR condition
            // matches two rows.
            Assert.AreEqual(2, SCHEDULE_LOGIC.NoGetJoinList(where).Tables[0].Rows.Count);

            // 一条出错则全部回滚
            sql = new List<string> { SCHEDULE_LOGIC.getUpdWsStr(ws, new DateTime(2031, 5, 6, 10, 0, 0), new DateTime(2031, 5, 6, 18, 0, 0), "回滚", User),
                "INSERT INTO T_NO_SUCH_TABLE VALUES(1)" };
            // The second statement fails, so ExecuteSqlTranList throws and rolls back the whole
            // list.
            Assert.Catch(() => SCHEDULE_LOGIC.ExecuteSqlTranList(sql));
            // The remark from the rolled-back update is absent; the earlier edit remains.
            Assert.AreEqual("改为九点", SCHEDULE_LOGIC.WSGetJoinList(" and w.WS_GUID in(" + inList + ")").Tables[0].Rows[0]["REAMRK"]);
        }

        [Test]
        public void ProjectPerCustomerAndSoftDelete()
        {
            T_PROJECT project = NewProject(ZhangWei);
            // NewProject gave this project a fresh customer GUID, so only it can make the check
            // true.
            string cust = project.BELRONIX_CUST_GUID.ToString();
            Assert.IsTrue(SCHEDULE_LOGIC.ExistCustGuid(cust, ""));
            // Excluding the project's own GUID lets it keep its customer when edited.
            Assert.IsFalse(SCHEDULE_LOGIC.ExistCustGuid(cust, project.PROJECT_GUID.ToString()));
            DataRow row = Row(SCHEDULE_LOGIC.GetProjectList(new Hashtable()), "PROJECT_GUID", project.PROJECT_GUID);
            Assert.AreEqual(project.PROJECT_GUID, (Guid)row["PROJECT_GUID"]);
            Assert.AreEqual(project.BELRONIX_CUST_GUID, (Guid)row["BELRONIX_CUST_GUID"]);
            Assert.AreEqual("张伟", row["PJ_MANAGER_NAME"]);

            // 修改时清空的经理写成 NULL；删除为 USE_YN='N'
            T_PROJECT model = SCHEDULE_LOGIC.GetProjectModel(project.PROJECT_GUID.ToString());
            // A cleared manager is stored as NULL, not as an empty GUID.
            model.PJ_MANAGER_GUID = null;
            model.USE_YN = "N";
            model.MODIFY_PERN_GUID = User;
            Assert.AreEqual(1, SCHEDULE_LOGIC.UpdateProject(model));
            // The soft-deleted project leaves the list and stops holding its customer.
            Assert.IsNull(Row(SCHEDULE_LOGIC.GetProjectList(new Hashtable()), "PROJECT_GUID", project.PROJECT_GUID));
            Assert.IsFalse(SCHEDULE_LOGIC.ExistCustGuid(cust, ""));
            Assert.IsNull(SCHEDULE_LOGIC.GetProjectModel(project.PROJECT_GUID.ToString()).PJ_MANAGER_GUID);

            // 项目下拉可以插入空 GUID 行
            DataTable list = SCHEDULE_LOGIC.proGetPartList(" USE_YN='Y'").Tables[0];
            // No assertion: this passes as long as the returned table accepts a row whose
            // PROJECT_GUID holds empty-GUID text at position 0.
            DataRow blank = list.NewRow();
            blank["PROJECT_GUID"] = Guid.Empty.ToString();
            list.Rows.InsertAt(blank, 0);
        }

        [Test]
        public void ProjectShiftsAndEmployeesLinkAndUnlink()
        {
            T_PROJECT project = NewProject(ZhangWei);
            string p = project.PROJECT_GUID.ToString();
            Guid shift = NewShift("中班", 12, 20, "BJ");
            // Links one shift and one employee, then checks them by GUID text and removes both.
            SCHEDULE_LOGIC.AddProjectShiftModel(new T_PROJECT_SHIFT { PROJECT_GUID = project.PROJECT_GUID, SHIFT_GUID = shift, CREATE_PERN_GUID = User, USE_YN = "Y" });
            SCHEDULE_LOGIC.AddProjectEmp(new T_PROJECT_EMP { PROJECT_GUID = project.PROJECT_GUID, EMP_GUID = WangFang, CREATE_PERN_GUID = User, USE_YN = "Y" });

            // 选取班次时按 GUID 文本比较已有班次
            Assert.AreEqual(shift.ToString(), SCHEDULE_LOGIC.GetProjectShiftList(p).Tables[0].Rows[0]["SHIFT_GUID"].ToString());
            DataRow emp = SCHEDULE_LOGIC.GetProjectEmlList(p).Tables[0].Rows[0];
            Assert.AreEqual(WangFang.ToString(), emp["EMP_GUID"].ToString());
            Assert.AreEqual("客服部", emp["DEPT_NAME"]);

            // Unlinking takes the project and item GUIDs as text; afterwards both lists are empty.
            SCHEDULE_LOGIC.DeleteProjectShift(p, shift.ToString());
            SCHEDULE_LOGIC.DeleteProjectEmp(p, WangFang.ToString());
            Assert.AreEqual(0, SCHEDULE_LOGIC.GetProjectShiftList(p).Tables[0].Rows.Count);
            Assert.AreEqual(0, SCHEDULE_LOGIC.GetProjectEmlList(p).Tables[0].Rows.Count);
        }

        [Test]
        public void ShopComesFromCustomerDatabaseAndJoinsProjectOnce()
        {
            DataTable custs, shops;
            // Points the static helper at the customer database; every DbHelperSQL call shares
            // this setting until it is restored.
            DbHelperSQL.connectionString = CustConnection;
            try
            {
                custs = SCHEDULE_LOGIC.GetCustList(" GENE_OPER_YN='Y' AND USE_YN='Y'").Tables[0];
                shops = SCHEDULE_LOGIC.GetOnlineShopList(string.Format(" BELRONIX_CUST_GUID='{0}' AND USE_YN='Y'", HuacaiCust)).Tables[0];
            }
            finally
            {
                // Restored in finally, so a failing query cannot leave later tests on the customer
                // database.
                DbHelperSQL.connectionString = OaConnection;
            }
            // Counts depend on the fixture data in the customer database: two customers, and two
            // shops for the chosen one.
            Assert.AreEqual(2, custs.Rows.Count);
            Assert.IsTrue(custs.Rows.Cast<DataRow>().Any(r => (Guid)r["BELRONIX_CUST_GUID"] == HuacaiCust));
            Assert.AreEqual(2, shops.Rows.Count);
            DataRow picked = shops.Rows.Cast<DataRow>().Single(r => r["REAMRK"].ToString() == "老店");

            T_PROJECT project = NewProject(ZhangWei);
            T_ONLINE_SHOP shop = new T_ONLINE_SHOP { ONLINE_SHOP_GUID = Guid.NewGuid(), ONLINE_SHOP_NAME = picked["ONLINE_SHOP_NAME"].ToString(),
                PROJECT_GUID = project.PROJECT_GUID, ONLINE_SHOP_TYPE_GUID = Taobao, NICK = picked["NICK"].ToString(), REMARK = "老店", USE_YN = "Y", CREATE_PERN_GUID = User };
            // ExistOnlineShop returns a count, 0 before and 1 after the insert.
            Assert.AreEqual(0, SCHEDULE_LOGIC.ExistOnlineShop(shop.ONLINE_SHOP_GUID));
            Assert.AreEqual(1, SCHEDULE_LOGIC.AddOnlineShop(shop));
            Assert.AreEqual(1, SCHEDULE_LOGIC.ExistOnlineShop(shop.ONLINE_SHOP_GUID));

            DataRow row = SCHEDULE_LOGIC.GetOnlineShopList(new Hashtable { { "PROJECT_GUID", project.PROJECT_GUID.ToString() } }).Tables[0].Rows[0];
            Assert.AreEqual(Taobao, (Guid)row["ONLINE_SHOP_TYPE_GUID"]);
            Assert.AreEqual(shop.ONLINE_SHOP_GUID, (Guid)row["ONLINE_SHOP_GUID"]);
            Assert.AreEqual("淘宝", row["ONLINE_SHOP_TYPE_NAME"]);
            Assert.AreEqual("老店", row["REAMRK"]);

            T_ONLINE_SHOP model = SCHEDULE_LOGIC.GetOnlineShopModel(shop.ONLINE_SHOP_GUID.ToString());
            model.USE_YN = "N";
            // Soft delete again: the project's shop list drops the shop, while the part list below
            // still returns the row with USE_YN N.
            Assert.AreEqual(1, SCHEDULE_LOGIC.UpdateOnlineShop(model));
            Assert.AreEqual(0, SCHEDULE_LOGIC.GetOnlineShopList(new Hashtable { { "PROJECT_GUID", project.PROJECT_GUID.ToString() } }).Tables[0].Rows.Count);
            Assert.AreEqual("N", SCHEDULE_LOGIC.shopGetPartList(string.Format(" PROJECT_GUID='{0}'", project.PROJECT_GUID)).Tables[0].Rows[0]["USE_YN"]);
        }

        /// <summary>
        /// Week 1 starts on the first Monday of the year; with New Year on a Saturday that is
        /// January 3, and 3 plus 4 weeks of 7 days gives January 31.
        /// </summary>
        [Test]
        public void WeekStartingOnTheLastDayOfAMonth()
        {
            // 2022 年 1 月 1 日是星期六，第 5 周从 1 月 31 日（月末）开始
            Assert.AreEqual(new DateTime(2022, 1, 31), Management.GetWeekTime(2022, 5));
        }

        [Test]
        public void SundayBelongsToItsOwnWeek()
        {
            // GetRiQi maps a date to the Sunday ending its week: a Sunday maps to itself, and the
            // Wednesday before maps forward to it.
            Assert.AreEqual(new DateTime(2024, 3, 10), Management.GetRiQi(new DateTime(2024, 3, 10)));
            Assert.AreEqual(new DateTime(2024, 3, 10), Management.GetRiQi(new DateTime(2024, 3, 6)));
        }

        [Test]
        public void OperationLogRecordsOnlyChangedFields()
        {
            string source = Guid.NewGuid().ToString();
            // Each entry holds an old value under its field name; new values are set later through
            // the name indexer.
            LogList logs = new LogList();
            logs.Add(new LogStruct("班次名称", "早班"));
            logs.Add(new LogStruct("备注", "旧"));
            // Setting the same value as before must not count as a change.
            logs["班次名称"].NewValue = "早班";
            logs["备注"].NewValue = "新";
            // Only changed entries add text, so the summary names the remark field and not the
            // shift name.
            string changes = string.Concat(logs.Cast<LogStruct>().Where(l => l.IsValueChanged()).Select(l => l.GetLogStr()));
            StringAssert.Contains("备注", changes);
            StringAssert.DoesNotContain("班次名称", changes);

            // Two logs share one source code but differ in type; the query must filter by both.
            BASE_LOG.WriteBaseLog(new T_ALL_OPER_LOG { LOG_GUID = Guid.NewGuid(), SOUR_CODE = source, OPER_TYPE = "SHIFT", OPER_PERN_GUID = User, OPER_CONTENT = "修改班次:" + changes });
            BASE_LOG.WriteBaseLog(new T_ALL_OPER_LOG { LOG_GUID = Guid.NewGuid(), SOUR_CODE = source, OPER_TYPE = "PROJECT", OPER_PERN_GUID = User, OPER_CONTENT = "其他" });
            // Filtering by source and type leaves just the shift log, with its content stored
            // unchanged.
            DataTable list = BASE_LOG.GetBaseOperLogList(source, "SHIFT").Tables[0];
            Assert.AreEqual("修改班次:" + changes, list.Rows.Cast<DataRow>().Single()["OPER_CONTENT"]);
        }
    }
}
