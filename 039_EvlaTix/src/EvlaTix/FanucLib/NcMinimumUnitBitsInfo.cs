/*
 * Holds four flags read from the NC and turns them into one minimum-unit type, checking the flags
 * in a fixed order.
 */
using EvlaTix.KMLL;
using static Focas1;
using EvlaTix.NcLib;
using GalleVio.Enums;
using Ralvero.Common.Data;

namespace EvlaTix.FanucLib
{
	internal class NcMinimumUnitBitsInfo
	{
		public bool IsA { get; set; }
		public bool IsC { get; set; }
		public bool IsD { get; set; }
		public bool IsE { get; set; }

		/// <summary>
		/// 読み込んだ情報から「NC最小単位」を取得する。
		/// </summary>
		public NcMinimumUnitType GetMinUnitType()
		{
			Program.AddLog($"Fanuc GetMinUnitType isA={IsA} isC={IsC} isD={IsD} isE={IsE}", false);
			// The first true flag wins, so if IsC and IsE are both true the result is the IsC
			// type.
			if (IsA == true)
			{
				return NcMinimumUnitType.Step_0_001_mm;
			}
			else if (IsC)
			{
				return NcMinimumUnitType.Step_0_0001_inch;
			}
			else if (IsD)
			{
				return NcMinimumUnitType.Step_0_00005_inch_100;
			}
			else if (IsE)
			{
				return NcMinimumUnitType.Step_0_000005_inch_10;
			}
			else
			{
				// When none of the four flags is set, the result falls back to the 0.0001 mm step.
				return NcMinimumUnitType.Step_0_0001_mm;
			}


		}
	}
}
