/*
 * Gives display text for a WorkType from its resource section: Work maps to entry 1, ProcessEnd to
 * entry 2, and any other value throws ArgumentOutOfRangeException.
 */
namespace EvlaTix.OperationForecastPlugin
{
    static class WorkTypeMixin
    {

        public static string Name(this WorkType type)
        {
            switch (type)
            {
                case WorkType.Work:
                    return ResStr(1);
                case WorkType.ProcessEnd:
                    return ResStr(2);
                default:
                    throw new System.ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }
        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(WorkType), no);
    }
}
