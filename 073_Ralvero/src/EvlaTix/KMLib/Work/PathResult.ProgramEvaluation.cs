using System.Linq;
using GalleVio.ProgramEvaluations;

namespace EvlaTix.KMLib.Work
{
    // The evaluation of the NC program a path ran (ProgramEvaluationPlugin)
    public partial class PathResult
    {
        /// <summary>
        /// Scores the programs this path ran (the main program and those its blocks name, as the cut recorded their
        /// texts) on the time its blocks ran within the cut
        /// </summary>
        public ProgramEvaluationResult GetProgramEvaluationResult()
        {
            var codes = Cut?.PrgCodes.ElementAtOrDefault(PathIndex) ?? new Mc.PathPrgCodes();
            var names = new[] { Cut?.MainPrgName }.Concat(PrgSpans.Select(x => x.PrgName)).Where(x => string.IsNullOrEmpty(x) == false).Distinct();
            var lines = names.Where(codes.ContainsKey).SelectMany(x => codes[x].Lines).ToList();
            var blockSeconds = PrgSpans.Sum(x => (x.EndDate - x.BeginDate).TotalSeconds);
            return ProgramEvaluationResult.Evaluate(lines, blockSeconds, (EndDate - BeginDate).TotalSeconds);
        }
    }
}
