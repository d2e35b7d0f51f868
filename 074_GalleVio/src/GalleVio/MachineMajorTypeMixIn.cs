using System;
using System.Collections.Generic;
using System.Linq;

namespace GalleVio
{
    /// <summary>
    /// Groups of <see cref="MachineMajorType"/> that the data contracts ask about.
    /// </summary>
    public static class MachineMajorTypeMixIn
    {
        /// <summary>Every kind a machine can have (All, the display filter, is no kind).</summary>
        public static List<MachineMajorType> GetAll() =>
            Enum.GetValues(typeof(MachineMajorType)).Cast<MachineMajorType>().Where(x => x != MachineMajorType.All).ToList();

        /// <summary>
        /// The kinds the logger configuration page lets the user pick for an edge device: those a logger watches; for a
        /// device used only to manage loggers, those watched over the network (IsRemote)
        /// </summary>
        public static List<MachineMajorType> GetAllViewerSelectable(bool forLoggerManagerUseDevice) =>
            GetAll().Where(x => x >= MachineMajorType.MachiningCenter && x.LoggingSupport() && (!forLoggerManagerUseDevice || x.IsRemote())).ToList();

        /// <summary>Arc welders: the gas-shielded (GMAW) and the plain arc welder.</summary>
        public static bool IsArcWelder(this MachineMajorType type) =>
            type == MachineMajorType.GMAW || type == MachineMajorType.ARCWELDER;

        /// <summary>No laser welder kind is registered among the kinds.</summary>
        public static bool IsLaserWelder(this MachineMajorType type) => false;

        /// <summary>The kind's name, as the enum spells it</summary>
        public static string Name(this MachineMajorType type) => type.ToString();

        public static bool IsWelderRobot(this MachineMajorType type) => type == MachineMajorType.溶接ロボット;

        public static bool IsWelderGroup(this MachineMajorType type) => type.IsArcWelder() || type.IsLaserWelder() || type.IsWelderRobot();

        /// <summary>The kinds whose programs (NC programs, welder jobs) are recorded and their changes kept</summary>
        public static bool ProgramSupport(this MachineMajorType type) => type.IsMc() || type.IsWelderGroup();

        public static bool IsTransferRobotsArm(this MachineMajorType type) => type == MachineMajorType.搬送ロボット;

        /// <summary>No handling robot, IoT positioner or CSV linkage kind is registered among the kinds.</summary>
        public static bool IsHandlingRobot(this MachineMajorType type) => false;
        public static bool IsIotPositioner(this MachineMajorType type) => false;
        public static bool IsCsvGroup(this MachineMajorType type) => false;
        public static bool IsCsv(this MachineMajorType type) => type.IsCsvGroup();
        public static bool IsTransferRobot(this MachineMajorType type) => type == MachineMajorType.搬送ロボット;
        // Kinds the andon's markers name that this list of kinds does not hold
        public static bool IsEnOcean(this MachineMajorType type) => false;
        public static bool IsCamera(this MachineMajorType type) => false;
        public static bool IsPlc(this MachineMajorType type) => false;
        public static bool IsHumanDetect(this MachineMajorType type) => false;
        public static bool IsObjectDetection(this MachineMajorType type) => false;
        public static bool IsFallbackServer(this MachineMajorType type) => false;
        /// <summary>The size of the kinds' and machines' small pictures</summary>
        public static System.Drawing.Size SmallImageSize => new System.Drawing.Size(32, 32);

        /// <summary>The cut result's blocks carry block numbers on machine tools, log numbers on welders.</summary>
        public static bool BlockNoSupport(this MachineMajorType type) => type.IsMc();
        public static bool LogNoSupport(this MachineMajorType type) => type.IsWelderGroup();
        public static string BlockWord(this MachineMajorType type) => Ralvero.Common.ResString.Language == "JP"
            ? (type.IsWelderGroup() ? "行" : "ブロック")
            : (type.IsWelderGroup() ? "Line" : "Block");

        /// <summary>No kind records sub-process names or a potential trend.</summary>
        public static bool SubProcessNameSupport(this MachineMajorType type) => false;
        public static bool PotentialTrendSupport(this MachineMajorType type) => false;

        /// <summary>Machine tools: the machining center and the plain machine.</summary>
        public static bool IsMc(this MachineMajorType type) =>
            type == MachineMajorType.MachiningCenter || type == MachineMajorType.Machine;

        /// <summary>No unconnected-machine kind is registered among the kinds (LoggerLess is the no-logger kind).</summary>
        public static bool IsUnconnect(this MachineMajorType type) => false;

        /// <summary>A kind that stands for no machine of its own: All, the display filter (see GetAll).</summary>
        public static bool IsVirtual(this MachineMajorType type) => type == MachineMajorType.All;

        /// <summary>The machines without a logger of their own</summary>
        public static bool IsNoLogger(this MachineMajorType type) => type == MachineMajorType.LoggerLess;

        /// <summary>The kinds whose cut results the viewer shows (machine tools and welders)</summary>
        public static bool ResultSupport(this MachineMajorType type) => type.IsMc() || type.IsWelderGroup();

        /// <summary>The kinds whose cut results can be laid over each other (machine tools)</summary>
        public static bool CutResultOverlaySupport(this MachineMajorType type) => type.IsMc();
        /// <summary>The machine has tool data (machining)</summary>
        public static bool ToolSupport(this MachineMajorType type) => type.IsMc();

        /// <summary>The kinds whose processes have supplement files (machine tools)</summary>
        public static bool ProcessSupplementSupport(this MachineMajorType type) => type.IsMc();

        /// <summary>The machining centres' supplements: several files of a process, the user picks which to download</summary>
        public static bool IsProcessSupplementType1(this MachineMajorType type) => type == MachineMajorType.MachiningCenter;

        /// <summary>The other machine tools' supplement: one zip of a process, named after the machine and the start</summary>
        public static bool IsProcessSupplementType2(this MachineMajorType type) => type == MachineMajorType.Machine;

        /// <summary>The kinds whose NC programs can be evaluated (machine tools)</summary>
        public static bool ProgramEvaluationSupport(this MachineMajorType type) => type.IsMc();

        /// <summary>No remote kind is registered among the kinds.</summary>
        public static bool IsRemote(this MachineMajorType type) => false;

        /// <summary>Every kind but the no-logger kind (and All, the display filter) sends its data through a logger.</summary>
        public static bool LoggingSupport(this MachineMajorType type) => type != MachineMajorType.LoggerLess && type != MachineMajorType.All;

        /// <summary>The state of the kind's real work: welding for welders, cutting for the others</summary>
        public static EvlaTix.KMLib.OperationType RealWorkOperationType(this MachineMajorType type) =>
            type.IsWelderGroup() ? EvlaTix.KMLib.OperationType.Weld : EvlaTix.KMLib.OperationType.Cut;

        /// <summary>What the kind's programs are called: jobs for welders, programs for the others</summary>
        public static string ProgramWord(this MachineMajorType type) => Ralvero.Common.ResString.Language == "JP"
            ? (type.IsWelderGroup() ? "ジョブ" : "プログラム")
            : (type.IsWelderGroup() ? "Job" : "Program");

        /// <summary>The state the kind stands in when stopped</summary>
        public static EvlaTix.KMLib.OperationType StopOperationType(this MachineMajorType type) => EvlaTix.KMLib.OperationType.Stop;

        /// <summary>The kinds whose logs name the part beside its code (machine tools and welders)</summary>
        public static bool PartsNameSupport(this MachineMajorType type) => type.ResultSupport();

        /// <summary>The kind's picture (a new copy), shown where a machine has no photo of its own.</summary>
        public static System.Drawing.Bitmap Image(this MachineMajorType type) => new System.Drawing.Bitmap(
            type.IsWelderGroup() ? Properties.Resources.WelderIcon
            : type.IsTransferRobotsArm() ? Properties.Resources.TransferRobotsArm
            : type == MachineMajorType.LoggerLess ? Properties.Resources.NoLogger
            : Properties.Resources.McIcon);
    }
}
