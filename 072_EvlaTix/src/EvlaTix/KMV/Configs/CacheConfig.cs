/*
 * Stores the cache retention period and a size limit under the keys LimitType and SaveLimitSize2,
 * and Validate passes the size through a range of 1 to 1000.
 */
using Ralvero.Common.Data;
using Ralvero.Common;

namespace EvlaTix.KMV.Configs
{
	/// <summary>
	/// 	キャッシュの保存期間と保存サイズの設定。
	/// </summary>
	public class CacheConfig: ConfigBase
	{
		public SaveLimitType LimitType { get; set; }

		public long SaveLimitSize { get; set; }

		public Range<long> SaveLimitSizeRange => new Range<long>(1, 1000);

		protected override bool ReadInner(IniBase ini)
		{
			// A missing key gives SaveLimitType.OneMonth.
			LimitType = ini.GetValue("LimitType", SaveLimitType.OneMonth);
			SaveLimitSize = ini.GetValue("SaveLimitSize2", 10000);
			return true;
		}

		protected override bool WriteInner(IniBase ini, bool all)
		{
			ini.SetValue("LimitType", LimitType);
			ini.SetValue("SaveLimitSize2", SaveLimitSize);
			return true;
		}

		public override void Validate()
		{
			SaveLimitSize = SaveLimitSizeRange.ValidateValue(SaveLimitSize);
		}

		protected override string DefaultFilePath => "";
	}
}
