using GalleVio.Enums;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// What the tool-life monitor (091) shows of a tool: its life kind, and its used, set and remaining life in that kind
    /// (the cutting-force columns for a cutting-force life, else the life columns)
    /// </summary>
    public partial class ToolLife
    {
        public ToolChangeValueType ToolLifeType { get => (ToolChangeValueType)ToolLifeTypeInt; set => ToolLifeTypeInt = (int)value; }

        /// <summary>The machine manages this tool's life itself</summary>
        public bool ToolAutoManageEnabled => ToolAutoManage;

        public ToolChangeValueType DisplayChangeType => ToolLifeType;

        bool IsCutForceLife => ToolLifeType is ToolChangeValueType.CutForce or ToolChangeValueType.CutForceDist;

        public double DisplayLifeValue => IsCutForceLife ? CutForceLifeValue : ToolLifeValue;

        public double DisplayConfigLifeValue => IsCutForceLife ? CutForceLifeConfigValue : ToolLifeConfigValue;

        public double DisplayRemToolLifeValue => DisplayConfigLifeValue - DisplayLifeValue;

        /// <summary>The part of the life used, in percent</summary>
        public double DisplayLifePercent => IsCutForceLife ? (CutForceLifeConfigValue <= 0 ? 0 : 100 * CutForceLifeValue / CutForceLifeConfigValue) : LifePercent;

        /// <summary>The life kind has no value to show: only its percentage is shown</summary>
        public bool ToolLifeValueUnsupported => DisplayChangeType is not (ToolChangeValueType.CountValue or ToolChangeValueType.CutCycleValue
            or ToolChangeValueType.TimeValue or ToolChangeValueType.MachiningTimeValue or ToolChangeValueType.CutForce or ToolChangeValueType.CutForceDist);

        /// <summary>Takes every column of the other tool</summary>
        public void CopyToolInfo(ToolLife other) => Ralvero.Common.Data.NameBasedConverter.Copy(other, this);
    }
}
