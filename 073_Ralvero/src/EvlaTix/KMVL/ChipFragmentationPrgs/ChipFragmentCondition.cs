/*
 * Carries the settings for one chip fragmentation run: the target machine, the search window, the
 * process start date, two flags for arriving from auto tune or from chip fragmentation, and the NC
 * program condition. It can copy part of that condition onto another condition object and tells
 * whether a machine counts as OSP-T.
 */
using System;
using EvlaTix.KMLib;
using GalleVio;
using GalleVio.ChipFragmentationPrgs;
using static Ralvero.Common.Data.BoolMixIn;
using static EvlaTix.KMLib.MtTypeMixin;

namespace EvlaTix.KMVL.ChipFragmentationPrgs
{
    public class ChipFragmentCondition
    {
        public MachineInfo McInfo { get; set; }

        // いつくらいにやりたいだよ
        public DateTime SearchStart { get; set; }
        public DateTime SearchEnd { get; set; }

        
        // プロセスのいつから開始するか
        public DateTime ProcessBeginDate { get; set; }
        
        
        public bool IsJumpFromAutoTune { get; set; }

        public bool IsJumpFromChipFrag { get; set; }

        public bool IsJumpFromChipRelations => IsJumpFromAutoTune || IsJumpFromChipFrag;


        public PrgCondition PrgCondition { get; set; } // NCプログラム条件
        

        /// <summary>
        /// thisからdistPrgConditionへプログラム条件設定情報をコピーします。
        /// </summary>
        public void CopyPrgConditionFromThisToDist(PrgCondition distPrgCondition)
        {
            // Only these six settings are copied; the subprogram and macro numbers on the target
            // keep their values.
            distPrgCondition.FeedUnit = PrgCondition.FeedUnit;
            distPrgCondition.RotationType = PrgCondition.RotationType;
            distPrgCondition.AmpMultiplier = PrgCondition.AmpMultiplier;
            distPrgCondition.FreqRate = PrgCondition.FreqRate;
            distPrgCondition.PointsPerCycle = PrgCondition.PointsPerCycle;
            distPrgCondition.TargetSpans = PrgCondition.TargetSpans;
        }

        public static bool McIsOSP_T(MachineInfo info)
        {
            // The GUID match is an exact, case-sensitive string comparison, and the machine must
            // also be a lathe for the result to be true.
            var b1 = info.NcLibGuid == "5906F7F0-581C-4218-830D-9A1ABE8C5CDA";
            var b2 = info.GetMtType().IsLathe();

            return b1 && b2;
        }


        static string ResStr(int no) { return Program.ResStr.Get("ChipFragmentCondition", no); }
    }
}
