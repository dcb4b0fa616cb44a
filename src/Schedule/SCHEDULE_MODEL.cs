/*
 * Plain data classes mirror the rows of the scheduling tables and carry no behaviour of their own.
 * They are tied together only by Guid values. T_WORKING_SHIFT pairs a project with a shift and
 * gives concrete begin and end times. T_PROJECT_SHIFT and T_PROJECT_EMP are link rows that attach
 * shifts and employees to a project. T_ONLINE_SHOP_CHAT links shops to chat numbers in the same
 * way. Nullable Guid properties mean a reference may be absent, so readers must check HasValue
 * before following a link.
 */
using System;

namespace SCHEDULE
{
    /// <summary>
    /// 调班替班申请 T_ADJU_WS（状态：N 未确认，Y 同意，J 拒绝，P 待审核）
    /// </summary>
    public class T_ADJU_WS
    {
        /// <summary>
        /// Primary key of the request; a non-nullable Guid, so a new object holds an empty Guid
        /// until one is assigned.
        /// </summary>
        public Guid ADJU_GUID { get; set; }
        public string ADJU_TYPE { get; set; }
        /// <summary>
        /// The requester and the person asked to adjust are separate nullable references, so either
        /// side may be unset on a row.
        /// </summary>
        public Guid? REQUEST_EMP_GUID { get; set; }
        /// <summary>
        /// Non-nullable, so an unset value is DateTime.MinValue rather than null; code that filters
        /// by time should not rely on null here.
        /// </summary>
        public DateTime REQUEST_TIME { get; set; }
        /// <summary>
        /// The requester's shift and the target shift are both Guid? values of the same type as
        /// T_WORKING_SHIFT.WS_GUID.
        /// </summary>
        public Guid? REQUEST_WS_GUID { get; set; }
        public string REQUEST_REASON { get; set; }
        public Guid? ADJU_EMP_GUID { get; set; }
        public Guid? ADJU_WS_GUID { get; set; }
        /// <summary>
        /// Status codes are kept as strings, so comparisons must match the exact text; an unknown
        /// or null value matches no listed status.
        /// </summary>
        public string ADJU_STUS { get; set; }
        public string ADJU_REMARK { get; set; }
        public Guid? APPR_PERN_GUID { get; set; }
        /// <summary>
        /// Stays null until an approval time is assigned, unlike REQUEST_TIME.
        /// </summary>
        public DateTime? APPR_TIME { get; set; }
        public string APPR_STUS { get; set; }
        public string APPR_REMARK { get; set; }
        public string ADJU_WS_STUS { get; set; }
        /// <summary>
        /// A string flag rather than a bool; the same pattern recurs on most classes here, so
        /// filtering on it is a text comparison.
        /// </summary>
        public string USE_YN { get; set; }
    }

    /// <summary>
    /// 排班（某项目某天的一个班次） T_WORKING_SHIFT
    /// </summary>
    public class T_WORKING_SHIFT
    {
        public Guid WS_GUID { get; set; }
        public Guid? PROJECT_GUID { get; set; }
        public Guid? SHIFT_GUID { get; set; }
        /// <summary>
        /// Full date-and-time values, unlike the time-only pattern of T_SHIFT, so a working shift
        /// can be placed on a calendar directly.
        /// </summary>
        public DateTime BEING_TIME { get; set; }
        public DateTime END_TIME { get; set; }
    }

    /// <summary>
    /// 班次 T_SHIFT（时间的日期固定为 2012-01-01）
    /// </summary>
    public class T_SHIFT
    {
        public Guid SHIFT_GUID { get; set; }
        public string SHIFT_NAME { get; set; }
        /// <summary>
        /// Only the time-of-day part carries meaning; to place a shift on a given day, take
        /// TimeOfDay and add it to that day's date.
        /// </summary>
        public DateTime BEGIN_TIME { get; set; }
        public DateTime END_TIME { get; set; }
        public string CITY_CODE { get; set; }
        public string REMARK { get; set; }
        public Guid? CREATE_PERN_GUID { get; set; }
        public Guid? MODIFY_PERN_GUID { get; set; }
        public string USE_YN { get; set; }
    }

    /// <summary>
    /// 项目 T_PROJECT
    /// </summary>
    public class T_PROJECT
    {
        public Guid PROJECT_GUID { get; set; }
        public string PROJECT_NAME { get; set; }
        public Guid? PJ_MANAGER_GUID { get; set; }
        public Guid? PJ_DIRECTOR { get; set; }
        public string PJ_ADDR { get; set; }
        public string PJ_CUST_NAME { get; set; }
        public string PJ_CUST_TEL { get; set; }
        public string PJ_CUST_QQ { get; set; }
        public string PJ_CUST_ALIWW { get; set; }
        public DateTime? PJ_BEGIN_TIME { get; set; }
        public DateTime? PJ_END_TIME { get; set; }
        public string REMARK { get; set; }
        public string USE_YN { get; set; }
        public Guid? CREATE_PERN_GUID { get; set; }
        public Guid? MODIFY_PERN_GUID { get; set; }
        public Guid BELRONIX_CUST_GUID { get; set; }
    }

    /// <summary>
    /// 项目的店铺 T_ONLINE_SHOP（主键与客户库的店铺相同）
    /// </summary>
    public class T_ONLINE_SHOP
    {
        public Guid ONLINE_SHOP_GUID { get; set; }
        public string ONLINE_SHOP_NAME { get; set; }
        public Guid? PROJECT_GUID { get; set; }
        /// <summary>
        /// Non-nullable, so every shop has a type value; T_CHAT_NO.SOUR_GUID is nullable by
        /// contrast, so a chat number may carry no type.
        /// </summary>
        public Guid ONLINE_SHOP_TYPE_GUID { get; set; }
        public string ONLINE_SHOP_SHORT_NAME { get; set; }
        public string NICK { get; set; }
        public string TITLE { get; set; }
        public string ONLINE_SHOP_DESC { get; set; }
        public string BULLETIN { get; set; }
        public string ONLINE_SHOP_TEL { get; set; }
        public string ONLINE_SHOP_POST_CODE { get; set; }
        public DateTime? STAR_DATE { get; set; }
        public DateTime? END_DATE { get; set; }
        public string SELLER_NAME { get; set; }
        public string SELLER_AREAID { get; set; }
        public string SELLER_ADDR { get; set; }
        public string SELLER_POST_CODE { get; set; }
        public string SELLER_TEL { get; set; }
        public string SELLER_MOBILE { get; set; }
        public string SELLER_REMARK { get; set; }
        public string USE_YN { get; set; }
        public string REMARK { get; set; }
        public Guid? CREATE_PERN_GUID { get; set; }
        public Guid? MODIFY_PERN_GUID { get; set; }
    }

    /// <summary>
    /// 挂号（聊天号） T_CHAT_NO，SOUR_GUID 为店铺类型
    /// </summary>
    public class T_CHAT_NO
    {
        public Guid CHAT_NO_GUID { get; set; }
        public Guid? SOUR_GUID { get; set; }
        public string CHAT_NO { get; set; }
        public string REMARK { get; set; }
        public Guid? CREATE_PERN_GUID { get; set; }
        public Guid? MODIFY_PERN_GUID { get; set; }
        public string USE_YN { get; set; }
    }

    /// <summary>
    /// 店铺与挂号的关联 T_ONLINE_SHOP_CHAT
    /// </summary>
    public class T_ONLINE_SHOP_CHAT
    {
        public Guid? ONLINE_SHOP_GUID { get; set; }
        /// <summary>
        /// Stored as a string, while T_CHAT_NO.CHAT_NO_GUID is a Guid, so joining the two needs a
        /// conversion or a string comparison.
        /// </summary>
        public string CHAT_NO_GUID { get; set; }
        public string USE_YN { get; set; }
        public string REMARK { get; set; }
    }

    /// <summary>
    /// 项目班次 T_PROJECT_SHIFT
    /// </summary>
    public class T_PROJECT_SHIFT
    {
        /// <summary>
        /// Both sides of the link are nullable, and no key property exists on this class, so
        /// uniqueness of a project-shift pair is not enforced here.
        /// </summary>
        public Guid? PROJECT_GUID { get; set; }
        public Guid? SHIFT_GUID { get; set; }
        public Guid? CREATE_PERN_GUID { get; set; }
        public string USE_YN { get; set; }
    }

    /// <summary>
    /// 项目员工 T_PROJECT_EMP
    /// </summary>
    public class T_PROJECT_EMP
    {
        public Guid? PROJECT_GUID { get; set; }
        /// <summary>
        /// Same link shape as T_PROJECT_SHIFT, pairing a project with an employee.
        /// </summary>
        public Guid? EMP_GUID { get; set; }
        public Guid? CREATE_PERN_GUID { get; set; }
        public string USE_YN { get; set; }
    }
}
