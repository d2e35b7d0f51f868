/*
 * Event data that carries a cut-result trend type and a graph variable value type, both settable
 * after construction.
 */
using System;
using EvlaTix.KMLib.Enums;
using EvlaTix.WelderAbnormalAndonPlugin.Enums;

namespace EvlaTix.WelderAbnormalAndonPlugin.Controls
{
	public class GraphValueChangeEventArgs : EventArgs
	{
		public CutResultTrendType TrendType { get; set; }
		public GraphVariableValueType ValueType { get; set; }
	}
}
