/*
 * Holds process-wide static state and helpers for the schedule module. This includes the login
 * user's code, name and GUID plus employee, department, city and connection-string values; forms
 * such as the shift picker read these when logging errors. It also holds static column lists and
 * tables that any form can share. The helpers focus a grid row by key, copy text to the clipboard,
 * show an info message, and do week arithmetic in which weeks start on Monday and week 1 is the
 * first full Monday-to-Sunday week. Everything is static, so values set after login stay visible
 * to every caller until overwritten.
 */
using System;
using System.Data;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Columns;
using System.Collections.Generic;
using System.Globalization; 
using System.Windows.Forms;
namespace SCHEDULE {
    public class Management {

        #region 获取公共变量
        /// <summary>
        /// 获取公共变量
        /// </summary>
        public const string AreaCodeType = "AREA";
        public const string EmpType = "EMP";
        public const string EmpContractType = "EMP_CONTRACT";
        public const string ShiftType = "SHIFT";
        public const string ProjectType = "PROJECT";
        //线上购物类型
        public const string OnlineShopType = "ONLINE_SHOP";

        public const string ChatType = "CHAT_NO";

        public static string strEMP_GUID {
            set;
            get;
        }
        public static string strEMP_NAME {
            set;
            get;
        }

        public static string strEMP_CODE {
            set;
            get;
        }
        public static string strCITY_CODE {
            set;
            get;
        }
        public static string strDEPT_GUID {
            set;
            get;
        }
        public static string strDEPT_NAME {
            set;
            get;
        }

        public static string strCONSQL_OA {
            set;
            get;
        }

        public static string strCONSQL_CUST {
            set;
            get;
        }
        #endregion
        #region "登录用户公共参数"
        private static string strUSER_CODE;
        private static string strUSER_NAME;
        private static string strUSER_GUID;
        public static string strUSERCODE {
            get { return strUSER_CODE; }
            set { strUSER_CODE = value; }
        }
        public static string strUSERNAME {
            get { return strUSER_NAME; }
            set { strUSER_NAME = value; }
        }
        public static string strUSERGUID {
            get { return strUSER_GUID; }
            set { strUSER_GUID = value; }
        }

        #endregion

        /// <summary>
        /// Scans row handles 0 to RowCount-1, comparing the text of column fileName with guid; the
        /// first match becomes the only selected row and the focused row. With no match, the
        /// current selection and focus are left as they were.
        /// </summary>
        public static void GvRowFocuse(string guid, GridView gv,string fileName)
        {
            if (gv == null || gv.RowCount == 0) return;
            for (int i = 0; i < gv.RowCount; i++)
            {
                if (gv.GetRowCellValue(i, fileName).ToString() == guid)
                {
                    gv.ClearSelection();
                    gv.SelectRow(i);
                    gv.FocusedRowHandle = i;
                    return;
                }
            }
        }

        /// <summary>
        /// These are static and shared by every form, so their contents persist until some caller
        /// reassigns them.
        /// </summary>
        public static DataTable dt_columns;
        public static DataTable dt_columns_choose;
        public static List<GridColumn> lgc = new List<GridColumn>();
        public static List<string> lcname = new List<string>();

        public static DataTable dt_columns_mx;
        public static DataTable dt_columns_choose_mx;
        public static List<GridColumn> lgc2 = new List<GridColumn>();
        public static List<string> lcname2 = new List<string>();

        public static DataTable dt_cgoods_sku;
        public static DataTable dt_cgoods_sku_brcd;
        public static List<GridColumn> lgc3 = new List<GridColumn>();
        public static List<string> lcname3 = new List<string>();

        /// <summary>
        /// Returns false for null or empty text, and also when the clipboard call throws, for
        /// example when another process holds the clipboard. The true passed to SetDataObject keeps
        /// the text available after this program exits.
        /// </summary>
        public static bool SetTextToClipboard(string strText)
        {
            if (strText != null && strText.Length > 0)
            {
                try
                {
                    DataObject dataObject = new DataObject();
                    dataObject.SetData(DataFormats.UnicodeText, true, strText);
                    Clipboard.SetDataObject(dataObject, true);
                    return true;
                }
                catch
                {
                }
            }
            return false;
        }

        public static void proMess(string m)
        {
            MessageBox.Show(m, "提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
        }
        /// <summary>
        /// 获取某一年的最大周数
        /// </summary>
        /// <param name="year"></param>
        /// <returns></returns>
        public static int GetWeekAmount(int year)
        {
            // Under this rule Dec 31 always falls in the last week assigned to its own year, so
            // its week number is that year's week count, 52 or 53.
            DateTime dt = new DateTime(year, 12, 31);
            //   公历  
            GregorianCalendar gc = new GregorianCalendar();
            return gc.GetWeekOfYear(dt, CalendarWeekRule.FirstFullWeek, DayOfWeek.Monday);
        }
        /// <summary>
        /// 获取时间在一年中是第几周
        /// </summary>
        /// <param name="tim"></param>
        /// <returns></returns>
        public static int GetWeekOfYear(DateTime tim)
        {
            // 一年的第一个星期是第一个完整的星期(CalendarWeekRule.FirstFullWeek) ，定义第一个星期的第一天是星期一(DayOfWeek.Monday)  
            CultureInfo ci = new CultureInfo("zh-CN");
            ci.DateTimeFormat.CalendarWeekRule = CalendarWeekRule.FirstFullWeek;
            System.Globalization.Calendar calendar = ci.Calendar;
            CalendarWeekRule calendarWeekRule = ci.DateTimeFormat.CalendarWeekRule;
            System.DayOfWeek dayOfWeek = DayOfWeek.Monday;
            // Under FirstFullWeek, dates before the year's first Monday count in the previous
            // year's last week, so early January can return 52 or 53.
            int weekOfYear = calendar.GetWeekOfYear(tim, calendarWeekRule, dayOfWeek);
            return weekOfYear;
        }
        /// <summary>
        /// 根据时间获取所在周的周日日期
        /// </summary>
        /// <param name="tim"></param>
        /// <returns></returns>
        public static DateTime GetRiQi(DateTime tim) {

            // DayOfWeek is numbered Sunday=0 through Saturday=6; Sunday is counted as 7, the last
            // day of its Monday-start week, so 7 - i is the distance to that week's Sunday, e.g.
            // Wednesday (3) adds 4 days and Sunday adds none.
            int i = tim.DayOfWeek == DayOfWeek.Sunday ? 7 : Convert.ToInt32(tim.DayOfWeek);
            // Here 1 - i steps back to Monday, e.g. Wednesday (3) moves back 2 days; the Sunday
            // computed from l is what is returned.
            int f = -1 * i + 1;//获取周一日控
            int l = 7 - i;//获取周日日期
            DateTime weekTime1 = tim.AddDays(f);//传入本周期任一日控，获取周一日期
            DateTime weekTime2 = tim.AddDays(l);//传入本周期任一日控，获取周日日期
            return weekTime2;
        }
        /// <summary>
        /// 通过一年中的第几周获取日期
        /// </summary>
        /// <param name="year"></param>
        /// <param name="week"></param>
        /// <returns></returns>
        public static DateTime GetWeekTime(int year, int week) {
            // Computes the 1-based day-of-year of the Monday of the requested week, counting week
            // 1 from the first Monday of January, the same rule GetWeekOfYear uses. It starts at
            // 7*(week-1)+1, then the switch adds the gap from Jan 1 to that Monday. Example: if
            // Jan 1 is a Wednesday and week is 2, days = 8 + 5 = 13, giving Jan 13, the second
            // Monday.
            int days = 0;
            days += (7 * (week - 1)) + 1;
            DateTime day = DateTime.Parse(year.ToString() + "-1-1");
            // A Jan 1 that is already a Monday needs no shift, so Monday has no case.
            switch (day.DayOfWeek) {
                case DayOfWeek.Tuesday://如果是星期二，
                    days += 6;
                    break;
                case DayOfWeek.Wednesday:
                    days += 5;
                    break;
                case DayOfWeek.Thursday:
                    days += 4;
                    break;
                case DayOfWeek.Friday:
                    days += 3;
                    break;
                case DayOfWeek.Saturday:
                    days += 2;
                    break;
                case DayOfWeek.Sunday:
                    days++;
                    break;
            }
            // Turns the day-of-year into a month and day by subtracting whole months until the
            // remainder fits in month i; a remainder equal to the month's length is its last day.
            int i = 1;
            for (; i < 13; i++)//年的月份
            {
                int daysinMonth = DateTime.DaysInMonth(year, i);
                if (days > daysinMonth) {
                    days -= daysinMonth;
                } else {
                    break;
                }
            }
            // Running past December rolls the remainder into January of the next year, e.g. a
            // leftover of 3 gives Jan 3 of year + 1.
            if (i == 13 && days != 0) {
                return Convert.ToDateTime((year + 1).ToString() + "-1-" + days.ToString());
            } else if (i == 13 && days == 0) {
                return Convert.ToDateTime(year.ToString() + "-12-31");
            } else {
                // The date is built as year-month-day text, so the result depends on
                // Convert.ToDateTime parsing that text under the current culture.
                return Convert.ToDateTime(year.ToString() + "-" + i.ToString() + "-" + days.ToString());
            }
        }
    }
}
