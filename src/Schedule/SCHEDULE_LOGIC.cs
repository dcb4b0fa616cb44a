/*
 * Static data access for the scheduling screens. Each public method builds one SQL statement or a
 * small batch, runs it through DbHelperSQL, and then returns the DataSet, maps its first row onto
 * an entity, or reshapes the rows into new tables for the grids. Parameterized methods turn text
 * keys into GUIDs with ToGuid and nulls into DBNull with P, while methods taking strWhere insert
 * caller-written SQL text directly. Weekly scheduling is split between AddWeek, which writes a
 * whole week in one transaction, and the get...Str builders, whose statements the caller collects
 * and passes to ExecuteSqlTranList. The grouped listings produce the quoted GUID strings, in the
 * 'g1','g2' and 'emp','chat'. forms, that the selection forms consume.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Globalization;
using System.Linq;
using System.Text;
using DBUtility;

namespace SCHEDULE
{
    /// <summary>
    /// 排班模块的业务逻辑（OA 库；GetCustList 和 GetOnlineShopList(string) 在调用方切到客户库时使用）
    /// </summary>
    public class SCHEDULE_LOGIC
    {
        #region 公共方法

        /// <summary>
        /// Every parameter goes through here. A null value, including an empty Nullable, is sent as
        /// DBNull.Value so the column receives SQL NULL.
        /// </summary>
        private static SqlParameter P(string name, object value)
        {
            return new SqlParameter(name, value ?? DBNull.Value);
        }

        /// <summary>
        /// 文本转 GUID，不是合法 GUID 时返回 Guid.Empty（查不到任何记录）
        /// </summary>
        private static Guid ToGuid(string guid)
        {
            Guid g;
            // Surrounding spaces and then single quotes are removed first, so a quoted value taken
            // from a GUID list still parses. Null or unparsable text yields Guid.Empty.
            return Guid.TryParse(guid == null ? string.Empty : guid.Trim().Trim('\''), out g) ? g : Guid.Empty;
        }

        private static string Where(string strWhere)
        {
            // A null or whitespace condition adds nothing. Otherwise the caller's text follows
            // WHERE unchanged, so it must be a complete condition without the keyword.
            return (strWhere == null || strWhere.Trim() == string.Empty) ? string.Empty : " WHERE " + strWhere;
        }

        private static Guid? GuidOrNull(object value)
        {
            // Direct cast, so a non-null value must already be a Guid, which is how SqlClient
            // returns uniqueidentifier columns.
            return value == null || value == DBNull.Value ? (Guid?)null : (Guid)value;
        }

        private static DateTime? DateOrNull(object value)
        {
            // Convert.ToDateTime accepts a DateTime or parsable text, and DBNull becomes null.
            return value == null || value == DBNull.Value ? (DateTime?)null : Convert.ToDateTime(value);
        }

        private static string Str(object value)
        {
            // Returns null for DBNull rather than an empty string, so model text fields can be
            // null.
            return value == null || value == DBNull.Value ? null : value.ToString();
        }

        /// <summary>
        /// 把 GUID 列换成小写文本列（给界面按文本比较、插入空行用）
        /// </summary>
        private static void GuidToText(DataTable dt, string column)
        {
            // The column's position is recorded so the replacement text column can be put back in
            // the same place after the original is removed.
            int ordinal = dt.Columns[column].Ordinal;
            DataColumn text = dt.Columns.Add(column + "_TEXT", typeof(string));
            foreach (DataRow row in dt.Rows)
            {
                // Guid.ToString writes the lowercase hyphenated form. DBNull is kept, so empty
                // keys stay empty.
                row[text] = row[column] == DBNull.Value ? (object)DBNull.Value : row[column].ToString();
            }
            dt.Columns.Remove(column);
            // Renaming only after Remove avoids a duplicate column name. Callers see the same
            // column name, now typed as string.
            text.ColumnName = column;
            text.SetOrdinal(ordinal);
        }

        /// <summary>
        /// 状态码显示为文字：N 未确认，Y 同意，J 拒绝，P 待审核
        /// </summary>
        private static string StatusText(object code)
        {
            // Unknown codes pass through unchanged and a null code becomes an empty string, so the
            // grid never receives null from here.
            switch (Str(code) ?? string.Empty)
            {
                case "N": return "未确认";
                case "Y": return "同意";
                case "J": return "拒绝";
                case "P": return "待审核";
                default: return Str(code) ?? string.Empty;
            }
        }

        /// <summary>
        /// Indexed by (int)DayOfWeek, which counts Sunday as 0, so the array starts with Sunday.
        /// </summary>
        private static readonly string[] WeekNames = { "星期日", "星期一", "星期二", "星期三", "星期四", "星期五", "星期六" };

        private static string SqlDate(DateTime time)
        {
            // Invariant culture keeps the separators fixed regardless of the user's regional
            // settings, because the text is embedded as a SQL literal.
            return time.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture);
        }

        #endregion

        #region 调班替班

        /// <summary>
        /// 按班次和日期找当天的排班（BEING_TIME 可带时刻，只按日期比较）
        /// </summary>
        public static DataSet GetWorkingShiftList(Hashtable condition)
        {
            // The time of day is dropped. A BEING_TIME of 14:30 gives a window from that day's
            // midnight up to, but not including, the next midnight.
            DateTime day = Convert.ToDateTime(condition["BEING_TIME"]).Date;
            string sql = "SELECT WS_GUID,PROJECT_GUID,SHIFT_GUID,BEING_TIME,END_TIME FROM T_WORKING_SHIFT "
                + "WHERE USE_YN='Y' AND SHIFT_GUID=@SHIFT_GUID AND BEING_TIME>=@DAY AND BEING_TIME<@NEXT_DAY ORDER BY BEING_TIME";
            // SHIFT_GUID comes from the condition as text and is parsed by ToGuid.
            return DbHelperSQL.Query(sql,
                P("@SHIFT_GUID", ToGuid(Str(condition["SHIFT_GUID"]))),
                P("@DAY", day),
                P("@NEXT_DAY", day.AddDays(1)));
        }

        /// <summary>
        /// 员工自己上班的排班，供日历显示
        /// </summary>
        public static DataSet GetWorkingShiftList(string empGuid)
        {
            // Only active shifts on which the employee is on duty are returned. The inner joins
            // drop any shift whose shift type or project row is missing.
            string sql = "SELECT w.WS_GUID,w.BEING_TIME,w.END_TIME,w.PROJECT_GUID,p.PROJECT_NAME,s.SHIFT_NAME "
                + "FROM T_WS_EMP we INNER JOIN T_WORKING_SHIFT w ON w.WS_GUID=we.WS_GUID "
                + "INNER JOIN T_SHIFT s ON s.SHIFT_GUID=w.SHIFT_GUID "
                + "INNER JOIN T_PROJECT p ON p.PROJECT_GUID=w.PROJECT_GUID "
                + "WHERE we.EMP_GUID=@EMP_GUID AND we.ON_DUTY_YN='Y' AND w.USE_YN='Y' ORDER BY w.BEING_TIME";
            DataSet ds = DbHelperSQL.Query(sql, P("@EMP_GUID", ToGuid(empGuid)));
            DataTable dt = ds.Tables[0];
            // 日历的描述保存排班 GUID 文本；状态、类型都是普通
            GuidToText(dt, "WS_GUID");
            // DefaultValue covers rows added later. The loop sets the rows already loaded, because
            // a default set after the column is added does not fill existing rows.
            dt.Columns.Add("AppStatus", typeof(int)).DefaultValue = 0;
            dt.Columns.Add("AppType", typeof(int)).DefaultValue = 0;
            foreach (DataRow row in dt.Rows)
            {
                row["AppStatus"] = 0;
                row["AppType"] = 0;
            }
            return ds;
        }

        public static int AddAdjuWs(T_ADJU_WS model)
        {
            string sql = "INSERT INTO T_ADJU_WS(ADJU_GUID,ADJU_TYPE,REQUEST_EMP_GUID,REQUEST_TIME,REQUEST_WS_GUID,REQUEST_REASON,"
                + "ADJU_EMP_GUID,ADJU_WS_GUID,ADJU_STUS,ADJU_REMARK,APPR_PERN_GUID,APPR_TIME,APPR_STUS,APPR_REMARK,ADJU_WS_STUS,USE_YN) "
                + "VALUES(@ADJU_GUID,@ADJU_TYPE,@REQUEST_EMP_GUID,@REQUEST_TIME,@REQUEST_WS_GUID,@REQUEST_REASON,"
                + "@ADJU_EMP_GUID,@ADJU_WS_GUID,@ADJU_STUS,@ADJU_REMARK,@APPR_PERN_GUID,@APPR_TIME,@APPR_STUS,@APPR_REMARK,@ADJU_WS_STUS,@USE_YN)";
            // Every column is written, so model fields left null become NULL in the new row.
            return DbHelperSQL.ExecuteSql(sql,
                P("@ADJU_GUID", model.ADJU_GUID), P("@ADJU_TYPE", model.ADJU_TYPE),
                P("@REQUEST_EMP_GUID", model.REQUEST_EMP_GUID), P("@REQUEST_TIME", model.REQUEST_TIME),
                P("@REQUEST_WS_GUID", model.REQUEST_WS_GUID), P("@REQUEST_REASON", model.REQUEST_REASON),
                P("@ADJU_EMP_GUID", model.ADJU_EMP_GUID), P("@ADJU_WS_GUID", model.ADJU_WS_GUID),
                P("@ADJU_STUS", model.ADJU_STUS), P("@ADJU_REMARK", model.ADJU_REMARK),
                P("@APPR_PERN_GUID", model.APPR_PERN_GUID), P("@APPR_TIME", model.APPR_TIME),
                P("@APPR_STUS", model.APPR_STUS), P("@APPR_REMARK", model.APPR_REMARK),
                P("@ADJU_WS_STUS", model.ADJU_WS_STUS), P("@USE_YN", model.USE_YN));
        }

        /// <summary>
        /// 按 ADJU_GUID 更新有值的字段：GUID 为空或 Guid.Empty、文字为空的字段保持原值
        /// （审核人审核时清空调换人字段，表示不改动同事的确认）
        /// </summary>
        public static int UpdateAdjuWs(T_ADJU_WS model)
        {
            // No field can be set back to NULL or empty through this method. An empty value only
            // means "leave unchanged".
            List<string> sets = new List<string>();
            List<SqlParameter> ps = new List<SqlParameter>();
            // These two helpers add a SET clause and its parameter only for a usable value: a GUID
            // must be non-null and different from Guid.Empty, and text must be non-empty.
            Action<string, Guid?> guid = (name, value) =>
            {
                if (value.HasValue && value.Value != Guid.Empty) { sets.Add(name + "=@" + name); ps.Add(P("@" + name, value.Value)); }
            };
            Action<string, string> text = (name, value) =>
            {
                if (!string.IsNullOrEmpty(value)) { sets.Add(name + "=@" + name); ps.Add(P("@" + name, value)); }
            };
            text("ADJU_TYPE", model.ADJU_TYPE);
            guid("REQUEST_EMP_GUID", model.REQUEST_EMP_GUID);
            // DateTime.MinValue counts as unset. GetAdjuWsModel loads a NULL REQUEST_TIME as
            // MinValue, so a loaded model saved back leaves the column alone.
            if (model.REQUEST_TIME > DateTime.MinValue) { sets.Add("REQUEST_TIME=@REQUEST_TIME"); ps.Add(P("@REQUEST_TIME", model.REQUEST_TIME)); }
            guid("REQUEST_WS_GUID", model.REQUEST_WS_GUID);
            text("REQUEST_REASON", model.REQUEST_REASON);
            guid("ADJU_EMP_GUID", model.ADJU_EMP_GUID);
            guid("ADJU_WS_GUID", model.ADJU_WS_GUID);
            text("ADJU_STUS", model.ADJU_STUS);
            text("ADJU_REMARK", model.ADJU_REMARK);
            guid("APPR_PERN_GUID", model.APPR_PERN_GUID);
            if (model.APPR_TIME.HasValue) { sets.Add("APPR_TIME=@APPR_TIME"); ps.Add(P("@APPR_TIME", model.APPR_TIME.Value)); }
            text("APPR_STUS", model.APPR_STUS);
            text("APPR_REMARK", model.APPR_REMARK);
            text("ADJU_WS_STUS", model.ADJU_WS_STUS);
            text("USE_YN", model.USE_YN);
            // With nothing to set, no statement runs and 0 is returned. For example, a model with
            // only ADJU_GUID and APPR_STUS produces UPDATE T_ADJU_WS SET APPR_STUS=@APPR_STUS
            // WHERE ADJU_GUID=@ADJU_GUID.
            if (sets.Count == 0)
            {
                return 0;
            }
            ps.Add(P("@ADJU_GUID", model.ADJU_GUID));
            return DbHelperSQL.ExecuteSql("UPDATE T_ADJU_WS SET " + string.Join(",", sets.ToArray()) + " WHERE ADJU_GUID=@ADJU_GUID", ps.ToArray());
        }

        public static T_ADJU_WS GetAdjuWsModel(string adjuGuid)
        {
            DataSet ds = DbHelperSQL.Query("SELECT * FROM T_ADJU_WS WHERE ADJU_GUID=@ADJU_GUID", P("@ADJU_GUID", ToGuid(adjuGuid)));
            // Unlike getWorkingShiftModel, this returns null for a missing row.
            if (ds.Tables[0].Rows.Count == 0)
            {
                return null;
            }
            DataRow row = ds.Tables[0].Rows[0];
            T_ADJU_WS model = new T_ADJU_WS();
            // ADJU_GUID is cast directly and must be non-null. The other GUID columns go through
            // GuidOrNull.
            model.ADJU_GUID = (Guid)row["ADJU_GUID"];
            model.ADJU_TYPE = Str(row["ADJU_TYPE"]);
            model.REQUEST_EMP_GUID = GuidOrNull(row["REQUEST_EMP_GUID"]);
            model.REQUEST_TIME = DateOrNull(row["REQUEST_TIME"]) ?? DateTime.MinValue;
            model.REQUEST_WS_GUID = GuidOrNull(row["REQUEST_WS_GUID"]);
            model.REQUEST_REASON = Str(row["REQUEST_REASON"]);
            model.ADJU_EMP_GUID = GuidOrNull(row["ADJU_EMP_GUID"]);
            model.ADJU_WS_GUID = GuidOrNull(row["ADJU_WS_GUID"]);
            model.ADJU_STUS = Str(row["ADJU_STUS"]);
            model.ADJU_REMARK = Str(row["ADJU_REMARK"]);
            model.APPR_PERN_GUID = GuidOrNull(row["APPR_PERN_GUID"]);
            model.APPR_TIME = DateOrNull(row["APPR_TIME"]);
            model.APPR_STUS = Str(row["APPR_STUS"]);
            model.APPR_REMARK = Str(row["APPR_REMARK"]);
            model.ADJU_WS_STUS = Str(row["ADJU_WS_STUS"]);
            model.USE_YN = Str(row["USE_YN"]);
            return model;
        }

        /// <summary>
        /// 与某员工有关的申请（申请人、调换人、审核人任一），状态显示为文字
        /// </summary>
        public static DataSet GetAdjuWsList(Hashtable condition)
        {
            // Each name comes from a LEFT JOIN, so a request still appears with an empty name when
            // its employee, shift or approver row is absent.
            string sql = "SELECT a.ADJU_GUID,a.ADJU_TYPE,a.ADJU_WS_STUS,a.REQUEST_EMP_GUID,re.EMP_NAME AS REQUEST_EMP_NAME,"
                + "a.REQUEST_WS_GUID,rs.SHIFT_NAME AS REQUEST_WS_SHIFT_NAME,a.REQUEST_TIME,a.REQUEST_REASON,"
                + "a.ADJU_EMP_GUID,ae.EMP_NAME AS ADJU_EMP_NAME,a.ADJU_WS_GUID,js.SHIFT_NAME AS ADJU_WS_SHIFT_NAME,"
                + "a.ADJU_STUS,a.ADJU_REMARK,a.APPR_PERN_GUID,pe.EMP_NAME AS APPR_PERN_EMP_NAME,a.APPR_TIME,a.APPR_STUS,a.APPR_REMARK "
                + "FROM T_ADJU_WS a "
                + "LEFT JOIN T_EMP re ON re.EMP_GUID=a.REQUEST_EMP_GUID "
                + "LEFT JOIN T_WORKING_SHIFT rw ON rw.WS_GUID=a.REQUEST_WS_GUID "
                + "LEFT JOIN T_SHIFT rs ON rs.SHIFT_GUID=rw.SHIFT_GUID "
                + "LEFT JOIN T_EMP ae ON ae.EMP_GUID=a.ADJU_EMP_GUID "
                + "LEFT JOIN T_WORKING_SHIFT jw ON jw.WS_GUID=a.ADJU_WS_GUID "
                + "LEFT JOIN T_SHIFT js ON js.SHIFT_GUID=jw.SHIFT_GUID "
                + "LEFT JOIN T_EMP pe ON pe.EMP_GUID=a.APPR_PERN_GUID "
                + "WHERE a.USE_YN='Y' AND (a.REQUEST_EMP_GUID=@REQUEST_EMP_GUID OR a.ADJU_EMP_GUID=@ADJU_EMP_GUID OR a.APPR_PERN_GUID=@APPR_PERN_GUID) "
                + "ORDER BY a.REQUEST_TIME DESC";
            // All three parameters come from the condition, and a missing key becomes Guid.Empty
            // through Str and ToGuid. The OR in the query lets any one of the three roles match.
            DataSet ds = DbHelperSQL.Query(sql,
                P("@REQUEST_EMP_GUID", ToGuid(Str(condition["REQUEST_EMP_GUID"]))),
                P("@ADJU_EMP_GUID", ToGuid(Str(condition["ADJU_EMP_GUID"]))),
                P("@APPR_PERN_GUID", ToGuid(Str(condition["APPR_PERN_GUID"]))));
            foreach (DataRow row in ds.Tables[0].Rows)
            {
                // Codes are replaced by display text in the returned table, so these columns no
                // longer hold the stored codes. TI and TIAO are mapped to their labels, and other
                // type codes are kept.
                row["ADJU_TYPE"] = Str(row["ADJU_TYPE"]) == "TI" ? "替班" : Str(row["ADJU_TYPE"]) == "TIAO" ? "调班" : Str(row["ADJU_TYPE"]);
                row["ADJU_WS_STUS"] = StatusText(row["ADJU_WS_STUS"]);
                row["ADJU_STUS"] = StatusText(row["ADJU_STUS"]);
                row["APPR_STUS"] = StatusText(row["APPR_STUS"]);
            }
            return ds;
        }

        /// <summary>
        /// 排班实体；找不到时返回空对象
        /// </summary>
        public static T_WORKING_SHIFT getWorkingShiftModel(string wsGuid)
        {
            // Created up front and returned even when nothing is found. Callers therefore always
            // get an object, whose fields stay at their defaults when no row matches.
            T_WORKING_SHIFT model = new T_WORKING_SHIFT();
            DataSet ds = DbHelperSQL.Query("SELECT WS_GUID,PROJECT_GUID,SHIFT_GUID,BEING_TIME,END_TIME FROM T_WORKING_SHIFT WHERE WS_GUID=@WS_GUID",
                P("@WS_GUID", ToGuid(wsGuid)));
            if (ds.Tables[0].Rows.Count > 0)
            {
                DataRow row = ds.Tables[0].Rows[0];
                model.WS_GUID = (Guid)row["WS_GUID"];
                model.PROJECT_GUID = GuidOrNull(row["PROJECT_GUID"]);
                model.SHIFT_GUID = GuidOrNull(row["SHIFT_GUID"]);
                model.BEING_TIME = Convert.ToDateTime(row["BEING_TIME"]);
                model.END_TIME = Convert.ToDateTime(row["END_TIME"]);
            }
            return model;
        }

        public static T_WORKING_SHIFT GetT_WORKING_SHIFTModel(string wsGuid)
        {
            // The same lookup under a second name.
            return getWorkingShiftModel(wsGuid);
        }

        /// <summary>
        /// 某员工在某排班里挂的店铺和挂号
        /// </summary>
        public static DataSet GetEmpChatNoList(string wsGuid, string empGuid)
        {
            // Inner joins drop links whose shop or chat number row is missing.
            string sql = "SELECT o.ONLINE_SHOP_NAME,c.CHAT_NO FROM T_WS_EMP_CHAT x "
                + "INNER JOIN T_ONLINE_SHOP o ON o.ONLINE_SHOP_GUID=x.ONLINE_SHOP_GUID "
                + "INNER JOIN T_CHAT_NO c ON c.CHAT_NO_GUID=x.CHAT_NO_GUID "
                + "WHERE x.WS_GUID=@WS_GUID AND x.EMP_GUID=@EMP_GUID ORDER BY o.ONLINE_SHOP_NAME,c.CHAT_NO";
            return DbHelperSQL.Query(sql, P("@WS_GUID", ToGuid(wsGuid)), P("@EMP_GUID", ToGuid(empGuid)));
        }

        #endregion

        #region 班次

        /// <summary>
        /// Pairs of a code and a display name. Index 0 is the stored CITY_CODE and index 1 the name
        /// shown in grids.
        /// </summary>
        private static readonly string[][] Cities = { new[] { "BJ", "北京" }, new[] { "DL", "大连" }, new[] { "SH", "上海" } };

        /// <summary>
        /// 有效班次；条件：SHIFT_NAME 模糊，BEGIN_TIME 不早于，END_TIME 不晚于（只比时刻），CITY_CODE 代码或城市名
        /// </summary>
        public static DataSet GetShiftList(Hashtable condition)
        {
            StringBuilder sql = new StringBuilder("SELECT SHIFT_GUID,SHIFT_NAME,BEGIN_TIME,END_TIME,CITY_CODE,REMARK FROM T_SHIFT WHERE USE_YN='Y'");
            List<SqlParameter> ps = new List<SqlParameter>();
            // Each condition is added whenever its key is present, even if the value is empty. For
            // example, an empty SHIFT_NAME still adds LIKE '%%'.
            if (condition.ContainsKey("SHIFT_NAME"))
            {
                sql.Append(" AND SHIFT_NAME LIKE @SHIFT_NAME");
                ps.Add(P("@SHIFT_NAME", "%" + condition["SHIFT_NAME"] + "%"));
            }
            if (condition.ContainsKey("BEGIN_TIME"))
            {
                sql.Append(" AND BEGIN_TIME>=@BEGIN_TIME");
                // Only the time part of the condition is kept, placed on a fixed base day. The
                // comparison therefore depends only on the time of day, provided stored shift
                // times use that same base day; for example, 08:00 on any date selects shifts
                // starting at 08:00 or later.
                ps.Add(P("@BEGIN_TIME", new DateTime(2012, 1, 1) + Convert.ToDateTime(condition["BEGIN_TIME"]).TimeOfDay));
            }
            if (condition.ContainsKey("END_TIME"))
            {
                sql.Append(" AND END_TIME<=@END_TIME");
                ps.Add(P("@END_TIME", new DateTime(2012, 1, 1) + Convert.ToDateTime(condition["END_TIME"]).TimeOfDay));
            }
            if (condition.ContainsKey("CITY_CODE"))
            {
                // Accepts either a code or a display name. A matching name is swapped for its
                // code, and any other text is passed on in upper case, so 'sh' becomes SH.
                string city = condition["CITY_CODE"].ToString().Trim().ToUpper();
                foreach (string[] c in Cities)
                {
                    if (c[1] == city) { city = c[0]; }
                }
                sql.Append(" AND CITY_CODE=@CITY_CODE");
                ps.Add(P("@CITY_CODE", city));
            }
            sql.Append(" ORDER BY BEGIN_TIME,SHIFT_NAME");
            DataSet ds = DbHelperSQL.Query(sql.ToString(), ps.ToArray());
            DataTable dt = ds.Tables[0];
            // Adds the display name beside the code.
            dt.Columns.Add("CITY_CODE_STR", typeof(string));
            foreach (DataRow row in dt.Rows)
            {
                string code = Str(row["CITY_CODE"]);
                // Reverse lookup from code to name. FirstOrDefault returns null for a code not in
                // Cities, and the code itself is then shown.
                string[] city = Cities.FirstOrDefault(c => c[0] == code);
                row["CITY_CODE_STR"] = city == null ? code : city[1];
            }
            return ds;
        }

        /// <summary>
        /// 班次实体（含已删除的）；找不到时返回 null
        /// </summary>
        public static T_SHIFT GetShiftModel(string shiftGuid)
        {
            DataSet ds = DbHelperSQL.Query("SELECT * FROM T_SHIFT WHERE SHIFT_GUID=@SHIFT_GUID", P("@SHIFT_GUID", ToGuid(shiftGuid)));
            if (ds.Tables[0].Rows.Count == 0)
            {
                return null;
            }
            DataRow row = ds.Tables[0].Rows[0];
            T_SHIFT model = new T_SHIFT();
            model.SHIFT_GUID = (Guid)row["SHIFT_GUID"];
            model.SHIFT_NAME = Str(row["SHIFT_NAME"]);
            // BEGIN_TIME and END_TIME are converted directly, so they must be non-null in the row.
            model.BEGIN_TIME = Convert.ToDateTime(row["BEGIN_TIME"]);
            model.END_TIME = Convert.ToDateTime(row["END_TIME"]);
            model.CITY_CODE = Str(row["CITY_CODE"]);
            model.REMARK = Str(row["REMARK"]);
            model.CREATE_PERN_GUID = GuidOrNull(row["CREATE_PERN_GUID"]);
            model.MODIFY_PERN_GUID = GuidOrNull(row["MODIFY_PERN_GUID"]);
            model.USE_YN = Str(row["USE_YN"]);
            return model;
        }

        public static int AddShift(T_SHIFT model)
        {
            // CREATE_TIME comes from the database clock through GETDATE, not from the client.
            string sql = "INSERT INTO T_SHIFT(SHIFT_GUID,SHIFT_NAME,BEGIN_TIME,END_TIME,CITY_CODE,REMARK,CREATE_PERN_GUID,CREATE_TIME,USE_YN) "
                + "VALUES(@SHIFT_GUID,@SHIFT_NAME,@BEGIN_TIME,@END_TIME,@CITY_CODE,@REMARK,@CREATE_PERN_GUID,GETDATE(),@USE_YN)";
            return DbHelperSQL.ExecuteSql(sql,
                P("@SHIFT_GUID", model.SHIFT_GUID), P("@SHIFT_NAME", model.SHIFT_NAME),
                P("@BEGIN_TIME", model.BEGIN_TIME), P("@END_TIME", model.END_TIME),
                P("@CITY_CODE", model.CITY_CODE), P("@REMARK", model.REMARK),
                P("@CREATE_PERN_GUID", model.CREATE_PERN_GUID), P("@USE_YN", model.USE_YN));
        }

        /// <summary>
        /// 修改班次（删除即 USE_YN='N'），创建人不变
        /// </summary>
        public static int UpdateShift(T_SHIFT model)
        {
            // All editable columns are overwritten, so fields left null in the model become NULL.
            // The creator columns are not in the SET list.
            string sql = "UPDATE T_SHIFT SET SHIFT_NAME=@SHIFT_NAME,BEGIN_TIME=@BEGIN_TIME,END_TIME=@END_TIME,CITY_CODE=@CITY_CODE,"
                + "REMARK=@REMARK,MODIFY_PERN_GUID=@MODIFY_PERN_GUID,MODIFY_TIME=GETDATE(),USE_YN=@USE_YN WHERE SHIFT_GUID=@SHIFT_GUID";
            return DbHelperSQL.ExecuteSql(sql,
                P("@SHIFT_NAME", model.SHIFT_NAME), P("@BEGIN_TIME", model.BEGIN_TIME),
                P("@END_TIME", model.END_TIME), P("@CITY_CODE", model.CITY_CODE),
                P("@REMARK", model.REMARK), P("@MODIFY_PERN_GUID", model.MODIFY_PERN_GUID),
                P("@USE_YN", model.USE_YN), P("@SHIFT_GUID", model.SHIFT_GUID));
        }

        #endregion

        #region 项目

        /// <summary>
        /// 有效项目；调用方传空条件表
        /// </summary>
        public static DataSet GetProjectList(Hashtable condition)
        {
            // The manager and director names come from two separate LEFT JOINs on T_EMP, so a
            // project with neither still appears.
            string sql = "SELECT p.PROJECT_GUID,p.PROJECT_NAME,m.EMP_NAME AS PJ_MANAGER_NAME,d.EMP_NAME AS PJ_DIRECTOR_NAME,"
                + "p.PJ_ADDR,p.PJ_CUST_NAME,p.PJ_CUST_TEL,p.PJ_CUST_QQ,p.PJ_CUST_ALIWW,p.PJ_BEGIN_TIME,p.PJ_END_TIME,p.REMARK,"
                + "p.BELRONIX_CUST_GUID,p.PJ_MANAGER_GUID,p.PJ_DIRECTOR "
                + "FROM T_PROJECT p LEFT JOIN T_EMP m ON m.EMP_GUID=p.PJ_MANAGER_GUID LEFT JOIN T_EMP d ON d.EMP_GUID=p.PJ_DIRECTOR "
                + "WHERE p.USE_YN='Y' ORDER BY p.PROJECT_NAME";
            return DbHelperSQL.Query(sql);
        }

        /// <summary>
        /// 项目实体（含已删除的）；找不到时返回 null
        /// </summary>
        public static T_PROJECT GetProjectModel(string projectGuid)
        {
            DataSet ds = DbHelperSQL.Query("SELECT * FROM T_PROJECT WHERE PROJECT_GUID=@PROJECT_GUID", P("@PROJECT_GUID", ToGuid(projectGuid)));
            if (ds.Tables[0].Rows.Count == 0)
            {
                return null;
            }
            DataRow row = ds.Tables[0].Rows[0];
            T_PROJECT model = new T_PROJECT();
            model.PROJECT_GUID = (Guid)row["PROJECT_GUID"];
            model.PROJECT_NAME = Str(row["PROJECT_NAME"]);
            model.PJ_MANAGER_GUID = GuidOrNull(row["PJ_MANAGER_GUID"]);
            model.PJ_DIRECTOR = GuidOrNull(row["PJ_DIRECTOR"]);
            model.PJ_ADDR = Str(row["PJ_ADDR"]);
            model.PJ_CUST_NAME = Str(row["PJ_CUST_NAME"]);
            model.PJ_CUST_TEL = Str(row["PJ_CUST_TEL"]);
            model.PJ_CUST_QQ = Str(row["PJ_CUST_QQ"]);
            model.PJ_CUST_ALIWW = Str(row["PJ_CUST_ALIWW"]);
            model.PJ_BEGIN_TIME = DateOrNull(row["PJ_BEGIN_TIME"]);
            model.PJ_END_TIME = DateOrNull(row["PJ_END_TIME"]);
            model.REMARK = Str(row["REMARK"]);
            model.USE_YN = Str(row["USE_YN"]);
            model.CREATE_PERN_GUID = GuidOrNull(row["CREATE_PERN_GUID"]);
            model.MODIFY_PERN_GUID = GuidOrNull(row["MODIFY_PERN_GUID"]);
            // Cast directly, unlike the other GUID columns, so a project row needs a customer GUID
            // or the cast throws InvalidCastException.
            model.BELRONIX_CUST_GUID = (Guid)row["BELRONIX_CUST_GUID"];
            return model;
        }

        /// <summary>
        /// Shared by AddProject and UpdateProject. Each caller adds its own creator or modifier
        /// parameter, because each statement uses only one of them.
        /// </summary>
        private static List<SqlParameter> ProjectParameters(T_PROJECT model)
        {
            return new List<SqlParameter> {
                P("@PROJECT_GUID", model.PROJECT_GUID), P("@PROJECT_NAME", model.PROJECT_NAME),
                P("@PJ_MANAGER_GUID", model.PJ_MANAGER_GUID), P("@PJ_DIRECTOR", model.PJ_DIRECTOR),
                P("@PJ_ADDR", model.PJ_ADDR), P("@PJ_CUST_NAME", model.PJ_CUST_NAME),
                P("@PJ_CUST_TEL", model.PJ_CUST_TEL), P("@PJ_CUST_QQ", model.PJ_CUST_QQ),
                P("@PJ_CUST_ALIWW", model.PJ_CUST_ALIWW), P("@PJ_BEGIN_TIME", model.PJ_BEGIN_TIME),
                P("@PJ_END_TIME", model.PJ_END_TIME), P("@REMARK", model.REMARK),
                P("@USE_YN", model.USE_YN), P("@BELRONIX_CUST_GUID", model.BELRONIX_CUST_GUID) };
        }

        public static int AddProject(T_PROJECT model)
        {
            string sql = "INSERT INTO T_PROJECT(PROJECT_GUID,PROJECT_NAME,PJ_MANAGER_GUID,PJ_DIRECTOR,PJ_ADDR,PJ_CUST_NAME,PJ_CUST_TEL,"
                + "PJ_CUST_QQ,PJ_CUST_ALIWW,PJ_BEGIN_TIME,PJ_END_TIME,REMARK,USE_YN,BELRONIX_CUST_GUID,CREATE_PERN_GUID,CREATE_TIME) "
                + "VALUES(@PROJECT_GUID,@PROJECT_NAME,@PJ_MANAGER_GUID,@PJ_DIRECTOR,@PJ_ADDR,@PJ_CUST_NAME,@PJ_CUST_TEL,"
                + "@PJ_CUST_QQ,@PJ_CUST_ALIWW,@PJ_BEGIN_TIME,@PJ_END_TIME,@REMARK,@USE_YN,@BELRONIX_CUST_GUID,@CREATE_PERN_GUID,GETDATE())";
            List<SqlParameter> ps = ProjectParameters(model);
            ps.Add(P("@CREATE_PERN_GUID", model.CREATE_PERN_GUID));
            return DbHelperSQL.ExecuteSql(sql, ps.ToArray());
        }

        /// <summary>
        /// 修改项目（删除即 USE_YN='N'），空值写成 NULL，创建人不变
        /// </summary>
        public static int UpdateProject(T_PROJECT model)
        {
            string sql = "UPDATE T_PROJECT SET PROJECT_NAME=@PROJECT_NAME,PJ_MANAGER_GUID=@PJ_MANAGER_GUID,PJ_DIRECTOR=@PJ_DIRECTOR,"
                + "PJ_ADDR=@PJ_ADDR,PJ_CUST_NAME=@PJ_CUST_NAME,PJ_CUST_TEL=@PJ_CUST_TEL,PJ_CUST_QQ=@PJ_CUST_QQ,PJ_CUST_ALIWW=@PJ_CUST_ALIWW,"
                + "PJ_BEGIN_TIME=@PJ_BEGIN_TIME,PJ_END_TIME=@PJ_END_TIME,REMARK=@REMARK,USE_YN=@USE_YN,BELRONIX_CUST_GUID=@BELRONIX_CUST_GUID,"
                + "MODIFY_PERN_GUID=@MODIFY_PERN_GUID,MODIFY_TIME=GETDATE() WHERE PROJECT_GUID=@PROJECT_GUID";
            List<SqlParameter> ps = ProjectParameters(model);
            ps.Add(P("@MODIFY_PERN_GUID", model.MODIFY_PERN_GUID));
            return DbHelperSQL.ExecuteSql(sql, ps.ToArray());
        }

        /// <summary>
        /// 该客户是否已有（其他）有效项目；excludeProjectGuid 为空串时不排除
        /// </summary>
        public static bool ExistCustGuid(string custGuid, string excludeProjectGuid)
        {
            // Only active projects are counted, so a deleted project does not stop its customer
            // from being used again.
            string sql = "SELECT COUNT(1) FROM T_PROJECT WHERE USE_YN='Y' AND BELRONIX_CUST_GUID=@BELRONIX_CUST_GUID AND PROJECT_GUID<>@PROJECT_GUID";
            object count = DbHelperSQL.GetSingle(sql, P("@BELRONIX_CUST_GUID", ToGuid(custGuid)), P("@PROJECT_GUID", ToGuid(excludeProjectGuid)));
            return Convert.ToInt32(count) > 0;
        }

        /// <summary>
        /// 客户库：客户列表，strWhere 为调用方给的条件
        /// </summary>
        public static DataSet GetCustList(string strWhere)
        {
            return DbHelperSQL.Query("SELECT BELRONIX_CUST_GUID,BELRONIX_CUST_NAME FROM T_BELRONIX_CUST" + Where(strWhere) + " ORDER BY BELRONIX_CUST_NAME");
        }

        public static DataSet GetProjectShiftList(string projectGuid)
        {
            string sql = "SELECT s.SHIFT_GUID,s.SHIFT_NAME,s.BEGIN_TIME,s.END_TIME,s.CITY_CODE,s.REMARK "
                + "FROM T_PROJECT_SHIFT ps INNER JOIN T_SHIFT s ON s.SHIFT_GUID=ps.SHIFT_GUID "
                + "WHERE ps.PROJECT_GUID=@PROJECT_GUID AND ps.USE_YN='Y' AND s.USE_YN='Y' ORDER BY s.BEGIN_TIME";
            // Both the project link and the shift must be active. AddWeek uses this list to create
            // one shift record per row for each day.
            return DbHelperSQL.Query(sql, P("@PROJECT_GUID", ToGuid(projectGuid)));
        }

        public static int AddProjectShiftModel(T_PROJECT_SHIFT model)
        {
            string sql = "INSERT INTO T_PROJECT_SHIFT(PROJECT_GUID,SHIFT_GUID,CREATE_PERN_GUID,CREATE_TIME,USE_YN) "
                + "VALUES(@PROJECT_GUID,@SHIFT_GUID,@CREATE_PERN_GUID,GETDATE(),@USE_YN)";
            return DbHelperSQL.ExecuteSql(sql, P("@PROJECT_GUID", model.PROJECT_GUID), P("@SHIFT_GUID", model.SHIFT_GUID),
                P("@CREATE_PERN_GUID", model.CREATE_PERN_GUID), P("@USE_YN", model.USE_YN));
        }

        public static int DeleteProjectShift(string projectGuid, string shiftGuid)
        {
            // Removes the link row outright, rather than setting the USE_YN flag that other tables
            // use for deletion.
            return DbHelperSQL.ExecuteSql("DELETE FROM T_PROJECT_SHIFT WHERE PROJECT_GUID=@PROJECT_GUID AND SHIFT_GUID=@SHIFT_GUID",
                P("@PROJECT_GUID", ToGuid(projectGuid)), P("@SHIFT_GUID", ToGuid(shiftGuid)));
        }

        public static DataSet GetProjectEmlList(string projectGuid)
        {
            // Only active project memberships are returned. F_SELPROEMB shows these columns in its
            // picker, and AddWeek reads EMP_GUID from the same query.
            string sql = "SELECT e.EMP_GUID,e.EMP_NAME,e.SEX,e.EMP_CODE,e.ID_CARD,e.DEPT_NAME,e.POSITION_NAME,e.BIRTHDAY,e.CITY_CODE "
                + "FROM T_PROJECT_EMP pe INNER JOIN T_EMP e ON e.EMP_GUID=pe.EMP_GUID "
                + "WHERE pe.PROJECT_GUID=@PROJECT_GUID AND pe.USE_YN='Y' ORDER BY e.EMP_CODE";
            return DbHelperSQL.Query(sql, P("@PROJECT_GUID", ToGuid(projectGuid)));
        }

        public static int AddProjectEmp(T_PROJECT_EMP model)
        {
            string sql = "INSERT INTO T_PROJECT_EMP(PROJECT_GUID,EMP_GUID,CREATE_PERN_GUID,CREATE_TIME,USE_YN) "
                + "VALUES(@PROJECT_GUID,@EMP_GUID,@CREATE_PERN_GUID,GETDATE(),@USE_YN)";
            return DbHelperSQL.ExecuteSql(sql, P("@PROJECT_GUID", model.PROJECT_GUID), P("@EMP_GUID", model.EMP_GUID),
                P("@CREATE_PERN_GUID", model.CREATE_PERN_GUID), P("@USE_YN", model.USE_YN));
        }

        public static int DeleteProjectEmp(string projectGuid, string empGuid)
        {
            // Hard delete of the membership row, as in DeleteProjectShift.
            return DbHelperSQL.ExecuteSql("DELETE FROM T_PROJECT_EMP WHERE PROJECT_GUID=@PROJECT_GUID AND EMP_GUID=@EMP_GUID",
                P("@PROJECT_GUID", ToGuid(projectGuid)), P("@EMP_GUID", ToGuid(empGuid)));
        }

        /// <summary>
        /// 按调用方条件查项目（判断是否项目经理）
        /// </summary>
        public static DataSet GetProjectStrList(string strWhere)
        {
            // There is no USE_YN filter, so deleted projects match unless the condition excludes
            // them.
            return DbHelperSQL.Query("SELECT PROJECT_GUID,PROJECT_NAME,PJ_MANAGER_GUID FROM T_PROJECT" + Where(strWhere));
        }

        /// <summary>
        /// 项目下拉：PROJECT_GUID 为文本列，调用方可插入空行
        /// </summary>
        public static DataSet proGetPartList(string strWhere)
        {
            DataSet ds = DbHelperSQL.Query("SELECT PROJECT_GUID,PROJECT_NAME FROM T_PROJECT" + Where(strWhere) + " ORDER BY PROJECT_NAME");
            // A typed Guid column could not hold the empty string that such a blank row needs.
            GuidToText(ds.Tables[0], "PROJECT_GUID");
            return ds;
        }

        #endregion

        #region 店铺及挂号

        /// <summary>
        /// 客户库：客户的店铺，strWhere 为调用方给的条件
        /// </summary>
        public static DataSet GetOnlineShopList(string strWhere)
        {
            // REMARK is returned under the column name REAMRK.
            string sql = "SELECT ONLINE_SHOP_GUID,BELRONIX_CUST_GUID,ONLINE_SHOP_NAME,ONLINE_SHOP_SHORT_NAME,NICK,TITLE,ONLINE_SHOP_DESC,BULLETIN,"
                + "ONLINE_SHOP_TEL,ONLINE_SHOP_POST_CODE,STAR_DATE,END_DATE,SELLER_NAME,SELLER_AREAID,SELLER_ADDR,SELLER_POST_CODE,"
                + "SELLER_TEL,SELLER_MOBILE,SELLER_REMARK,REMARK AS REAMRK,USE_YN FROM T_ONLINE_SHOP";
            // Without a condition, every shop row is returned, whether active or not.
            return DbHelperSQL.Query(sql + Where(strWhere) + " ORDER BY ONLINE_SHOP_NAME");
        }

        /// <summary>
        /// 项目的有效店铺（条件 PROJECT_GUID）
        /// </summary>
        public static DataSet GetOnlineShopList(Hashtable condition)
        {
            // The type name comes from a LEFT JOIN, so a shop without a type still appears, with
            // an empty type name.
            string sql = "SELECT s.ONLINE_SHOP_GUID,s.ONLINE_SHOP_NAME,s.ONLINE_SHOP_SHORT_NAME,s.ONLINE_SHOP_TYPE_GUID,t.TYPE_NAME AS ONLINE_SHOP_TYPE_NAME,"
                + "s.NICK,s.TITLE,s.ONLINE_SHOP_DESC,s.BULLETIN,s.ONLINE_SHOP_TEL,s.ONLINE_SHOP_POST_CODE,s.STAR_DATE,s.END_DATE,"
                + "s.SELLER_NAME,s.SELLER_AREAID,s.SELLER_ADDR,s.SELLER_POST_CODE,s.SELLER_TEL,s.SELLER_MOBILE,s.SELLER_REMARK,s.REMARK AS REAMRK,s.PROJECT_GUID "
                + "FROM T_ONLINE_SHOP s LEFT JOIN T_ONLINE_SHOP_TYPE t ON t.ONLINE_SHOP_TYPE_GUID=s.ONLINE_SHOP_TYPE_GUID "
                + "WHERE s.USE_YN='Y' AND s.PROJECT_GUID=@PROJECT_GUID ORDER BY s.ONLINE_SHOP_NAME";
            // Only the PROJECT_GUID key of the condition is read.
            return DbHelperSQL.Query(sql, P("@PROJECT_GUID", ToGuid(Str(condition["PROJECT_GUID"]))));
        }

        /// <summary>
        /// 店铺实体（含已删除的）；找不到时返回 null
        /// </summary>
        public static T_ONLINE_SHOP GetOnlineShopModel(string shopGuid)
        {
            DataSet ds = DbHelperSQL.Query("SELECT * FROM T_ONLINE_SHOP WHERE ONLINE_SHOP_GUID=@ONLINE_SHOP_GUID", P("@ONLINE_SHOP_GUID", ToGuid(shopGuid)));
            if (ds.Tables[0].Rows.Count == 0)
            {
                return null;
            }
            DataRow row = ds.Tables[0].Rows[0];
            T_ONLINE_SHOP model = new T_ONLINE_SHOP();
            model.ONLINE_SHOP_GUID = (Guid)row["ONLINE_SHOP_GUID"];
            model.ONLINE_SHOP_NAME = Str(row["ONLINE_SHOP_NAME"]);
            model.PROJECT_GUID = GuidOrNull(row["PROJECT_GUID"]);
            // A NULL type is loaded as Guid.Empty rather than null, unlike PROJECT_GUID.
            model.ONLINE_SHOP_TYPE_GUID = GuidOrNull(row["ONLINE_SHOP_TYPE_GUID"]) ?? Guid.Empty;
            model.ONLINE_SHOP_SHORT_NAME = Str(row["ONLINE_SHOP_SHORT_NAME"]);
            model.NICK = Str(row["NICK"]);
            model.TITLE = Str(row["TITLE"]);
            model.ONLINE_SHOP_DESC = Str(row["ONLINE_SHOP_DESC"]);
            model.BULLETIN = Str(row["BULLETIN"]);
            model.ONLINE_SHOP_TEL = Str(row["ONLINE_SHOP_TEL"]);
            model.ONLINE_SHOP_POST_CODE = Str(row["ONLINE_SHOP_POST_CODE"]);
            model.STAR_DATE = DateOrNull(row["STAR_DATE"]);
            model.END_DATE = DateOrNull(row["END_DATE"]);
            model.SELLER_NAME = Str(row["SELLER_NAME"]);
            model.SELLER_AREAID = Str(row["SELLER_AREAID"]);
            model.SELLER_ADDR = Str(row["SELLER_ADDR"]);
            model.SELLER_POST_CODE = Str(row["SELLER_POST_CODE"]);
            model.SELLER_TEL = Str(row["SELLER_TEL"]);
            model.SELLER_MOBILE = Str(row["SELLER_MOBILE"]);
            model.SELLER_REMARK = Str(row["SELLER_REMARK"]);
            model.USE_YN = Str(row["USE_YN"]);
            model.REMARK = Str(row["REMARK"]);
            model.CREATE_PERN_GUID = GuidOrNull(row["CREATE_PERN_GUID"]);
            model.MODIFY_PERN_GUID = GuidOrNull(row["MODIFY_PERN_GUID"]);
            return model;
        }

        /// <summary>
        /// Column names shared by the insert and the update. ShopParameters lists the values in
        /// exactly this order, so a new column must be added at the same index in both arrays.
        /// </summary>
        private static readonly string[] ShopColumns = { "ONLINE_SHOP_NAME", "PROJECT_GUID", "ONLINE_SHOP_TYPE_GUID", "ONLINE_SHOP_SHORT_NAME",
            "NICK", "TITLE", "ONLINE_SHOP_DESC", "BULLETIN", "ONLINE_SHOP_TEL", "ONLINE_SHOP_POST_CODE", "STAR_DATE", "END_DATE",
            "SELLER_NAME", "SELLER_AREAID", "SELLER_ADDR", "SELLER_POST_CODE", "SELLER_TEL", "SELLER_MOBILE", "SELLER_REMARK", "USE_YN", "REMARK" };

        private static List<SqlParameter> ShopParameters(T_ONLINE_SHOP m)
        {
            // values[i] pairs with ShopColumns[i]. Both hold 21 entries, and if the order differs
            // a value is bound to the wrong column.
            object[] values = { m.ONLINE_SHOP_NAME, m.PROJECT_GUID, m.ONLINE_SHOP_TYPE_GUID, m.ONLINE_SHOP_SHORT_NAME,
                m.NICK, m.TITLE, m.ONLINE_SHOP_DESC, m.BULLETIN, m.ONLINE_SHOP_TEL, m.ONLINE_SHOP_POST_CODE, m.STAR_DATE, m.END_DATE,
                m.SELLER_NAME, m.SELLER_AREAID, m.SELLER_ADDR, m.SELLER_POST_CODE, m.SELLER_TEL, m.SELLER_MOBILE, m.SELLER_REMARK, m.USE_YN, m.REMARK };
            List<SqlParameter> ps = new List<SqlParameter>();
            for (int i = 0; i < ShopColumns.Length; i++)
            {
                ps.Add(P("@" + ShopColumns[i], values[i]));
            }
            // The key is added separately because it is not one of the SET columns in the update.
            ps.Add(P("@ONLINE_SHOP_GUID", m.ONLINE_SHOP_GUID));
            return ps;
        }

        public static int AddOnlineShop(T_ONLINE_SHOP model)
        {
            List<SqlParameter> ps = ShopParameters(model);
            ps.Add(P("@CREATE_PERN_GUID", model.CREATE_PERN_GUID));
            // Joining with ",@" after a leading @ yields @ONLINE_SHOP_NAME,@PROJECT_GUID and so
            // on, in the same order as the column list.
            string sql = "INSERT INTO T_ONLINE_SHOP(ONLINE_SHOP_GUID," + string.Join(",", ShopColumns) + ",CREATE_PERN_GUID,CREATE_TIME) "
                + "VALUES(@ONLINE_SHOP_GUID,@" + string.Join(",@", ShopColumns) + ",@CREATE_PERN_GUID,GETDATE())";
            return DbHelperSQL.ExecuteSql(sql, ps.ToArray());
        }

        /// <summary>
        /// 修改店铺（删除即 USE_YN='N'），创建人不变
        /// </summary>
        public static int UpdateOnlineShop(T_ONLINE_SHOP model)
        {
            List<SqlParameter> ps = ShopParameters(model);
            ps.Add(P("@MODIFY_PERN_GUID", model.MODIFY_PERN_GUID));
            // Each column becomes name=@name, for example ONLINE_SHOP_NAME=@ONLINE_SHOP_NAME, and
            // the pairs are joined by commas.
            string sql = "UPDATE T_ONLINE_SHOP SET " + string.Join(",", ShopColumns.Select(c => c + "=@" + c).ToArray())
                + ",MODIFY_PERN_GUID=@MODIFY_PERN_GUID,MODIFY_TIME=GETDATE() WHERE ONLINE_SHOP_GUID=@ONLINE_SHOP_GUID";
            return DbHelperSQL.ExecuteSql(sql, ps.ToArray());
        }

        /// <summary>
        /// 店铺是否已加入过（含已删除的，主键与客户库相同不能重复）
        /// </summary>
        public static int ExistOnlineShop(Guid shopGuid)
        {
            // Counts rows regardless of USE_YN, so a deleted shop still counts as existing.
            return Convert.ToInt32(DbHelperSQL.GetSingle("SELECT COUNT(1) FROM T_ONLINE_SHOP WHERE ONLINE_SHOP_GUID=@ONLINE_SHOP_GUID",
                P("@ONLINE_SHOP_GUID", shopGuid)));
        }

        public static DataSet GetOnlineTypeList()
        {
            return DbHelperSQL.Query("SELECT ONLINE_SHOP_TYPE_GUID,TYPE_NAME FROM T_ONLINE_SHOP_TYPE WHERE USE_YN='Y' ORDER BY TYPE_NAME");
        }

        public static DataSet GetShopChatNoList(string shopGuid)
        {
            // F_SELCHATEMB uses this for its chat-number lookup. Both the shop link and the chat
            // number must be active.
            string sql = "SELECT c.CHAT_NO_GUID,c.CHAT_NO,c.REMARK FROM T_ONLINE_SHOP_CHAT sc "
                + "INNER JOIN T_CHAT_NO c ON c.CHAT_NO_GUID=sc.CHAT_NO_GUID "
                + "WHERE sc.ONLINE_SHOP_GUID=@ONLINE_SHOP_GUID AND sc.USE_YN='Y' AND c.USE_YN='Y' ORDER BY c.CHAT_NO";
            return DbHelperSQL.Query(sql, P("@ONLINE_SHOP_GUID", ToGuid(shopGuid)));
        }

        /// <summary>
        /// 挂号实体；找不到时返回 null
        /// </summary>
        public static T_CHAT_NO GetChatNoModel(string chatNoGuid)
        {
            DataSet ds = DbHelperSQL.Query("SELECT * FROM T_CHAT_NO WHERE CHAT_NO_GUID=@CHAT_NO_GUID", P("@CHAT_NO_GUID", ToGuid(chatNoGuid)));
            if (ds.Tables[0].Rows.Count == 0)
            {
                return null;
            }
            DataRow row = ds.Tables[0].Rows[0];
            T_CHAT_NO model = new T_CHAT_NO();
            model.CHAT_NO_GUID = (Guid)row["CHAT_NO_GUID"];
            model.SOUR_GUID = GuidOrNull(row["SOUR_GUID"]);
            model.CHAT_NO = Str(row["CHAT_NO"]);
            model.REMARK = Str(row["REMARK"]);
            model.CREATE_PERN_GUID = GuidOrNull(row["CREATE_PERN_GUID"]);
            model.MODIFY_PERN_GUID = GuidOrNull(row["MODIFY_PERN_GUID"]);
            model.USE_YN = Str(row["USE_YN"]);
            return model;
        }

        public static int AddChatNo(T_CHAT_NO model)
        {
            string sql = "INSERT INTO T_CHAT_NO(CHAT_NO_GUID,SOUR_GUID,CHAT_NO,REMARK,CREATE_PERN_GUID,CREATE_TIME,USE_YN) "
                + "VALUES(@CHAT_NO_GUID,@SOUR_GUID,@CHAT_NO,@REMARK,@CREATE_PERN_GUID,GETDATE(),@USE_YN)";
            return DbHelperSQL.ExecuteSql(sql, P("@CHAT_NO_GUID", model.CHAT_NO_GUID), P("@SOUR_GUID", model.SOUR_GUID),
                P("@CHAT_NO", model.CHAT_NO), P("@REMARK", model.REMARK), P("@CREATE_PERN_GUID", model.CREATE_PERN_GUID), P("@USE_YN", model.USE_YN));
        }

        public static int UpdateChatNo(T_CHAT_NO model)
        {
            // Overwrites every editable column from the model, including USE_YN.
            string sql = "UPDATE T_CHAT_NO SET SOUR_GUID=@SOUR_GUID,CHAT_NO=@CHAT_NO,REMARK=@REMARK,MODIFY_PERN_GUID=@MODIFY_PERN_GUID,"
                + "MODIFY_TIME=GETDATE(),USE_YN=@USE_YN WHERE CHAT_NO_GUID=@CHAT_NO_GUID";
            return DbHelperSQL.ExecuteSql(sql, P("@SOUR_GUID", model.SOUR_GUID), P("@CHAT_NO", model.CHAT_NO), P("@REMARK", model.REMARK),
                P("@MODIFY_PERN_GUID", model.MODIFY_PERN_GUID), P("@USE_YN", model.USE_YN), P("@CHAT_NO_GUID", model.CHAT_NO_GUID));
        }

        public static int AddOnlineShopChat(T_ONLINE_SHOP_CHAT model)
        {
            string sql = "INSERT INTO T_ONLINE_SHOP_CHAT(ONLINE_SHOP_GUID,CHAT_NO_GUID,USE_YN,REMARK) VALUES(@ONLINE_SHOP_GUID,@CHAT_NO_GUID,@USE_YN,@REMARK)";
            // CHAT_NO_GUID arrives as text and goes through ToGuid, while ONLINE_SHOP_GUID is
            // passed exactly as the model holds it.
            return DbHelperSQL.ExecuteSql(sql, P("@ONLINE_SHOP_GUID", model.ONLINE_SHOP_GUID), P("@CHAT_NO_GUID", ToGuid(model.CHAT_NO_GUID)),
                P("@USE_YN", model.USE_YN), P("@REMARK", model.REMARK));
        }

        /// <summary>
        /// 同一来源（店铺类型）下有效挂号是否重名，excludeChatNoGuid 为空串时不排除
        /// </summary>
        public static bool ExistsChatNo(string sourGuid, string excludeChatNoGuid, string chatNo)
        {
            // The CHAT_NO_GUID<> clause lets an edit check its own name without matching its own
            // row.
            string sql = "SELECT COUNT(1) FROM T_CHAT_NO WHERE USE_YN='Y' AND SOUR_GUID=@SOUR_GUID AND CHAT_NO=@CHAT_NO AND CHAT_NO_GUID<>@CHAT_NO_GUID";
            object count = DbHelperSQL.GetSingle(sql, P("@SOUR_GUID", ToGuid(sourGuid)), P("@CHAT_NO", chatNo), P("@CHAT_NO_GUID", ToGuid(excludeChatNoGuid)));
            return Convert.ToInt32(count) > 0;
        }

        /// <summary>
        /// 删除店铺的挂号：删关联，挂号本身置为无效（挂号只属于建它的店铺），返回影响的行数
        /// </summary>
        public static int DeleteShopChatNo(string shopGuid, string chatNoGuid)
        {
            List<KeyValuePair<string, SqlParameter[]>> list = new List<KeyValuePair<string, SqlParameter[]>>();
            list.Add(new KeyValuePair<string, SqlParameter[]>("DELETE FROM T_ONLINE_SHOP_CHAT WHERE ONLINE_SHOP_GUID=@ONLINE_SHOP_GUID AND CHAT_NO_GUID=@CHAT_NO_GUID",
                new SqlParameter[] { P("@ONLINE_SHOP_GUID", ToGuid(shopGuid)), P("@CHAT_NO_GUID", ToGuid(chatNoGuid)) }));
            // Runs after the delete in the same transaction, so NOT EXISTS no longer sees the
            // removed link. The chat number is disabled only when no link row from any shop
            // remains.
            list.Add(new KeyValuePair<string, SqlParameter[]>("UPDATE T_CHAT_NO SET USE_YN='N',MODIFY_TIME=GETDATE() WHERE CHAT_NO_GUID=@CHAT_NO_GUID "
                + "AND NOT EXISTS(SELECT 1 FROM T_ONLINE_SHOP_CHAT WHERE CHAT_NO_GUID=@CHAT_NO_GUID)",
                new SqlParameter[] { P("@CHAT_NO_GUID", ToGuid(chatNoGuid)) }));
            return DbHelperSQL.ExecuteSqlTran(list);
        }

        #endregion

        #region 周排班

        /// <summary>
        /// 按 年、周、项目 分页列出每个项目每周的排班（空串为不限）。
        /// Tables[0] 为总数，Tables[1] 为当页：year, WEEK_NUM, date, PROJECT_NAME, PROJECT_GUID, WEEK_BEGIN_TIME, WEEK_END_TIME, WS_GUID_STR
        /// </summary>
        public static DataSet WSWKGetListPage(string year, string week, string projectGuid, int page, int pageSize, out int rowCount, out int pageCount)
        {
            // All matching shift rows are read first, then grouped and paged in memory rather than
            // in SQL.
            StringBuilder sql = new StringBuilder("SELECT w.WS_GUID,w.WS_YEAR,w.WEEK_NUM,w.PROJECT_GUID,p.PROJECT_NAME,w.WEEK_BEGIN_TIME,w.WEEK_END_TIME "
                + "FROM T_WORKING_SHIFT w INNER JOIN T_PROJECT p ON p.PROJECT_GUID=w.PROJECT_GUID WHERE w.USE_YN='Y'");
            List<SqlParameter> ps = new List<SqlParameter>();
            int number;
            // The year and week filters apply only when the text parses as an integer, so empty or
            // non-numeric input means no filter.
            if (int.TryParse(year, out number))
            {
                sql.Append(" AND w.WS_YEAR=@WS_YEAR");
                ps.Add(P("@WS_YEAR", number));
            }
            if (int.TryParse(week, out number))
            {
                sql.Append(" AND w.WEEK_NUM=@WEEK_NUM");
                ps.Add(P("@WEEK_NUM", number));
            }
            if (!string.IsNullOrEmpty(projectGuid))
            {
                sql.Append(" AND w.PROJECT_GUID=@PROJECT_GUID");
                ps.Add(P("@PROJECT_GUID", ToGuid(projectGuid)));
            }
            // This sort puts every row of one project and week next to each other, which the
            // grouping loop below depends on.
            sql.Append(" ORDER BY w.WEEK_BEGIN_TIME DESC,p.PROJECT_NAME,w.PROJECT_GUID,w.BEING_TIME");
            DataTable all = DbHelperSQL.Query(sql.ToString(), ps.ToArray()).Tables[0];

            DataTable dt = new DataTable("ds1");
            dt.Columns.Add("year", typeof(int));
            dt.Columns.Add("WEEK_NUM", typeof(int));
            dt.Columns.Add("date", typeof(string));
            dt.Columns.Add("PROJECT_NAME", typeof(string));
            dt.Columns.Add("PROJECT_GUID", typeof(string));
            dt.Columns.Add("WEEK_BEGIN_TIME", typeof(string));
            dt.Columns.Add("WEEK_END_TIME", typeof(string));
            dt.Columns.Add("WS_GUID_STR", typeof(string));
            // 同一项目同一周的排班合成一行，WS_GUID_STR 为带引号的 GUID 列表
            DataRow current = null;
            foreach (DataRow row in all.Rows)
            {
                // Week start and end are compared and stored as yyyy-MM-dd text, so a time part in
                // the database does not split a week into several rows.
                string begin = Convert.ToDateTime(row["WEEK_BEGIN_TIME"]).ToString("yyyy-MM-dd");
                string project = row["PROJECT_GUID"].ToString();
                // A new output row starts whenever the project or week start differs from the
                // previous row. Otherwise the shift GUID is appended, so three shifts give
                // 'a','b','c'.
                if (current == null || (string)current["PROJECT_GUID"] != project || (string)current["WEEK_BEGIN_TIME"] != begin)
                {
                    current = dt.NewRow();
                    string end = Convert.ToDateTime(row["WEEK_END_TIME"]).ToString("yyyy-MM-dd");
                    current["year"] = row["WS_YEAR"];
                    current["WEEK_NUM"] = row["WEEK_NUM"];
                    current["date"] = begin + "~" + end;
                    current["PROJECT_NAME"] = row["PROJECT_NAME"];
                    current["PROJECT_GUID"] = project;
                    current["WEEK_BEGIN_TIME"] = begin;
                    current["WEEK_END_TIME"] = end;
                    // Each GUID is wrapped in single quotes, giving the 'g1','g2' form.
                    current["WS_GUID_STR"] = "'" + row["WS_GUID"] + "'";
                    dt.Rows.Add(current);
                }
                else
                {
                    current["WS_GUID_STR"] = current["WS_GUID_STR"] + ",'" + row["WS_GUID"] + "'";
                }
            }
            rowCount = dt.Rows.Count;
            // A page size below 1 is treated as 1, and long arithmetic keeps the sums from
            // overflowing. For example, 23 rows at 10 per page gives (23+9)/10 = 3 pages.
            pageSize = Math.Max(pageSize, 1);
            pageCount = (int)((rowCount + (long)pageSize - 1) / pageSize);
            // Page numbers below 1 mean page 1. Page 3 with size 10 starts at index 20 and keeps
            // whichever of indexes 20 to 29 exist.
            long first = ((long)Math.Max(page, 1) - 1) * pageSize;
            // Rows are removed from the end so that the remaining indexes stay valid during
            // deletion.
            for (int i = dt.Rows.Count - 1; i >= 0; i--)
            {
                if (i < first || i >= first + pageSize)
                {
                    dt.Rows.RemoveAt(i);
                }
            }

            DataTable count = new DataTable("ds0");
            count.Columns.Add("ROW_COUNT", typeof(int));
            count.Columns.Add("PAGE_COUNT", typeof(int));
            // rowCount counts grouped project-weeks, not individual shift records.
            count.Rows.Add(rowCount, pageCount);
            DataSet ds = new DataSet();
            ds.Tables.Add(count);
            ds.Tables.Add(dt);
            return ds;
        }

        /// <summary>
        /// 按调用方条件查项目的周
        /// </summary>
        public static DataSet WSWeekGetList(string strWhere)
        {
            string sql = "SELECT DISTINCT PROJECT_GUID,WS_YEAR,WEEK_NUM,WEEK_BEGIN_TIME,WEEK_END_TIME FROM T_WORKING_SHIFT WHERE USE_YN='Y'";
            // The caller's condition is wrapped in parentheses so that an OR inside it cannot
            // escape the USE_YN filter.
            return DbHelperSQL.Query(sql + (string.IsNullOrEmpty(strWhere) || strWhere.Trim() == string.Empty ? string.Empty : " AND (" + strWhere + ")"));
        }

        /// <summary>
        /// 排班的上班、休息员工
        /// </summary>
        private static DataTable WsEmpList(string strWhere)
        {
            // strWhere follows WHERE 1=1, so it must start with AND. Joining T_WORKING_SHIFT as w
            // lets the same w-based condition used by WsList work here too.
            string sql = "SELECT we.WS_GUID,we.ON_DUTY_YN,e.EMP_GUID,e.EMP_NAME FROM T_WS_EMP we "
                + "INNER JOIN T_EMP e ON e.EMP_GUID=we.EMP_GUID INNER JOIN T_WORKING_SHIFT w ON w.WS_GUID=we.WS_GUID "
                + "WHERE 1=1 " + strWhere + " ORDER BY e.EMP_CODE";
            return DbHelperSQL.Query(sql).Tables[0];
        }

        /// <summary>
        /// 排班明细，strWhere 以 " and w.WS_GUID in(...)" 形式给出
        /// </summary>
        private static DataTable WsList(string strWhere)
        {
            // Shift type and project come from inner joins, so a shift missing either is left out.
            // Rows are ordered by start time, then end time.
            string sql = "SELECT w.WS_GUID,w.BEING_TIME,w.END_TIME,w.REMARK,s.SHIFT_NAME,p.PROJECT_NAME FROM T_WORKING_SHIFT w "
                + "INNER JOIN T_SHIFT s ON s.SHIFT_GUID=w.SHIFT_GUID INNER JOIN T_PROJECT p ON p.PROJECT_GUID=w.PROJECT_GUID "
                + "WHERE 1=1 " + strWhere + " ORDER BY w.BEING_TIME,w.END_TIME";
            return DbHelperSQL.Query(sql).Tables[0];
        }

        private static string Names(DataTable emps, string wsGuid, string onDuty, Func<DataRow, string> text, string separator)
        {
            // Matches WS_GUID as text and ON_DUTY_YN exactly, and keeps the EMP_CODE order of the
            // query. For example, two matching employees A and B give A,B, and none gives an empty
            // string.
            return string.Join(separator, emps.Rows.Cast<DataRow>()
                .Where(r => r["WS_GUID"].ToString() == wsGuid && r["ON_DUTY_YN"].ToString() == onDuty)
                .Select(text).ToArray());
        }

        /// <summary>
        /// 周排班明细：date, Rest(休息员工), strwk, SHIFT_NAME, BEING_TIME, END_TIME, PNAME(上班员工), REAMRK, WS_GUID；上下班时间为 HH:mm 文字
        /// </summary>
        public static DataSet WSGetJoinList(string strWhere)
        {
            // Both queries use the same condition, so every shift can find its employees in emps.
            DataTable ws = WsList(strWhere);
            DataTable emps = WsEmpList(strWhere);
            DataTable dt = new DataTable("ds");
            dt.Columns.Add("date", typeof(string));
            dt.Columns.Add("Rest", typeof(string));
            dt.Columns.Add("strwk", typeof(string));
            dt.Columns.Add("SHIFT_NAME", typeof(string));
            dt.Columns.Add("BEING_TIME", typeof(string));
            dt.Columns.Add("END_TIME", typeof(string));
            dt.Columns.Add("PNAME", typeof(string));
            dt.Columns.Add("REAMRK", typeof(string));
            dt.Columns.Add("WS_GUID", typeof(string));
            dt.Columns.Add("PROJECT_NAME", typeof(string));
            foreach (DataRow row in ws.Rows)
            {
                DateTime begin = Convert.ToDateTime(row["BEING_TIME"]);
                string wsGuid = row["WS_GUID"].ToString();
                // Rest holds the N (resting) names and PNAME the Y (on duty) names. Times become
                // HH:mm text here, unlike in WSGetJoinList2.
                dt.Rows.Add(begin.ToString("yyyy-MM-dd"), Names(emps, wsGuid, "N", r => r["EMP_NAME"].ToString(), ","),
                    WeekNames[(int)begin.DayOfWeek], row["SHIFT_NAME"], begin.ToString("HH:mm"), Convert.ToDateTime(row["END_TIME"]).ToString("HH:mm"),
                    Names(emps, wsGuid, "Y", r => r["EMP_NAME"].ToString(), ","), row["REMARK"], wsGuid, row["PROJECT_NAME"]);
            }
            DataSet ds = new DataSet();
            ds.Tables.Add(dt);
            return ds;
        }

        /// <summary>
        /// 修改周排班用：date, strwk, SHIFT_NAME, BEING_TIME, END_TIME, shopnames(上班员工), vshopnames('g1','g2'), REAMRK, WS_GUID, PROJECT_NAME
        /// </summary>
        public static DataSet WSGetJoinList2(string strWhere)
        {
            DataTable ws = WsList(strWhere);
            DataTable emps = WsEmpList(strWhere);
            DataTable dt = new DataTable("ds");
            dt.Columns.Add("date", typeof(string));
            dt.Columns.Add("strwk", typeof(string));
            dt.Columns.Add("SHIFT_NAME", typeof(string));
            // Kept as DateTime here, not as text as in WSGetJoinList.
            dt.Columns.Add("BEING_TIME", typeof(DateTime));
            dt.Columns.Add("END_TIME", typeof(DateTime));
            dt.Columns.Add("shopnames", typeof(string));
            dt.Columns.Add("vshopnames", typeof(string));
            dt.Columns.Add("REAMRK", typeof(string));
            dt.Columns.Add("WS_GUID", typeof(string));
            dt.Columns.Add("PROJECT_NAME", typeof(string));
            foreach (DataRow row in ws.Rows)
            {
                DateTime begin = Convert.ToDateTime(row["BEING_TIME"]);
                string wsGuid = row["WS_GUID"].ToString();
                // vshopnames lists the on-duty employee GUIDs as 'g1','g2', the same quoted form
                // that arrEmp and WSEmpRest take.
                dt.Rows.Add(begin.ToString("yyyy-MM-dd"), WeekNames[(int)begin.DayOfWeek], row["SHIFT_NAME"], begin, row["END_TIME"],
                    Names(emps, wsGuid, "Y", r => r["EMP_NAME"].ToString(), ","),
                    Names(emps, wsGuid, "Y", r => "'" + r["EMP_GUID"] + "'", ","), row["REMARK"], wsGuid, row["PROJECT_NAME"]);
            }
            DataSet ds = new DataSet();
            ds.Tables.Add(dt);
            return ds;
        }

        /// <summary>
        /// 排班的挂号，每个排班每个店铺一行：ONLINE_SHOP_GUID, WS_GUID,
        /// spname（张三挂a,李四挂b）, spguid（'员工','挂号'.'员工','挂号'）；strWhere 不带别名
        /// </summary>
        public static DataSet WSEmpChatGetJoinList(string strWhere)
        {
            // The joins are wrapped in derived table t so that strWhere can name WS_GUID and the
            // other columns without an alias.
            string sql = "SELECT * FROM (SELECT x.WS_GUID,x.ONLINE_SHOP_GUID,x.EMP_GUID,x.CHAT_NO_GUID,e.EMP_NAME,e.EMP_CODE,c.CHAT_NO "
                + "FROM T_WS_EMP_CHAT x INNER JOIN T_EMP e ON e.EMP_GUID=x.EMP_GUID INNER JOIN T_CHAT_NO c ON c.CHAT_NO_GUID=x.CHAT_NO_GUID) t"
                + Where(strWhere) + " ORDER BY EMP_CODE,CHAT_NO";
            DataTable src = DbHelperSQL.Query(sql).Tables[0];
            DataTable dt = new DataTable("ds");
            dt.Columns.Add("ONLINE_SHOP_GUID", typeof(string));
            dt.Columns.Add("WS_GUID", typeof(string));
            dt.Columns.Add("spname", typeof(string));
            dt.Columns.Add("spguid", typeof(string));
            // Produces one output row per shift and shop. LINQ GroupBy keeps groups and their rows
            // in source order, so names follow EMP_CODE, then CHAT_NO.
            foreach (var g in src.Rows.Cast<DataRow>().GroupBy(r => new { WS = r["WS_GUID"].ToString(), SHOP = r["ONLINE_SHOP_GUID"].ToString() }))
            {
                // spguid joins the pairs with '.', giving 'e1','c1'.'e2','c2', which F_SELPROEMB's
                // ChatEmpList splits back into employees.
                dt.Rows.Add(g.Key.SHOP, g.Key.WS,
                    string.Join(",", g.Select(r => r["EMP_NAME"] + "挂" + r["CHAT_NO"]).ToArray()),
                    string.Join(".", g.Select(r => "'" + r["EMP_GUID"] + "','" + r["CHAT_NO_GUID"] + "'").ToArray()));
            }
            DataSet ds = new DataSet();
            ds.Tables.Add(dt);
            return ds;
        }

        /// <summary>
        /// 项目的店铺（含无效的）：USE_YN, ONLINE_SHOP_GUID, ONLINE_SHOP_NAME
        /// </summary>
        public static DataSet shopGetPartList(string strWhere)
        {
            // There is no USE_YN filter, so inactive shops are included together with their flag.
            return DbHelperSQL.Query("SELECT ONLINE_SHOP_GUID,ONLINE_SHOP_NAME,USE_YN FROM T_ONLINE_SHOP" + Where(strWhere) + " ORDER BY ONLINE_SHOP_NAME");
        }

        public static DataSet empGetPartList(string strWhere)
        {
            // Ordered by EMP_CODE. F_SELCHATEMB passes an EMP_GUID in (...) condition.
            return DbHelperSQL.Query("SELECT EMP_GUID,EMP_NAME FROM T_EMP" + Where(strWhere) + " ORDER BY EMP_CODE");
        }

        /// <summary>
        /// 员工与挂号：e 为员工，c 为挂号，条件可含 or
        /// </summary>
        public static DataSet NoGetJoinList(string strWhere)
        {
            // The cross join of T_EMP and T_CHAT_NO is narrowed only by strWhere, so the condition
            // must pair them, for example (e.EMP_GUID='x' and c.CHAT_NO_GUID='y') or (...).
            string sql = "SELECT e.EMP_GUID,c.CHAT_NO_GUID,e.EMP_NAME,c.CHAT_NO FROM T_EMP e,T_CHAT_NO c WHERE (" + strWhere + ") ORDER BY e.EMP_CODE,c.CHAT_NO";
            return DbHelperSQL.Query(sql);
        }

        /// <summary>
        /// 项目里不在上班名单（'g1','g2' 或空串）中的员工，即休息的员工
        /// </summary>
        public static DataSet WSEmpRest(Guid projectGuid, string onDutyList)
        {
            string sql = "SELECT pe.EMP_GUID FROM T_PROJECT_EMP pe WHERE pe.USE_YN='Y' AND pe.PROJECT_GUID=@PROJECT_GUID";
            // A blank list adds no NOT IN, so every active project member is returned.
            if (!string.IsNullOrEmpty(onDutyList) && onDutyList.Trim() != string.Empty)
            {
                sql += " AND pe.EMP_GUID NOT IN (" + onDutyList + ")";
            }
            return DbHelperSQL.Query(sql, P("@PROJECT_GUID", projectGuid));
        }

        /// <summary>
        /// 项目在 weekBegin（周一）那一周是否已有排班
        /// </summary>
        public static bool ExistWeek(Guid projectGuid, DateTime weekBegin)
        {
            // Only the date part of weekBegin is compared.
            object count = DbHelperSQL.GetSingle("SELECT COUNT(1) FROM T_WORKING_SHIFT WHERE USE_YN='Y' AND PROJECT_GUID=@PROJECT_GUID AND WEEK_BEGIN_TIME=@WEEK_BEGIN_TIME",
                P("@PROJECT_GUID", projectGuid), P("@WEEK_BEGIN_TIME", weekBegin.Date));
            // A null scalar counts as no rows.
            return count != null && Convert.ToInt32(count) > 0;
        }

        /// <summary>
        /// 新建项目一周的排班：周一到周日每天每个项目班次一条（WEEK_NUM 按周一开始的第一个完整周计），
        /// onDuty 中的员工上班（Y），其余项目员工休息（N）；一个事务，返回影响的行数
        /// </summary>
        public static int AddWeek(Guid projectGuid, DateTime weekBegin, List<Guid> onDuty, Guid userGuid)
        {
            // The time part is dropped, so each shift starts at midnight of its day plus the
            // shift's own time of day.
            DateTime monday = weekBegin.Date;
            // Uses the FirstFullWeek rule with Monday as the first day. Days before the year's
            // first full Monday-to-Sunday week therefore get the previous year's last week number,
            // while WS_YEAR takes monday.Year.
            int weekNum = new GregorianCalendar().GetWeekOfYear(monday, CalendarWeekRule.FirstFullWeek, DayOfWeek.Monday);
            DataTable shifts = GetProjectShiftList(projectGuid.ToString()).Tables[0];
            DataTable emps = GetProjectEmlList(projectGuid.ToString()).Tables[0];
            List<KeyValuePair<string, SqlParameter[]>> cmds = new List<KeyValuePair<string, SqlParameter[]>>();
            // The command count is 7 × shifts × (1 + employees). For example, 3 shifts and 5
            // employees give 21 shift inserts and 105 employee inserts, 126 in all.
            for (int day = 0; day < 7; day++)
            {
                foreach (DataRow shift in shifts.Rows)
                {
                    // A fresh GUID for each day and shift ties the T_WS_EMP rows below to the
                    // shift record inserted just before them in the same batch.
                    Guid ws = Guid.NewGuid();
                    // BEING_TIME and END_TIME are that day plus the shift's time of day. For
                    // example, day 2 with a 09:00 to 18:00 shift gives the third day of the week
                    // from 09:00 to 18:00.
                    cmds.Add(new KeyValuePair<string, SqlParameter[]>("INSERT INTO T_WORKING_SHIFT(WS_GUID,PROJECT_GUID,SHIFT_GUID,BEING_TIME,END_TIME,WS_YEAR,WEEK_NUM,"
                        + "WEEK_BEGIN_TIME,WEEK_END_TIME,CREATE_PERN_GUID,CREATE_TIME,USE_YN) VALUES(@WS_GUID,@PROJECT_GUID,@SHIFT_GUID,@BEING_TIME,@END_TIME,@WS_YEAR,"
                        + "@WEEK_NUM,@WEEK_BEGIN_TIME,@WEEK_END_TIME,@CREATE_PERN_GUID,GETDATE(),'Y')", new SqlParameter[] {
                        P("@WS_GUID", ws), P("@PROJECT_GUID", projectGuid), P("@SHIFT_GUID", shift["SHIFT_GUID"]),
                        P("@BEING_TIME", monday.AddDays(day) + Convert.ToDateTime(shift["BEGIN_TIME"]).TimeOfDay),
                        P("@END_TIME", monday.AddDays(day) + Convert.ToDateTime(shift["END_TIME"]).TimeOfDay),
                        P("@WS_YEAR", monday.Year), P("@WEEK_NUM", weekNum), P("@WEEK_BEGIN_TIME", monday),
                        P("@WEEK_END_TIME", monday.AddDays(6)), P("@CREATE_PERN_GUID", userGuid) }));
                    foreach (DataRow emp in emps.Rows)
                    {
                        // EMP_GUID must come back as a Guid, both for the direct cast and for
                        // onDuty.Contains to compare by value.
                        Guid empGuid = (Guid)emp["EMP_GUID"];
                        // An employee is on duty (Y) only if onDuty contains that GUID. Every
                        // other project member gets a rest row (N) for the shift.
                        cmds.Add(new KeyValuePair<string, SqlParameter[]>("INSERT INTO T_WS_EMP(WS_GUID,EMP_GUID,ON_DUTY_YN,CREATE_PERN_GUID,CREATE_TIME) "
                            + "VALUES(@WS_GUID,@EMP_GUID,@ON_DUTY_YN,@CREATE_PERN_GUID,GETDATE())", new SqlParameter[] {
                            P("@WS_GUID", ws), P("@EMP_GUID", empGuid), P("@ON_DUTY_YN", onDuty.Contains(empGuid) ? "Y" : "N"), P("@CREATE_PERN_GUID", userGuid) }));
                    }
                }
            }
            // A project with no shifts produces no commands, and the transaction call is skipped.
            return cmds.Count == 0 ? 0 : DbHelperSQL.ExecuteSqlTran(cmds);
        }

        /// <summary>
        /// 以下五个方法返回在 ExecuteSqlTranList 一个事务里执行的语句；remark 已由调用方转义单引号
        /// </summary>
        public static string getUpdWsStr(Guid wsGuid, DateTime beginTime, DateTime endTime, string remark, Guid userGuid)
        {
            // Both times go through SqlDate and the GUIDs through their standard text form, all
            // inside quoted literals. remark is placed in an N'' literal exactly as given.
            return string.Format("UPDATE T_WORKING_SHIFT SET BEING_TIME='{0}',END_TIME='{1}',REMARK=N'{2}',MODIFY_PERN_GUID='{3}',MODIFY_TIME=GETDATE() WHERE WS_GUID='{4}'",
                SqlDate(beginTime), SqlDate(endTime), remark, userGuid, wsGuid);
        }

        public static string getWsEmpDelStr(Guid wsGuid)
        {
            // In a batch, this must come before the getInsWsEmpStr statements for the same shift,
            // or the old on-duty and rest rows stay alongside the new ones.
            return string.Format("DELETE FROM T_WS_EMP WHERE WS_GUID='{0}'", wsGuid);
        }

        /// <summary>
        /// onDutyYN：Y 上班，N 休息
        /// </summary>
        public static string getInsWsEmpStr(Guid wsGuid, Guid empGuid, Guid userGuid, string onDutyYN)
        {
            return string.Format("INSERT INTO T_WS_EMP(WS_GUID,EMP_GUID,ON_DUTY_YN,CREATE_PERN_GUID,CREATE_TIME) VALUES('{0}','{1}','{2}','{3}',GETDATE())",
                wsGuid, empGuid, onDutyYN, userGuid);
        }

        public static string getWsEmpChatDelStr(Guid wsGuid)
        {
            // Likewise, this must come before the AddEmpChat statements for that shift.
            return string.Format("DELETE FROM T_WS_EMP_CHAT WHERE WS_GUID='{0}'", wsGuid);
        }

        public static string AddEmpChat(Guid wsGuid, Guid empGuid, Guid chatNoGuid, Guid userGuid, Guid shopGuid)
        {
            // The arguments are reordered to match the column order. shopGuid, the last parameter,
            // fills ONLINE_SHOP_GUID, and userGuid fills CREATE_PERN_GUID, so callers pass
            // userGuid before shopGuid.
            return string.Format("INSERT INTO T_WS_EMP_CHAT(WS_GUID,EMP_GUID,CHAT_NO_GUID,ONLINE_SHOP_GUID,CREATE_PERN_GUID,CREATE_TIME) VALUES('{0}','{1}','{2}','{3}','{4}',GETDATE())",
                wsGuid, empGuid, chatNoGuid, shopGuid, userGuid);
        }

        /// <summary>
        /// 一个事务执行全部语句，返回影响的总行数；出错时回滚并抛出
        /// </summary>
        public static int ExecuteSqlTranList(List<string> sqlList)
        {
            // Uses the overload that takes plain SQL strings, unlike AddWeek and DeleteShopChatNo,
            // which pass parameterized statement pairs.
            return DbHelperSQL.ExecuteSqlTran(sqlList);
        }

        #endregion
    }
}
