/*
 * Extension methods on StationActionType: IsExecType counts every value except None as executable,
 * and GetOperationSimpleStr maps each value to a short display label.
 */
namespace EvlaTix.KMLL.TransferRobots
{
    public static class StationActionTypeMixin
    {
        public static bool IsExecType(this StationActionType type)
        {
            return type != StationActionType.None;
        }
        public static string GetOperationSimpleStr(this StationActionType type)
        {
            switch (type)
            {
                case StationActionType.None: return "";
                case StationActionType.Wait: return "Standby";
                case StationActionType.ExecPrg: return "PgExec.";
                // The Charge label is read from the resource table under CurrentScheduleInfo,
                // entry 1, while the other labels are fixed strings.
                case StationActionType.Charge: return ResStr(1);
                default:
                    // Any value without a case throws, so a new StationActionType member needs a
                    // label here.
                    throw new System.ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        private static string ResStr(int no) => Program.ResStr.Get("CurrentScheduleInfo", no);
    }
}
