/*
 * Holds the operation-log record with its writer and reader, plus helpers that format field
 * changes. A LogStruct keeps one field's old value, takes a new value and reports and formats the
 * change, and LogList groups them for lookup by field name. Log rows go through DbHelperSQL, so
 * they land in whatever database its connection string points at. A separate namespace passes one
 * shift lookup unchanged to SCHEDULE.SCHEDULE_LOGIC.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using DBUtility;

namespace BASE_LOGIC
{
    /// <summary>
    /// 操作日志 T_ALL_OPER_LOG
    /// </summary>
    public class T_ALL_OPER_LOG
    {
        public Guid? LOG_GUID { get; set; }
        public string SOUR_CODE { get; set; }
        public string OPER_TYPE { get; set; }
        public Guid? OPER_PERN_GUID { get; set; }
        public string OPER_CONTENT { get; set; }
    }

    /// <summary>
    /// 一个字段的修改前后值，用于拼写修改日志
    /// </summary>
    public class LogStruct
    {
        public LogStruct(string fieldName, string oldValue)
        {
            this.FieldName = fieldName;
            this.OldValue = oldValue;
            // 没有赋新值时视为未修改
            this.NewValue = oldValue;
        }

        public string FieldName { get; private set; }
        public string OldValue { get; private set; }
        public string NewValue { get; set; }

        public bool IsValueChanged()
        {
            // Null and empty compare equal here, so old null and new "" count as unchanged, while
            // "a" to "b" counts as changed.
            return (OldValue ?? string.Empty) != (NewValue ?? string.Empty);
        }

        /// <summary>
        /// 例：备注:[旧]->[新];
        /// </summary>
        public string GetLogStr()
        {
            // A change of 备注 from "a" to "b" gives "备注:[a]->[b]; ", and the trailing "; "
            // separates entries when several results are joined.
            return string.Format("{0}:[{1}]->[{2}]; ", FieldName, OldValue, NewValue);
        }
    }

    /// <summary>
    /// 字段日志列表，按字段名取
    /// </summary>
    public class LogList : IEnumerable
    {
        private List<LogStruct> list = new List<LogStruct>();

        public void Add(LogStruct log)
        {
            list.Add(log);
        }

        public LogStruct this[string fieldName]
        {
            get
            {
                // The linear scan returns the first entry with a matching name, so a duplicated
                // field name hides later entries; an absent name throws instead of returning null.
                foreach (LogStruct log in list)
                {
                    if (log.FieldName == fieldName)
                    {
                        return log;
                    }
                }
                throw new KeyNotFoundException("日志字段不存在：" + fieldName);
            }
        }

        public IEnumerator GetEnumerator()
        {
            return list.GetEnumerator();
        }
    }

    /// <summary>
    /// 操作日志的读写
    /// </summary>
    public class BASE_LOG
    {
        public static int WriteBaseLog(T_ALL_OPER_LOG model)
        {
            string sql = "INSERT INTO T_ALL_OPER_LOG(LOG_GUID,SOUR_CODE,OPER_TYPE,OPER_PERN_GUID,OPER_CONTENT,OPER_TIME) "
                + "VALUES(@LOG_GUID,@SOUR_CODE,@OPER_TYPE,@OPER_PERN_GUID,@OPER_CONTENT,GETDATE())";
            // A null LOG_GUID gets a fresh GUID, OPER_TIME comes from the database server clock,
            // and other null fields are stored as NULL by DbHelperSQL's parameter handling; the
            // result is the affected row count.
            return DbHelperSQL.ExecuteSql(sql,
                new SqlParameter("@LOG_GUID", model.LOG_GUID ?? Guid.NewGuid()),
                new SqlParameter("@SOUR_CODE", model.SOUR_CODE),
                new SqlParameter("@OPER_TYPE", model.OPER_TYPE),
                new SqlParameter("@OPER_PERN_GUID", model.OPER_PERN_GUID),
                new SqlParameter("@OPER_CONTENT", model.OPER_CONTENT));
        }

        /// <summary>
        /// 某条记录某类型的操作日志，新的在前
        /// </summary>
        public static DataSet GetBaseOperLogList(string sourCode, string operType)
        {
            string sql = "SELECT LOG_GUID,SOUR_CODE,OPER_TYPE,OPER_PERN_GUID,OPER_CONTENT,OPER_TIME FROM T_ALL_OPER_LOG "
                + "WHERE SOUR_CODE=@SOUR_CODE AND OPER_TYPE=@OPER_TYPE ORDER BY OPER_TIME DESC";
            // Both filters must match exactly, and rows come back newest first in the first table
            // of the returned set.
            return DbHelperSQL.Query(sql,
                new SqlParameter("@SOUR_CODE", sourCode),
                new SqlParameter("@OPER_TYPE", operType));
        }
    }
}

namespace BASE.Logic
{
    /// <summary>
    /// 公共逻辑里的排班查询，与 SCHEDULE.SCHEDULE_LOGIC 同一张表
    /// </summary>
    public class SCHEDULE_LOGIC
    {
        public static SCHEDULE.T_WORKING_SHIFT GetT_WORKING_SHIFTModel(string wsGuid)
        {
            return SCHEDULE.SCHEDULE_LOGIC.GetT_WORKING_SHIFTModel(wsGuid);
        }
    }
}
