/*
 * Reads employees from T_EMP: a lookup by GUID that never returns null, and a list of employees
 * whose USE_YN is 'Y', ordered by EMP_CODE, with the columns the employee picker grid shows.
 */
using System;
using System.Collections;
using System.Data;
using System.Data.SqlClient;
using DBUtility;

namespace HRLogic
{
    /// <summary>
    /// 员工 T_EMP
    /// </summary>
    public class T_EMP
    {
        public Guid EMP_GUID { get; set; }
        public string EMP_NAME { get; set; }
    }

    /// <summary>
    /// 人事：员工查询（OA 库 T_EMP）
    /// </summary>
    public class EMP_LOGIC
    {
        /// <summary>
        /// 按员工 GUID 取员工；找不到时返回空对象（EMP_NAME 为 null），不返回 null
        /// </summary>
        public static T_EMP GetModel(string empGuid)
        {
            T_EMP model = new T_EMP();
            Guid guid;
            // Text that is not a GUID skips the query and returns the empty model, with EMP_GUID
            // left as Guid.Empty.
            if (!Guid.TryParse(empGuid, out guid))
            {
                return model;
            }
            DataSet ds = DbHelperSQL.Query("SELECT EMP_GUID,EMP_NAME FROM T_EMP WHERE EMP_GUID=@EMP_GUID",
                new SqlParameter("@EMP_GUID", guid));
            if (ds.Tables[0].Rows.Count > 0)
            {
                // Only the first row is read; if no row matches, the model stays empty just as for
                // bad input.
                DataRow row = ds.Tables[0].Rows[0];
                model.EMP_GUID = (Guid)row["EMP_GUID"];
                model.EMP_NAME = row["EMP_NAME"].ToString();
            }
            return model;
        }

        /// <summary>
        /// 在职员工列表；调用方传空条件表，返回全部在职员工
        /// </summary>
        public static DataSet GetList(Hashtable condition)
        {
            return DbHelperSQL.Query("SELECT EMP_GUID,EMP_CODE,EMP_NAME,SEX,DEPT_NAME,POSITION_NAME,CITY_CODE FROM T_EMP "
                + "WHERE USE_YN='Y' ORDER BY EMP_CODE");
        }
    }
}
