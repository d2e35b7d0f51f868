using System.Collections.Generic;
using System.Linq;
using GalleVio.ProgramEvaluations;

namespace EvlaTix.ProgramEvaluationPlugin
{
	partial class ProgramEvaluationExcel
	{
		/// <summary>
		/// The rows of the score chart: the total (flagged, drawn in its own colour) and each category, with the score
		/// and the re-evaluated score
		/// </summary>
		List<(string, int, int, bool)> GetScoreTable()
		{
			var ret = new List<(string, int, int, bool)> { (ResStr(22), Result.TotalScore, RevaluationResult.TotalScore, true) };
			ret.AddRange(ProgramEvaluationCategoryMixIn.GetAll().Select(CreateCategoryScoreRow));
			return ret;
		}
	}
}
