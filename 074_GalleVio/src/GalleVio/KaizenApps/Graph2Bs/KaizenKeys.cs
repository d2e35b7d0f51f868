using System.Collections.Generic;

namespace GalleVio.KaizenApps.Graph2Bs
{
    /// <summary>A tool (its T/H number) whose times the Kaizen graphs sum; ToolHelper.InvalidNo is none</summary>
    public class ToolingProcessKey : IProcessKey
    {
        public int ToolNo { get; set; } = ToolHelper.InvalidNo;
        public bool ToolIsH { get; set; }
        public bool IsInvalid => ToolNo == ToolHelper.InvalidNo;
        public bool IsLastKey { get; set; }
        private string _toolNoStr;
        /// <summary>The tool's number (T/H), or the name the tool table gives it</summary>
        public string ToolNoStr
        {
            get => _toolNoStr ?? (IsInvalid ? "" : (ToolIsH ? "H" : "T") + ToolNo);
            set => _toolNoStr = value;
        }
        public string GetStr() => ToolNoStr;
        public bool KeyEquals(ToolingProcessKey other) => other != null && other.ToolNo == ToolNo && other.ToolIsH == ToolIsH;

        public void CopyFrom(ToolingProcessKey src)
        {
            ToolNo = src.ToolNo;
            ToolIsH = src.ToolIsH;
            _toolNoStr = src._toolNoStr;
            IsLastKey = src.IsLastKey;
        }

        public override bool Equals(object obj) => KeyEquals(obj as ToolingProcessKey);
        public override int GetHashCode() => (ToolNo, ToolIsH).GetHashCode();
    }

    /// <summary>A pause reason whose times the Kaizen graphs sum; None is no reason chosen</summary>
    public class PauseReasonKey : IProcessKey
    {
        public PauseReasons Reason { get; set; } = PauseReasons.None;
        public bool IsInvalid => Reason == PauseReasons.None;
        public bool IsLastKey { get; set; }
        public string GetStr() => IsInvalid ? "" : Reason.Name();
        public bool KeyEquals(PauseReasonKey other) => other != null && other.Reason == Reason;

        public void CopyFrom(PauseReasonKey src)
        {
            Reason = src.Reason;
            IsLastKey = src.IsLastKey;
        }

        public override bool Equals(object obj) => KeyEquals(obj as PauseReasonKey);
        public override int GetHashCode() => Reason.GetHashCode();
    }

    /// <summary>A sub process (its name) whose times the Kaizen graphs sum; an empty name is none</summary>
    public class SubProcessKey : IProcessKey
    {
        public string Name { get; set; } = "";
        public bool IsInvalid => string.IsNullOrEmpty(Name);
        public bool IsLastKey { get; set; }
        public string GetStr() => Name;
        public bool KeyEquals(SubProcessKey other) => other != null && other.Name == Name;

        public void CopyFrom(SubProcessKey src)
        {
            Name = src.Name;
            IsLastKey = src.IsLastKey;
        }

        public override bool Equals(object obj) => KeyEquals(obj as SubProcessKey);
        public override int GetHashCode() => (Name ?? "").GetHashCode();
    }

    /// <summary>A part number the stop graphs break down by; an empty number is none</summary>
    public class PartsNumKey : IProcessKey
    {
        public string PartsNum { get; set; } = "";
        public bool IsInvalid => string.IsNullOrEmpty(PartsNum);
        public bool IsLastKey { get; set; }
        public string GetStr() => PartsNum;

        public void CopyFrom(PartsNumKey src)
        {
            PartsNum = src.PartsNum;
            IsLastKey = src.IsLastKey;
        }

        public override bool Equals(object obj) => obj is PartsNumKey k && k.PartsNum == PartsNum;
        public override int GetHashCode() => (PartsNum ?? "").GetHashCode();
    }

    /// <summary>An operation type (auto run, stop...) whose times the work time graph sums</summary>
    public class WorkTimeOpeKey : IProcessKey
    {
        public EvlaTix.KMLib.OperationType OperationType { get; set; }
        public bool IsInvalid => false;
        public bool IsLastKey { get; set; }
        public string GetStr() => EvlaTix.KMLib.OperationTypeMixIn.Name(OperationType);
        public override bool Equals(object obj) => obj is WorkTimeOpeKey k && k.OperationType == OperationType;
        public override int GetHashCode() => OperationType.GetHashCode();
    }

    /// <summary>The program (and block) a time was spent in; default is no program</summary>
    public struct PrgInfoKey
    {
        public string PrgName { get; set; }
        public string BlockNo { get; set; }

        /// <summary>"{program word}{name}" with " {block word}{block}" when a block is set; null when no program</summary>
        public string GetDisplayString(string programWord, string blockWord)
        {
            if (string.IsNullOrEmpty(PrgName))
                return null;
            return string.IsNullOrEmpty(BlockNo) ? $"{programWord}{PrgName}" : $"{programWord}{PrgName} {blockWord}{BlockNo}";
        }
    }

    /// <summary>What was found with a program's time: the M code that stopped it</summary>
    public class PrgAdditionalInfo
    {
        public string MCodeStr { get; set; } = "";
    }
}
