using System.Collections.Generic;
using System.Globalization;
using System.Linq;

namespace GalleVio.SqlServerModel
{
    /// <summary>Look-ups in the hob calculator's master tables</summary>
    public static class HobInfosMixIn
    {
        /// <summary>
        /// The expression of the tool substrate for the first of the material ids (in their order) that
        /// WorkMaterialsStr (comma-separated ids) lists; null when none.
        /// </summary>
        public static HobExpressionInfo GetHobExpressionInfo(this IEnumerable<HobExpressionInfo> infos, int substrate, List<int> mateCodes)
        {
            var bySubstrate = infos.Where(x => x.ToolSubstrate == substrate).ToList();
            return mateCodes.Select(code => bySubstrate.FirstOrDefault(x => (x.WorkMaterialsStr ?? "").Split(',')
                    .Any(s => s.Trim() == code.ToString(CultureInfo.InvariantCulture))))
                .FirstOrDefault(x => x != null);
        }

        /// <summary>The roughing target whose module range (min to max, both included) holds the module; null when none</summary>
        public static RoughCutTargetInfo SearchTargetApInfo(this IEnumerable<RoughCutTargetInfo> infos, double module)
            => infos?.FirstOrDefault(x => x.ModuleMMin <= module && module <= x.ModuleMMax);

        /// <summary>The name in the user's language (Japanese or English)</summary>
        public static string GetName(this TargetCutterTempInfo info)
            => CultureInfo.CurrentUICulture.TwoLetterISOLanguageName == "ja" ? info.JpName : info.EnName;
    }
}
