using System.Collections.Generic;
using System.Drawing;
using Ralvero.Common.Data;

namespace GalleVio.McAccidentStatus2
{
    /// <summary>The states of an accident: names, colours, and what each allows</summary>
    public static class McAccident2StateTypeMixIn
    {
        static EnumInfo<McAccident2StateType> Info { get; } = new EnumInfo<McAccident2StateType>(PipeApp.ResStr, nameof(McAccident2StateType));

        public static List<McAccident2StateType> GetAll() => Info.GetAll();

        public static string Name(this McAccident2StateType type) => Info[type].GetName();

        /// <summary>A completed or rejected accident is shown read-only</summary>
        public static bool ReadOnly(this McAccident2StateType type) =>
            type == McAccident2StateType.Completed || type == McAccident2StateType.Rejected;

        /// <summary>A paused accident names its reason</summary>
        public static bool NeedPauseReason(this McAccident2StateType type) => type == McAccident2StateType.Paused;

        public static Color GetBackColor(this McAccident2StateType type)
        {
            switch (type)
            {
                case McAccident2StateType.Requested: return Color.Gold;
                case McAccident2StateType.Repairing: return Color.OrangeRed;
                case McAccident2StateType.Paused: return Color.MediumPurple;
                case McAccident2StateType.Repaired: return Color.DodgerBlue;
                case McAccident2StateType.Completed: return Color.ForestGreen;
                default: return Color.Gray;
            }
        }

        public static Color GetForeColor(this McAccident2StateType type) =>
            type == McAccident2StateType.Requested ? Color.Black : Color.White;
    }

    public static class McAccident2DocumentTypeMixIn
    {
        static EnumInfo<McAccident2DocumentType> Info { get; } = new EnumInfo<McAccident2DocumentType>(PipeApp.ResStr, nameof(McAccident2DocumentType));

        public static string Name(this McAccident2DocumentType type) => Info[type].GetName();

        /// <summary>The most files of a kind one accident holds</summary>
        public static int MaxCount(this McAccident2DocumentType type) => 10;
    }

    public static class McAccident2OperationTypeMixIn
    {
        static EnumInfo<McAccident2OperationType> Info { get; } = new EnumInfo<McAccident2OperationType>(PipeApp.ResStr, nameof(McAccident2OperationType));

        public static List<McAccident2OperationType> GetAll() => Info.GetAll();

        public static string Name(this McAccident2OperationType type) => Info[type].GetName();
    }

    public static class McAccident2SpecialtyTypeMixIn
    {
        static EnumInfo<McAccident2SpecialtyType> Info { get; } = new EnumInfo<McAccident2SpecialtyType>(PipeApp.ResStr, nameof(McAccident2SpecialtyType));

        public static List<McAccident2SpecialtyType> GetAll() => Info.GetAll();

        public static string Name(this McAccident2SpecialtyType type) => Info[type].GetName();
    }

    public static class McAccident2PauseReasonTypeMixIn
    {
        static EnumInfo<McAccident2PauseReasonType> Info { get; } = new EnumInfo<McAccident2PauseReasonType>(PipeApp.ResStr, nameof(McAccident2PauseReasonType));

        public static List<McAccident2PauseReasonType> GetAll() => Info.GetAll();

        public static string Name(this McAccident2PauseReasonType type) => Info[type].GetName();
    }
}
