/*
 * Holds one set of diagnosis readings (spindle temperature and load, plus per-axis servo
 * temperature, pulse coder temperature and resistance) and turns them into labelled name/value
 * lists. Init resets every reading to zero, seeding the three per-axis dictionaries from the given
 * axis list. The Get…NameValues methods then emit the spindle row first, followed by one row per
 * dictionary entry. The Get…Count methods return the matching row counts.
 */
namespace EvlaTix.FanucLib {
	using System.Collections.Generic;

	using EvlaTix.KMLib;
    using Ralvero.Common.Data;
    using Ralvero.Common;

    /// <summary>
    /// 診断データ
    /// </summary>
    public class DiagnosisData {
		/// <summary>
		/// 主軸温度 (℃)
		/// </summary>
		public int MainSpindleTemperature { get; set; }
		/// <summary>
		/// サーボモータ温度 (℃)
		/// </summary>
		public Dictionary<McAxisType,int> ServoTemperature { get; set; } = new Dictionary<McAxisType, int>();
		/// <summary>
		/// パルスコーダ温度 (℃)
		/// </summary>
		public Dictionary<McAxisType, int> PulseCoderTemperature { get; set; } = new Dictionary<McAxisType, int>();

		/// <summary>
		/// 各軸抵抗値 (Ω)
		/// </summary>
		public Dictionary<McAxisType, double> AxisResistanceData { get; set; } = new Dictionary<McAxisType, double>();

        /// <summary>
        /// 各軸温度
        /// 要素数は
        ///  (ServoTemperature.Count + PulseCoderTemperature.Count + 1)
        /// で固定
        /// </summary>
        public KeyValueList<string, int> GetTempNameValues() {
            // Row order is spindle, then servo, then pulse coder. With 3 axes in each dictionary
            // this gives 1 + 3 + 3 = 7 rows, the same as GetTemperatureCount.
            var list = new KeyValueList<string, int>();
            list.Add(ResStr(1), MainSpindleTemperature);
            foreach (var (axis, temp) in ServoTemperature) {
                // The resource text is used as a format string, with the axis name filling its
                // placeholder.
                list.Add(string.Format(ResStr(2), axis.Name()), temp);
            }
            foreach (var (axis, temp) in PulseCoderTemperature) {
                list.Add(string.Format(ResStr(3), axis.Name()), temp);
            }
            return list;
        }

        /// <summary>
        /// The +1 counts the spindle row, which is always added ahead of the per-axis rows.
        /// </summary>
        public int GetTemperatureCount() => ServoTemperature.Count + PulseCoderTemperature.Count + 1;

        /// <summary>
        /// 主軸負荷 (%)
        /// </summary>
        public double MainResistanceData { get; set; } = 0;

        /// <summary>
        /// The +1 counts the spindle load row, which GetResistanceNameValues adds before the axis
        /// rows.
        /// </summary>
        public int GetResistanceCount() => AxisResistanceData.Count + 1;
        public KeyValueList<string, double> GetResistanceNameValues() {
            var list = new KeyValueList<string, double>();
            list.Add(ResStr(4), MainResistanceData);

            foreach (var item in AxisResistanceData) {
                list.Add(string.Format(ResStr(5), item.Key.Name()), item.Value);
            }

            return list;
        }

        /// <summary>
        /// Each dictionary is replaced, not cleared. Code that still holds a reference to an old
        /// dictionary keeps seeing its old values.
        /// </summary>
        public void Init(List<McAxisType> validAxisList) {
            // 要素を 0 で初期化
            ServoTemperature = new Dictionary<McAxisType, int>();
            ServoTemperature.Initialize(validAxisList, _=>0);
            PulseCoderTemperature = new Dictionary<McAxisType, int>();
            PulseCoderTemperature.Initialize(validAxisList, _ => 0);
            AxisResistanceData = new Dictionary<McAxisType, double>();
            AxisResistanceData.Initialize(validAxisList, _ => 0.0);
            // それ以外は 0
            MainSpindleTemperature = 0;
            MainResistanceData = 0.0;
        }

        /// <summary>
        /// Label text is looked up by number in the DiagnosData group.
        /// </summary>
        static string ResStr(int no) => FanucApp.ResStr.Get("DiagnosData", no);
	}
}
