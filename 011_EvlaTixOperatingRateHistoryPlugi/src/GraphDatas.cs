/*
 * Maps each group key to that group's graph data per period start date, kept sorted by date.
 */
using System;
using System.Collections.Generic;
using EvlaTix.KMLib.FactoryComparisonFuncs;

namespace EvlaTix.OperatingRateHistoryPlugin
{
	public class GraphDatas : Ralvero.Common.Data.KeyValueList<GrpValueKey, SortedList<DateTime, GraphData>>
	{
	}
}
