/*
 * Counts watt-meter channels as the larger of two numbers: the names in WattMeterNames split on
 * '\n' (0 when null or empty), and one past the highest Energies index whose Sum.Nearly0() is
 * false.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMV.DataSources;

namespace EvlaTix.KMV.Columns
{
	internal static class IWattMeterColumnsMixIn
	{
		public static List<string> WattMeterNameList(this IWattMeterColumns info)
		=> info.WattMeterNames.IsNullOrEmpty() ? new() :
			info.WattMeterNames.Split('\n').ToList();

		public static int WattMeterChCount(this IWattMeterColumns info)
		{
			int c1 = info.WattMeterNameList().Count;
			int c2 = info.Energies.Indexes().
				Where(i => info.Energies[i].Sum.Nearly0().Not()).
				MaxOrDefault(i => i + 1, 0);
			return (c1, c2).Max();
		}
	}
}
