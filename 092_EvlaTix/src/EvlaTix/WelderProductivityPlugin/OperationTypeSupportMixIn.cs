using EvlaTix.KMLib;
using GalleVio;
using Ralvero.Common.Data;

namespace EvlaTix.WelderProductivityPlugin
{
    /// <summary>Which operation types a kind of machine logs: a welder its welding work, another machine its cutting work</summary>
    internal static class OperationTypeSupportMixIn
    {
        public static bool Support(this OperationType type, MachineMajorType majorType) =>
            majorType.IsWelderGroup()
                ? type.EqualsAny(OperationType.Weld, OperationType.Move, OperationType.Wait, OperationType.Cleaner, OperationType.WireCut,
                    OperationType.Search, OperationType.ChipChange, OperationType.Retry, OperationType.Pause)
                : type.EqualsAny(OperationType.Cut, OperationType.FastFeed, OperationType.Other, OperationType.Pause);
    }
}
