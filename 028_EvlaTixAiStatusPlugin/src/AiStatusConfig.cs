/*
 * Holds AI status display settings: a date range, an aggregation type and location strings. Ini
 * reads and writes go through a flow with defaults of one year ago to today, daily aggregation and
 * an empty list; Validate normalizes the values before ToGetAiStatesArgs passes the range and
 * locations to the service.
 */
using System;
using System.Linq;
using Ralvero.Common.Data;
using GalleVio.ServiceArgses;
using GalleVio.AzureDb;
using System.Collections.Generic;

namespace EvlaTix.AiStatusPlugin
{
	// AIステータス表示の設定値用クラス
	class AiStatusConfig : ConfigBase, IDateTimeRange
	{
		public DateTime BeginDate { get; set; }

		public DateTime EndDate { get; set; }

		public AggregateType AggregateType { get; set; } = AggregateType.Daily;

		public List<string> McLocationStrs { get; set; } = new List<string>();
		
		/// <summary>
		/// デフォルトコンストラクタ
		/// </summary>
		public AiStatusConfig()
		{
			Clear();
		}

		// 宣言処理(解析処理値のデフォルト指定)
		IniFlow<AiStatusConfig> Flow
		{
			get
			{
				// Built anew on each access, so the date defaults are taken from the clock at each
				// read or write.
				IniFlow<AiStatusConfig> flow = new IniFlow<AiStatusConfig>(this);
				flow.Add(x => x.BeginDate, 1.Year().Ago().Date, false);
				flow.Add(x => x.EndDate, DateTime.Now.Date, false);
				flow.Add(x => x.AggregateType, AggregateType.Daily);
				flow.Add(x => x.McLocationStrs, new List<string>());
				return flow;
			}
		}

		// read時にiniファイルからFlowに読み込む
		protected override bool ReadInner(IniBase ini)
		{
			return Flow.Read(ini);
		}

		// write時にFlowをiniファイルに書き込む
		protected override bool WriteInner(IniBase ini, bool all)
		{
			return Flow.Write(ini, all);
		}

		/// <summary>
		/// オブジェクトが保持する値を検証します
		/// </summary>
		public override void Validate()
		{
			// Dropping the time of day first makes the ordering check compare whole days.
			BeginDate = this.BeginDate.Date;
			EndDate = this.EndDate.Date;
			// 終了日を開始日より後になるようにする
			EndDate = EndDate.ToOver(BeginDate);
			// 集計方法の該当項目確認
			this.AggregateType = AggregateTypes.ValidateValue(this.AggregateType);
		}

		/// <summary>
		/// AIステータス取得用のサービス呼び出し引数に変換します
		/// </summary>
		/// <returns>AIステータス取得用のサービス呼び出し引数</returns>
		public GetAiStatesArgs ToGetAiStatesArgs()
		{
			// ToList gives the arguments their own list; the aggregation type is not passed.
			return new GetAiStatesArgs
			{
				BeginDate = this.BeginDate,
				EndDate = this.EndDate,
				McLocationStrs = this.McLocationStrs.ToList()
			};
		}

		/// <summary>
		/// iniファイルからデータが取れなかったときの、日付のデフォルトへのリセットメソッド
		/// </summary>
		public void ResetDate()
		{
			// These are the same defaults the flow declares.
			BeginDate = 1.Year().Ago().Date;
			EndDate = DateTime.Now.Date;
		}
	}
}
