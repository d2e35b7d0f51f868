/*
 * Identifies one line of alarm graph data by a set of optional keys and turns it into a label.
 * GetDisplayString picks the label from whichever keys are set, in a fixed priority, and Equals
 * and GetHashCode let the struct be compared and used as a key. Class-typed keys count as absent
 * when null, the others when equal to their default value.
 */
using System;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using GalleVio;
using GalleVio.KaizenApps;
using GalleVio.KaizenApps.Graph2Bs;

namespace EvlaTix.KaizenApp
{
    internal struct GraphDataInfo : IEquatable<GraphDataInfo>
    {
        public PipeProcessInfoKey ProcessInfo { get; set; }
        public ToolingProcessKey ToolInfo { get; set; }
        public PauseReasonKey PauseReasonInfo { get; set; }
        public PrgInfoKey PrgInfo { get; set; }
        public PrgAdditionalInfo PrgAdditionalInfo { get; set; }
        public SubProcessKey SubProcess { get; set; }
        public string AlarmInfo { get; set; }
        public string StopPartsNum { get; set; }

        public string GetDisplayString(MachineMajorType majorType)
        {
            // A null result becomes empty so the join below still works.
            var programStr = this.PrgInfo
                .GetDisplayString(
                    majorType.ShortProgramWord(),
                    majorType.ShortBlockWord())
                   ?? "";
            var mCodeStr = this.PrgAdditionalInfo?.MCodeStr ?? "";
            // Example: program "P1" with no M code gives "P1_", trimmed to "P1"; with M code "M3"
            // it stays "P1_M3".
            var prgAndMCode = $"{programStr}_{mCodeStr}".TrimEnd('_');

            // With a program set, the first present key among process, tool and pause reason
            // becomes a prefix; if none is present, the program part stands alone.
            if (!this.PrgInfo.Equals(default(PrgInfoKey)))
            {
                if (!this.ProcessInfo.Equals(default(PipeProcessInfoKey)))
                {
                    return $"{this.ProcessInfo.ProcessDisplayStr}_{prgAndMCode}";
                }

                if (this.ToolInfo != null)
                {
                    return $"{this.ToolInfo.ToolNoStr}_{prgAndMCode}";
                }

                if (this.PauseReasonInfo != null)
                {
                    return $"{this.PauseReasonInfo.GetStr()}_{prgAndMCode}";
                }

                return prgAndMCode;
            }

            // Without a program, the first present key, checked in this order, is the whole label,
            // and AlarmInfo is the last fallback even when it is null.
            if (!this.ProcessInfo.Equals(default(PipeProcessInfoKey)))
            {
                return this.ProcessInfo.ProcessDisplayStr;
            }

            if (this.ToolInfo != null)
            {
                return this.ToolInfo.ToolNoStr;
            }

            if (this.PauseReasonInfo != null)
            {
                return this.PauseReasonInfo.GetStr();
            }

            if (!StopPartsNum.IsNullOrEmpty())
            {
                return StopPartsNum;
            }

            if (this.SubProcess != null)
            {
                return this.SubProcess.GetStr();
            }

            return this.AlarmInfo;
        }

        /// <summary>
        /// Fields are compared one by one, returning at the first difference; PrgAdditionalInfo
        /// takes no part, so two values that differ only in M code are equal.
        /// </summary>
        public bool Equals(GraphDataInfo other)
        {
            if (!this.ProcessInfo.Equals(other.ProcessInfo))
            {
                return false;
            }

            // Tools match by ToolNo when both are set; the next check makes one set and one null
            // differ, while two nulls match.
            if (this.ToolInfo != null && other.ToolInfo != null &&
                this.ToolInfo.ToolNo != other.ToolInfo.ToolNo)
            {
                return false;
            }

            if (this.ToolInfo == null || other.ToolInfo == null)
            {
                if (this.ToolInfo != other.ToolInfo)
                {
                    return false;
                }
            }

            if (this.PauseReasonInfo != null && other.PauseReasonInfo != null &&
                this.PauseReasonInfo.Reason != other.PauseReasonInfo.Reason)
            {
                return false;
            }

            // Pause reasons follow the same pattern as tools: compared by Reason when both are
            // set, and otherwise equal only when both are null.
            if (this.PauseReasonInfo == null || other.PauseReasonInfo == null)
            {
                if (this.PauseReasonInfo != other.PauseReasonInfo)
                {
                    return false;
                }
            }

            if (!this.PrgInfo.Equals(other.PrgInfo))
            {
                return false;
            }

            if (this.AlarmInfo != other.AlarmInfo)
            {
                return false;
            }

            if (this.StopPartsNum != other.StopPartsNum)
            {
                return false;
            }

            // Sub processes compare through KeyEquals and not by reference.
            if (this.SubProcess != null && other.SubProcess != null)
            {
                if (!this.SubProcess.KeyEquals(other.SubProcess))
                {
                    return false;
                }
            }

            if (this.SubProcess == null || other.SubProcess == null)
            {
                if (this.SubProcess != other.SubProcess)
                {
                    return false;
                }
            }

            return true;
        }

        public override bool Equals(object obj)
        {
            if (obj is GraphDataInfo dataInfo)
            {
                return this.Equals(dataInfo);
            }

            return false;
        }

        public override int GetHashCode()
        {
            // Each step multiplies by 397 and XORs in the next field, with null keys adding 0;
            // overflow wraps in the default unchecked context. StopPartsNum and PrgAdditionalInfo
            // are not folded in.
            var hashCode =
                ((((this.ProcessInfo.GetHashCode() * 397 ^
                ((this.ToolInfo != null) ? this.ToolInfo.GetHashCode() : 0)) * 397 ^
                ((this.PauseReasonInfo != null) ? this.PauseReasonInfo.GetHashCode() : 0)) * 397 ^
                this.PrgInfo.GetHashCode()) * 397 ^
                ((this.AlarmInfo != null) ? this.AlarmInfo.GetHashCode() : 0)) * 397 ^
                ((this.SubProcess != null) ? this.SubProcess.GetHashCode() : 0);

            return hashCode;
        }
    }
}
