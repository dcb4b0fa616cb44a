/*
 * Replaces three captions of the scheduler control with Chinese text. Every other string id falls
 * through to the library's default localizer.
 */
using DevExpress.XtraScheduler.Localization;

namespace SCHEDULE
{
    /// <summary>
    /// 排班日历的中文文字
    /// </summary>
    public class ScheduleLocalizer : SchedulerLocalizer
    {
        public override string GetLocalizedString(SchedulerStringId id)
        {
            switch (id)
            {
                case SchedulerStringId.MenuCmd_OpenAppointment:
                    return "打开";
                case SchedulerStringId.MenuCmd_DeleteAppointment:
                    return "删除";
                case SchedulerStringId.Caption_Appointment:
                    // Appointments are called 排班 here, matching the working-shift term of the data
                    // model.
                    return "排班";
                default:
                    return base.GetLocalizedString(id);
            }
        }
    }
}
