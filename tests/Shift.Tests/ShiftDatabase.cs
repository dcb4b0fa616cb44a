/*
 * Starts one TdsServer instance before any test in the namespace runs, on Port, with a new
 * temporary data folder. It creates the OA and CUST databases from the scripts in the test
 * output's Database folder, then points both DBUtility global connection strings at OA. Teardown
 * stops the server and deletes the folder. The Guid fields are ids of seed rows that the tests
 * refer to.
 */
using System;
using System.Collections.Generic;
using System.IO;
using DBUtility;
using NUnit.Framework;

namespace Shift.Tests
{
    /// <summary>
    /// 整个测试程序集共用一个 SQL Server 替身（端口 14332），OA 库和客户库由 src/Shift/Database 的脚本建立
    /// </summary>
    [SetUpFixture]
    public class ShiftDatabase
    {
        public const int Port = 14332;
        /// <summary>
        /// Pooling is off, so each connection is opened anew instead of being reused from a pool.
        /// </summary>
        public static string OaConnection = "Data Source=127.0.0.1," + Port + ";Initial Catalog=OA;User ID=sa;Password=sa;Pooling=false";
        public static string CustConnection = "Data Source=127.0.0.1," + Port + ";Initial Catalog=CUST;User ID=sa;Password=sa;Pooling=false";

        // 种子数据里的员工
        public static readonly Guid ZhangWei = new Guid("0e000001-0000-4000-a000-000000000001");   // 项目经理
        public static readonly Guid LiuYang = new Guid("0e000002-0000-4000-a000-000000000002");    // 运营主管（审核人）
        public static readonly Guid WangFang = new Guid("0e000003-0000-4000-a000-000000000003");
        public static readonly Guid LiNa = new Guid("0e000004-0000-4000-a000-000000000004");
        public static readonly Guid Taobao = new Guid("0d000001-0000-4000-a000-000000000001");
        public static readonly Guid Tmall = new Guid("0d000002-0000-4000-a000-000000000002");
        public static readonly Guid HuacaiCust = new Guid("0c000001-0000-4000-a000-000000000001");

        private TdsServer.Server server;
        private string folder;

        [OneTimeSetUp]
        public void Start()
        {
            // A new folder for each run, so no data from earlier runs is present.
            folder = Path.Combine(Path.GetTempPath(), "shift-tests-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(folder);
            string sql = Path.Combine(TestContext.CurrentContext.TestDirectory, "Database");
            server = TdsServer.Server.Start(Port, folder, new Dictionary<string, string> {
                { "OA", Path.Combine(sql, "OA.sql") },
                { "CUST", Path.Combine(sql, "CUST.sql") } });
            // Both helpers read their own static string, so both are set.
            PubConstant.ConnectionString = OaConnection;
            DbHelperSQL.connectionString = OaConnection;
        }

        [OneTimeTearDown]
        public void Stop()
        {
            server.Stop();
            Directory.Delete(folder, true);
        }
    }
}
