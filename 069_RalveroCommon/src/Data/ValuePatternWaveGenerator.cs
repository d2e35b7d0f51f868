using System.Collections.Generic;
using System.Linq;

namespace Ralvero.Common.Data
{
	public class ValuePatternWaveGenerator : ValuesWaveGenerator
	{
		/// <summary>
		/// 指定した値パターンから波形ジェネレータを作ります。
		/// </summary>
		public ValuePatternWaveGenerator(string patternText)
		{
			// Set first so an invalid pattern still leaves an empty, non-null value list.
			this.Values = new List<double>();

			// Both flags are passed as false here.
			var vp = new ValuePattern(patternText, false, false);
			if (vp.Valid() == false)
				return;

			// Replaces the list with an array holding each pattern value as a double.
			this.Values = vp.Values.Select(x => x.ToDbl()).ToArray();
		}
	}
}
