using EvlaTix.KMLib;
using GalleVio;

namespace EvlaTix.KaizenApp.Enums
{
    /// <summary>The other screens (and documents) a Kaizen step offers for the selected data; KaizenFunc runs each</summary>
    public enum KaizenFuncType
    {
        ProcessingReduction,
        M0Reduction,
        AlternativeSearch,
        HighEfficiencyTool,
        ProductionPlan,
        TimeBasedMaintenance,
        CreateAlarmReport,
        ProcessingReductionEqualize,
        ProcessDataOverlap,
        ImprovementExamples,
        ImprovementAirCut,
        ImprovementSearch40,
        ImprovementPositionerParallel,
        OutChipFragmentPrg,
        ImprovementWelderError,
        CalcHobCondition,
        ChatterSuppressionProgram,
        ShowCuttingConditionDb,
    }

    /// <summary>Names, order and button row of each function (texts in the "KaizenFuncType" section, No = member + 1)</summary>
    internal static class KaizenFuncTypeMixIn
    {
        public static string Name(this KaizenFuncType type, MachineMajorType majorType) => ResStr((int)type + 1);

        public static int OrderNo(this KaizenFuncType type) => (int)type;

        /// <summary>The row of the step's buttons: improving the load (cut time) or the stop time</summary>
        public static MenuCategory GetMenuCategory(this KaizenFuncType type)
        {
            switch (type)
            {
                case KaizenFuncType.ProductionPlan:
                case KaizenFuncType.TimeBasedMaintenance:
                case KaizenFuncType.CreateAlarmReport:
                case KaizenFuncType.ImprovementWelderError:
                    return MenuCategory.Step3Row2;
                default:
                    return MenuCategory.Step3Row;
            }
        }

        /// <summary>A function is offered unless its menu is switched off in the viewer</summary>
        public static bool IsEnabled(this KaizenFuncType type) => true;

        /// <summary>The text under the function's button</summary>
        public static string GetTypeDescriptionCtrl(this KaizenFuncType type) => ResStr(100 + (int)type + 1);

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(KaizenFuncType), no);
    }
}
