using System.Drawing;

namespace EvlaTix.KMV.Properties
{
    /// <summary>
    /// The viewer's button and menu images. The pictures are not in the tree: each is a blank 16x16
    /// placeholder.
    /// </summary>
    internal static class Resources
    {
        static Bitmap Blank() => new Bitmap(16, 16);

        public static Bitmap Ok15 => Blank();
        public static Bitmap close => Blank();
        public static Bitmap Folder => Blank();
        public static Bitmap Graph24 => Blank();
        public static Bitmap Cancel15 => Blank();
        public static Bitmap Administrator => Blank();
        public static Bitmap AccountRestriction => Blank();
        public static Bitmap AtcEvent => Blank();
        public static Bitmap ToolCatalogSetting => Blank();
        public static Bitmap PcAuthentication => Blank();
        public static Bitmap MachineryInfo => Blank();
        // The operation tiles' menu images
        public static Bitmap ToolLifeMonitor => Blank();
        public static Bitmap AlternativeMachinerySearchMenu => Blank();
        public static Bitmap RemoteDesktopt => Blank();
        public static Bitmap LoggerConfig_Menu => Blank();
        public static Bitmap Remote => Blank();
        public static Bitmap DataAttribution => Blank();
        public static Bitmap MachineDataSharing => Blank();
        public static Bitmap MesLinkMenu => Blank();
        public static Bitmap DbReplication => Blank();

        // The history search's context menu images
        public static Bitmap AiAlarm => Blank();
        public static Bitmap BottleneckSearch => Blank();
        public static Bitmap CraneInspection => Blank();
        public static Bitmap CuttingForceStabilized => Blank();
        public static Bitmap DriveRecorder => Blank();
        public static Bitmap DriveRecorderWin => Blank();
        public static Bitmap Excel => Blank();
        public static Bitmap BarGraphFile => Blank();
        public static Bitmap ImageJudge => Blank();
        public static Bitmap Machine3d => Blank();
        public static Bitmap PdfFile => Blank();
        public static Bitmap Photo => Blank();
        public static Bitmap PhotoWin => Blank();
        public static Bitmap ProcessData => Blank();
        public static Bitmap ProcessSupplement => Blank();
        public static Bitmap ProgramEvaluation => Blank();
        public static Bitmap SuperimposeData => Blank();
        public static Bitmap TimeChart => Blank();
        // The time chart's menu and row icons
        public static Bitmap TimeChartFile => Blank();
        public static Bitmap EnOceanSensorData => Blank();
        public static Bitmap WorkerLinkage => Blank();
        // The operating status monitor's buttons and menu
        public static Bitmap Refresh24 => Blank();
        public static Bitmap ArrowBottom14B => Blank();
        public static Bitmap Select20 => Blank();
        public static Bitmap Excel20 => Blank();
        public static Bitmap Edit20 => Blank();
        public static Bitmap WelderProductivity => Blank();
        public static Bitmap WattMeter => Blank();
        public static Bitmap WeldingAmountCalc => Blank();

        // The cut result screen's buttons and menu
        public static Bitmap Menu20 => Blank();
        public static Bitmap Report => Blank();
        public static Bitmap ReportComparison => Blank();
        public static Bitmap ManageCuttingTools => Blank();
        public static Bitmap ProcessEnd => Blank();
        public static Bitmap ChipFlagmentForm => Blank();
        public static Bitmap CalcCutConditionOnHob_Menu => Blank();
        public static Bitmap AbnormalDetectionAiLearning => Blank();
        public static Bitmap ChatterSuppressionPrg => Blank();
        public static Bitmap HighSamplingMenuIcon => Blank();

        // The history kinds' window icons
        static Icon BlankIcon() => Icon.FromHandle(Blank().GetHicon());
        public static Icon AiAlarmIcon => BlankIcon();
        public static Icon AlermIcon => BlankIcon();
        public static Icon AnonymousCuttingConditionIcon => BlankIcon();
        public static Icon ConsumableChangeMenuIcon => BlankIcon();
        public static Icon CraneInspectionHistoryMenuIcon => BlankIcon();
        public static Icon CuttingConditionDbIcon => BlankIcon();
        public static Icon CuttingConditionIcon => BlankIcon();
        public static Icon GearHobbingConditionDbIcon => BlankIcon();
        public static Icon ImageJudgeIcon => BlankIcon();
        public static Icon IndicatorHistoryForm => BlankIcon();
        public static Icon OnOffIcon => BlankIcon();
        public static Icon OperatingStatusIcon => BlankIcon();
        public static Icon PhotoIcon => BlankIcon();
        public static Icon ProcessEndIcon => BlankIcon();
        public static Icon ProcessRecordIcon => BlankIcon();
        public static Icon ProcessStartIcon => BlankIcon();
        public static Icon ProcessStopIcon => BlankIcon();
        public static Icon ProductionVolumeHistoryIcon => BlankIcon();
        public static Icon SearchToolingList1 => BlankIcon();
        public static Icon StopInPrgIcon => BlankIcon();
        public static Icon WeldingConditionDbIcon => BlankIcon();
        public static Icon WeldingConditionIcon => BlankIcon();
        public static Icon RemoteIcon => BlankIcon();
        public static Icon chipChangeForn => BlankIcon();
    }
}
