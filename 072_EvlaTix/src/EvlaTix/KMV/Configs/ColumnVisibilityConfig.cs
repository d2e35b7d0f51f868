/*
 * Keeps, for each message type from GetAllWithoutNone, the set of grid column property names to
 * show. Each set is stored as a comma-joined string under the type's name. On read, a missing key
 * falls back to the non-detail columns of that type's column layout.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMV.DataSources;
using GalleVio;
using GalleVio.AzureDb;
using EvlaTix.KMV.Enums;
using EvlaTix.IXNEVEL.DataSources;

namespace EvlaTix.KMV.Configs
{
	/// <summary>
	/// 	表示するグリッドの項目。
	/// </summary>
	public class ColumnVisibilityConfig : ConfigBase
	{
		protected override bool ReadInner(IniBase ini)
		{
			foreach (var type in MessageTypeMixin.GetAllWithoutNone())
			{
				// 未設定の場合は、詳細以外の表示項目を既定値とする。
				string ci = ini.GetValue(type.ToString(),
					GridDisplayInfo.GetDisplayColumns(type.ColumnsType(), Program.Service?.AccountLengthUnit)
						.Where(d => d.IsDetail.Not())
						.Select(d => d.DisplayProperty)
						.JoinStr(","));

				// RemoveEmptyEntries turns an empty stored value into an empty set, meaning no
				// columns shown, instead of a set holding one empty name.
				DisplayInfo[type] = new HashSet<string>(ci.Split(new[] {','}, StringSplitOptions.RemoveEmptyEntries));
			}
			return true;
		}

		protected override bool WriteInner(IniBase ini, bool all)
		{
			// Writes only the types present in DisplayInfo, so a type that was never read or set
			// is left out of the ini.
			foreach (var v in DisplayInfo)
			{
				ini.SetValue(v.Key.ToString(), v.Value.JoinStr(","));
			}
			return true;
		}

		public override void Validate()
		{
		}

		protected override string DefaultFilePath => "";

		//===============================================================================================

		/// <summary>
		/// 	表示する項目。
		/// </summary>
		public Dictionary<MessageType, HashSet<string>> DisplayInfo { get; set; } =
			new Dictionary<MessageType, HashSet<string>>();
	}	
}
