/*
 * Sorts numeric values taken from an earlier result and reorders up to eight item lists to match.
 * The config class stores the source key, eight item keys and the direction in ini data, and
 * reports which earlier tasks it reads from. The task pulls the values, sorts them, and writes the
 * sorted values, the matching items, 1-based ranks and a count into the task result.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using Ralvero.Common.Data;

namespace Ralvero.Common.IA
{
	/// <summary>
	/// It type converter is CommentPropertyConverter, IATaskConfigBase object comment to property setting.
	/// </summary>
	[TypeConverter(typeof(UI.CommentPropertyConverter))]
	public class IAValueSortTaskConfig : IATaskConfigBase
	{
		/// <summary>
		/// Indexed object [IAResult.Objs[key] = IANonObj[0], IAResult.Objs[key] = IANonObj[1],...].
		/// Value elements are sorted in ascending order.
		/// </summary>
		public string SrcValueKey { get; set; }
		/// <summary>
		/// No. of items.
		/// Specified by the following properties:
		/// - ItemKey0
		/// - ItemKey1
		/// - ItemKey2
		/// - ItemKey3
		/// - ItemKey4
		/// - ItemKey5
		/// - ItemKey6
		/// - ItemKey7
		/// </summary>
		internal List<string> ItemKeys { get; set; }
		/// <summary>
		/// It's sorted in descending order.
		/// </summary>
		public bool Descending { get; set; }

		public string ItemKey0 { get { return ItemKeys[0]; } set { ItemKeys[0] = value; } }
		public string ItemKey1 { get { return ItemKeys[1]; } set { ItemKeys[1] = value; } }
		public string ItemKey2 { get { return ItemKeys[2]; } set { ItemKeys[2] = value; } }
		public string ItemKey3 { get { return ItemKeys[3]; } set { ItemKeys[3] = value; } }
		public string ItemKey4 { get { return ItemKeys[4]; } set { ItemKeys[4] = value; } }
		public string ItemKey5 { get { return ItemKeys[5]; } set { ItemKeys[5] = value; } }
		public string ItemKey6 { get { return ItemKeys[6]; } set { ItemKeys[6] = value; } }
		public string ItemKey7 { get { return ItemKeys[7]; } set { ItemKeys[7] = value; } }

		protected override bool ReadInner(Data.IniBase ini)
		{
			// The eight empty slots are created first, so the ItemKey0 to ItemKey7 accessors can
			// index them even when base.ReadInner fails and returns early.
			ItemKeys = new List<string>();
			for (int i = 0; i < 8; ++i) ItemKeys.Add("");

			if (!base.ReadInner(ini)) return false;

			SrcValueKey = ini.GetValue("SrcValueKey", "");
			for (int i = 0; i < ItemKeys.Count; ++i) ItemKeys[i] = ini.GetValue("ItemKey{0}".FormatStr(i), "");
			Descending = ini.GetValue("Descending", false);

			return true;
		}

		protected override bool WriteInner(Data.IniBase ini, bool all)
		{
			if (!base.WriteInner(ini, all)) return false;

			ini.SetValue("SrcValueKey", SrcValueKey);
			for (int i = 0; i < ItemKeys.Count; ++i) ini.SetValue("ItemKey{0}".FormatStr(i), ItemKeys[i]);
			ini.SetValue("Descending", Descending);

			return true;
		}

		public override void Validate()
		{
			// nop
		}

		public override IATaskBase CreateTask()
		{
			return new IAValueSortTask();
		}

		public override List<string> UsedTaskKeys
		{
			get
			{
				var ret = base.UsedTaskKeys;
				// SrcValueKey is always added. Blank item keys are skipped because they mark
				// unused slots.
				ret.AddRange(IAResult.KeyToTaskKeys(SrcValueKey));

				foreach (var k in ItemKeys)
				{
					if (k.IsNullOrWhiteSpace()) continue;

					ret.AddRange(IAResult.KeyToTaskKeys(k));
				}

				return ret;
			}
		}

		[Browsable(false)]
		public override string Name { get { return ResStr(1); } }
		static string ResStr(int no) { return Program.ResStr.Get(typeof(IAValueSortTask).Name, no); }

		public override IATaskCategory Category { get { return IATaskCategory.ValueCalc; } }
	}

	public class IAValueSortTask : IATaskBase
	{
		protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
		{
			var config = configBase as IAValueSortTaskConfig;

			// Each element's int Key is what later finds the matching entry in every item list, so
			// the sort moves keys and values together.
			var valueList = GetObjects<double>(config.SrcValueKey).ToList();
			var itemListList = new SortedList<int, SortedList<int, object>>();
			foreach (var i in config.ItemKeys.Indexes())
			{
				var key = config.ItemKeys[i];
				if (key.IsNullOrWhiteSpace()) continue;

				// Lists are stored under their slot number, so output names keep that number even
				// when earlier slots are blank.
				itemListList.Add(i, GetObjects<object>(key));
			}

			if (valueList.Any())
			{
				// 要素のソート(昇順)
				valueList.Sort((x, y) => x.Value.CompareTo(y.Value));
				// Descending order is made by reversing the ascending result. For values 3.0, 1.0,
				// 2.0, ascending gives 1.0, 2.0, 3.0 and descending gives 3.0, 2.0, 1.0.
				if (config.Descending) valueList.Reverse();	// 降順
			}

			foreach (var i in valueList.Indexes())
			{
				taskResult.Objects.Add("Value{0}".FormatStr(i), valueList[i].Value);
			}

			foreach (var i in itemListList.Keys)
			{
				var itemList = itemListList[i];
				foreach (var n in valueList.Indexes())
				{
					var key = valueList[n].Key;
					// If the value ranked 0 came from key 1, Item0.0 is list 0's entry under key
					// 1. A list with no entry for that key adds nothing for that rank.
					if (itemList.ContainsKey(key))
						taskResult.Objects.Add("Item{0}.{1}".FormatStr(i, n), itemList[key]);
				}
			}

			foreach (var i in valueList.Indexes())
			{
				// Ranks are 1-based, so No0 is 1.
				taskResult.Objects.Add("No{0}".FormatStr(i), i + 1);
			}

			// Count is written even with no values, giving 0 and no other outputs.
			taskResult.Objects.Add("Count", valueList.Count);
		}
	}
}
