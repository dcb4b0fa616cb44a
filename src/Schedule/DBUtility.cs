/*
 * Provides the shared plumbing the schedule forms use: SQL Server access through one static
 * connection string, a status bridge that forms write to and a host listens on, file-based
 * exception logging, and the server's current time. Every DbHelperSQL call opens its own
 * connection from connectionString and closes it before returning, so no connection or transaction
 * outlives a call. The oper class keeps three static status strings, and each load_ method updates
 * one or two of them and then raises StatusChanged so a listener can redraw them together.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Drawing;
using System.IO;
using System.Text;
using System.Windows.Forms;

namespace DBUtility
{
    /// <summary>
    /// 公共连接字符串，由主程序登录时设置（切换客户库时与 DbHelperSQL.connectionString 一起改）
    /// </summary>
    public class PubConstant
    {
        public static string ConnectionString
        {
            get;
            set;
        }
    }

    /// <summary>
    /// SQL Server 数据访问，所有语句走当前的 connectionString
    /// </summary>
    public abstract class DbHelperSQL
    {
        /// <summary>
        /// This initializer runs once, when DbHelperSQL is first used, and copies whatever
        /// PubConstant holds then; afterwards the two values are independent and must be changed
        /// together.
        /// </summary>
        public static string connectionString = PubConstant.ConnectionString;

        /// <summary>
        /// 执行查询，返回数据集
        /// </summary>
        public static DataSet Query(string SQLString, params SqlParameter[] cmdParms)
        {
            using (SqlConnection connection = new SqlConnection(connectionString))
            {
                SqlCommand cmd = new SqlCommand(SQLString, connection);
                AddParameters(cmd, cmdParms);
                DataSet ds = new DataSet();
                using (SqlDataAdapter da = new SqlDataAdapter(cmd))
                {
                    // Fill opens and closes the connection itself, so no Open call is needed here;
                    // the first result table is named "ds" and also sits at Tables[0].
                    da.Fill(ds, "ds");
                }
                // Clearing detaches the SqlParameter objects, because a parameter held by one
                // command's collection cannot be added to another; callers can then reuse them.
                cmd.Parameters.Clear();
                return ds;
            }
        }

        /// <summary>
        /// 执行增删改，返回影响的行数
        /// </summary>
        public static int ExecuteSql(string SQLString, params SqlParameter[] cmdParms)
        {
            using (SqlConnection connection = new SqlConnection(connectionString))
            {
                connection.Open();
                using (SqlCommand cmd = new SqlCommand(SQLString, connection))
                {
                    AddParameters(cmd, cmdParms);
                    int rows = cmd.ExecuteNonQuery();
                    cmd.Parameters.Clear();
                    return rows;
                }
            }
        }

        /// <summary>
        /// 返回第一行第一列，没有结果时返回 null
        /// </summary>
        public static object GetSingle(string SQLString, params SqlParameter[] cmdParms)
        {
            using (SqlConnection connection = new SqlConnection(connectionString))
            {
                connection.Open();
                using (SqlCommand cmd = new SqlCommand(SQLString, connection))
                {
                    AddParameters(cmd, cmdParms);
                    object obj = cmd.ExecuteScalar();
                    cmd.Parameters.Clear();
                    // DBNull is mapped to null too, so a NULL in the first cell and an empty
                    // result look the same to callers.
                    return (obj == null || obj == DBNull.Value) ? null : obj;
                }
            }
        }

        /// <summary>
        /// 在一个事务里依次执行多条语句，返回影响的总行数；出错时回滚并抛出
        /// </summary>
        public static int ExecuteSqlTran(List<string> SQLStringList)
        {
            List<KeyValuePair<string, SqlParameter[]>> list = new List<KeyValuePair<string, SqlParameter[]>>();
            foreach (string sql in SQLStringList)
            {
                // Each statement gets a null parameter array, which AddParameters skips.
                list.Add(new KeyValuePair<string, SqlParameter[]>(sql, null));
            }
            return ExecuteSqlTran(list);
        }

        /// <summary>
        /// 带参数的事务执行
        /// </summary>
        public static int ExecuteSqlTran(List<KeyValuePair<string, SqlParameter[]>> cmdList)
        {
            using (SqlConnection connection = new SqlConnection(connectionString))
            {
                connection.Open();
                SqlTransaction tran = connection.BeginTransaction();
                try
                {
                    int count = 0;
                    foreach (KeyValuePair<string, SqlParameter[]> item in cmdList)
                    {
                        // Blank or whitespace-only entries are skipped rather than sent to the
                        // server.
                        if (string.IsNullOrEmpty(item.Key) || item.Key.Trim().Length == 0)
                        {
                            continue;
                        }
                        using (SqlCommand cmd = new SqlCommand(item.Key, connection, tran))
                        {
                            AddParameters(cmd, item.Value);
                            // Counts add up across statements: three statements affecting 2, 0 and
                            // 5 rows return 7.
                            count += cmd.ExecuteNonQuery();
                            cmd.Parameters.Clear();
                        }
                    }
                    tran.Commit();
                    return count;
                }
                catch
                {
                    // Any failure undoes every statement already run in this call, and throw;
                    // passes the original exception on with its stack trace.
                    tran.Rollback();
                    throw;
                }
            }
        }

        private static void AddParameters(SqlCommand cmd, SqlParameter[] cmdParms)
        {
            if (cmdParms == null)
            {
                return;
            }
            foreach (SqlParameter parm in cmdParms)
            {
                // null 一律按数据库 NULL 传
                if (parm.Value == null)
                {
                    // This changes the caller's parameter object itself, so the value stays
                    // DBNull.Value if that object is used again.
                    parm.Value = DBNull.Value;
                }
                cmd.Parameters.Add(parm);
            }
        }
    }

    /// <summary>
    /// 与主程序的联系：窗体图标和状态栏（查询条数、选中条数、耗时）
    /// </summary>
    public class oper
    {
        /// <summary>
        /// 各窗体使用的图标，主程序可替换
        /// </summary>
        public static Icon ico = SystemIcons.Application;

        /// <summary>
        /// 状态栏文字：总条数、选中条数、耗时
        /// </summary>
        public static string NumText = string.Empty;
        public static string SelectText = string.Empty;
        public static string TimeText = string.Empty;

        /// <summary>
        /// 状态栏文字变化时通知主程序刷新
        /// </summary>
        public static event EventHandler StatusChanged;

        /// <summary>
        /// 开始查询：条数显示为查询中，清空选中数
        /// </summary>
        public static void load_qty()
        {
            // The time text is left as it was; only the count and the selection are reset.
            NumText = "正在查询...";
            SelectText = string.Empty;
            Changed();
        }

        public static void load_num(string num)
        {
            // For example, load_num("25") sets "共 25 条".
            NumText = "共 " + num + " 条";
            Changed();
        }

        public static void load_select(string num)
        {
            SelectText = "选中 " + num + " 条";
            Changed();
        }

        /// <summary>
        /// 查询耗时，空串表示清空
        /// </summary>
        public static void load_time(string time)
        {
            // load_time(null) or load_time("") clears the time part, while "1.2s" becomes "耗时
            // 1.2s".
            TimeText = string.IsNullOrEmpty(time) ? string.Empty : "耗时 " + time;
            Changed();
        }

        private static void Changed()
        {
            // Copying the delegate first means a listener removed between the null test and the
            // call cannot cause a null invocation; listeners receive a null sender.
            EventHandler handler = StatusChanged;
            if (handler != null)
            {
                handler(null, EventArgs.Empty);
            }
        }
    }

    /// <summary>
    /// 异常日志：写到程序目录下 ErrorLog 文件夹，并提示日志编号
    /// </summary>
    public class Log
    {
        /// <summary>
        /// 写异常日志，返回日志编号（文件名）
        /// </summary>
        public static string WriteExceptionLog(string userName, string formName, string message)
        {
            string folder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ErrorLog");
            // CreateDirectory does nothing when the folder already exists, so it can run on every
            // call without error.
            Directory.CreateDirectory(folder);
            // The id runs from year down to millisecond in local time, 17 digits; two errors in
            // the same millisecond share it, and AppendAllText then adds the second entry to the
            // same file.
            string id = DateTime.Now.ToString("yyyyMMddHHmmssfff");
            StringBuilder sb = new StringBuilder();
            sb.AppendLine("时间：" + DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"));
            sb.AppendLine("用户：" + userName);
            sb.AppendLine("窗体：" + formName);
            sb.AppendLine(message);
            File.AppendAllText(Path.Combine(folder, id + ".log"), sb.ToString(), Encoding.UTF8);
            return id;
        }

        public static void ShowExceptionMessage(string logId)
        {
            MessageBox.Show("程序出现异常，已记录日志，编号：" + logId, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
    }

    /// <summary>
    /// 取数据库服务器时间
    /// </summary>
    public class SETCSS
    {
        /// <summary>
        /// 服务器当前时间，格式 yyyy-MM-dd HH:mm:ss
        /// </summary>
        public static string GetSysDate_yyyyMMdd_hhmmss()
        {
            // GETDATE() is read from the database server's clock rather than the local machine's,
            // and HH formats it in 24-hour time.
            DateTime now = Convert.ToDateTime(DbHelperSQL.GetSingle("SELECT GETDATE()"));
            return now.ToString("yyyy-MM-dd HH:mm:ss");
        }
    }
}
