/*
 * Records error flags for one program span and turns a list of such records into user messages.
 * HasErr counts every flag except NoValidSpan, FIsZero and SIsZero. HasContinueErr covers a
 * narrower set, which CreateErrMsg reports only when every span has one of those errors. LogStr
 * writes all the flags for logging.
 */
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.KMVL.ChipFragmentationPrgs
{
    class PrgSpanErrs
    {
        public bool NonData { get; set; }

        public bool NonG01 { get; set; }

        public bool NonValidRpm { get; set; }

        public bool Has2AxisInMachining { get; set; }

        public bool HasNonXyzAxisInMachining { get; set; }

        public bool HasNonXzAxisInLathe { get; set; }

        public bool HasXAxisInLatheAndMPerMin { get; set; }

        public bool HasCommandVariable { get; set; }
        
        public bool VibrationFreqErr { get; set; }
        
        public bool HasToolCorrection{ get; set; }

        public bool HasNotSupportFixedCycle { get; set; }

        public bool XIsZero { get; set; }
        
        public bool NonG01G73G81G83 { get; set; }
        
        public bool G73G81G83HasEmptyZR { get; set; }
        
        public bool G73G81G83HasMultiBlock { get; set; }

        /// <summary>
        /// OSP-Tの場合、ブロックの先頭にのみシーケンス番号が付き、
        /// <para>あとはシーケンス番号が連続してしまう仕様があるが、</para>
        /// <para>以下の場合は、エラとする</para>
        /// <para>・データのブロックの先頭の番号がG01ではない</para>
        /// </summary>
        public bool OspT_NonSeqNoG1 { get; set; }

        /// <summary>
        /// NoValidSpan, FIsZero and SIsZero are left out here, so a span with only those set
        /// reports no error through HasErr, though CreateErrMsg still turns them into messages.
        /// </summary>
        public bool HasErr
        {
            get
            {
                if (NonData) return true;
                if (NonG01) return true;
                if (NonValidRpm) return true;
                if (Has2AxisInMachining) return true;
                if (HasNonXyzAxisInMachining) return true;
                if (HasNonXzAxisInLathe) return true;
                if (HasXAxisInLatheAndMPerMin) return true;
                if (HasCommandVariable) return true;
                if (VibrationFreqErr) return true;
                if (HasToolCorrection) return true;
                if (HasNotSupportFixedCycle) return true;
                if (XIsZero) return true;
                if (NonG01G73G81G83) return true;
                if (G73G81G83HasEmptyZR) return true;
                if (G73G81G83HasMultiBlock) return true;
                if (OspT_NonSeqNoG1) return true;
                return false;
            }
        }

        public bool NoValidSpan { get; set; }

        /// <summary>
        /// Only code in the same assembly can set this flag.
        /// </summary>
        public bool FIsZero { get; internal set; }

        public bool SIsZero { get; set; }

        public string LogStr()
        {
            // Every flag appears here, including the three that HasErr ignores.
            return $"NonData={NonData} NonG01={NonG01} NonG01G73G81G83={NonG01G73G81G83} NonValidRpm={NonValidRpm} " +
                $"Has2AxisInMachining={Has2AxisInMachining} HasNonXyzAxisInMachining={HasNonXyzAxisInMachining} HasNonXzAxisInLathe={HasNonXzAxisInLathe} " +
                $"HasXAxisInLatheAndMPerMin={HasXAxisInLatheAndMPerMin} " +
                $"HasCommandVariable={HasCommandVariable} VibrationFreqErr={VibrationFreqErr} HasToolCorrection={HasToolCorrection} " +
                $"HasNotSupportFixedCycle={HasNotSupportFixedCycle} G73G81G83HasEmptyZR={G73G81G83HasEmptyZR} G73G81G83HasMultiBlock={G73G81G83HasMultiBlock} " +
                $"NoValidSpan={NoValidSpan} FIsZero={FIsZero} SIsZero={SIsZero} XIsZero={XIsZero} OspT_NonSeqNoG1={OspT_NonSeqNoG1}";
        }

        /// <summary>
        /// This subset omits VibrationFreqErr, HasToolCorrection, HasNotSupportFixedCycle, XIsZero,
        /// the two G73/G81/G83 block flags, and the no-span and zero F or S flags.
        /// </summary>
        public bool HasContinueErr()
        {
            if (NonData) return true;
            if (NonG01) return true;
            if (NonG01G73G81G83) return true;
            if (NonValidRpm) return true;
            if (Has2AxisInMachining) return true;
            if (HasNonXyzAxisInMachining) return true;
            if (HasNonXzAxisInLathe) return true;
            if (HasXAxisInLatheAndMPerMin) return true;
            if (HasCommandVariable) return true;
            if (OspT_NonSeqNoG1) return true;
            return false;
        }
    }

    static class PrgSpanErrListMixin
    {
        /// <summary>
        /// Message order is fixed by these checks, not by resource number, and each message appears
        /// at most once however many spans share the flag.
        /// </summary>
        public static List<string> CreateErrMsg(this List<PrgSpanErrs> list)
        {
            var result = new List<string>();

            // These messages appear only when every span has a continue error; if even one span is
            // free of them, none of these are reported. All is true for an empty list, but every
            // Any below is then false, so an empty list gives an empty result.
            if (list.All(x => x.HasContinueErr()))
            {
                if (list.Any(x => x.Has2AxisInMachining)) result.Add(ResStr(12));
                if (list.Any(x => x.HasNonXyzAxisInMachining)) result.Add(ResStr(13));
                if (list.Any(x => x.HasNonXzAxisInLathe)) result.Add(ResStr(14));
                if (list.Any(x => x.HasXAxisInLatheAndMPerMin)) result.Add(ResStr(18));
                if (list.Any(x => x.HasCommandVariable)) result.Add(ResStr(2));
                if (list.Any(x => x.NonData)) result.Add(ResStr(3));
                if (list.Any(x => x.NonG01)) result.Add(ResStr(4));

                if (list.Any(x => x.NonG01G73G81G83)) result.Add(ResStr(15));

                if (list.Any(x => x.NonValidRpm)) result.Add(ResStr(5));
                
                if (list.Any(x => x.OspT_NonSeqNoG1)) result.Add(ResStr(19));
            }

            // The remaining flags are reported whenever any span has them, whatever the other
            // spans hold.
            if (list.Any(x => x.VibrationFreqErr)) result.Add(ResStr(6));
            if (list.Any(x => x.HasToolCorrection)) result.Add(ResStr(7));
            if (list.Any(x => x.HasNotSupportFixedCycle)) result.Add(ResStr(8));
            if (list.Any(x => x.NoValidSpan)) result.Add(ResStr(9));
            // A zero F and a zero S share one message.
            if (list.Any(x => x.FIsZero || x.SIsZero)) result.Add(ResStr(10));
            if (list.Any(x => x.XIsZero)) result.Add(ResStr(11));
            if (list.Any(x => x.G73G81G83HasEmptyZR)) result.Add(ResStr(16));
            if (list.Any(x => x.G73G81G83HasMultiBlock)) result.Add(ResStr(17));

            return result;
        }

        static string ResStr(int no) { return Program.ResStr.Get("PrgSpanErrs", no); }
    }
}
