/*
 * Holds a condition string and a list of cells, and turns the cells into a 2-D array for a sheet.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.DataSearchs;

namespace EvlaTix.ExcelLinkagePlugin
{
	/// <summary>
	/// 計測データの保持クラス
	/// </summary>
	[Serializable]
	public class ExcelLinkageResult
	{
		public string ConfigStr
		{
			get;
			set;
		} = "";

		public List<CellInfo> Data
		{
			get;
			set;
		} = new List<CellInfo>();

		public object[,] GetValueTable()
		{
			if (Data.IsNullOrEmpty())
			{
				return new object[0, 0];
			}

			// Row and Col are 1-based. Cells at (1,1) and (3,2) give a 3×2 table whose unset
			// entries stay null. DateTimeOffset values are stored as strings.
			var rows = Data.Max(x => x.Row);
			var cols = Data.Max(x => x.Col);
			var table = new object[rows, cols];
			foreach (var item in Data)
			{
				table[item.Row - 1, item.Col - 1] = item.Value is DateTimeOffset ? ((DateTimeOffset)item.Value).ToString() : item.Value;
			}

			return table;
		}
	}
}
