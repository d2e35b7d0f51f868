/*
 * Normalizes part numbers by stripping hyphens and uppercasing, then converts that plain form
 * through PartsNumSeq.
 */
using EvlaTix.KMLib.Mc;
using GalleVio.SqlServerModel;

namespace EvlaTix.MachineToolsGroupingPlugin
{
	public static class StringMixIn
	{
		public static string ToPlainPartsNum(this string partsNum)
			=> PartsNumSeq.RemoveHyphens(partsNum).ToUpper();

		public static ( string partsNum, bool hyphenated ) ValidatePartsNum(this string partsNum)
			=> PartsNumSeq.ConvertPartsNum(partsNum.ToPlainPartsNum());
	}
}
