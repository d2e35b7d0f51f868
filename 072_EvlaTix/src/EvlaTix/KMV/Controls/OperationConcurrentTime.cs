/*
 * Holds a time range from an operation and its concurrency count. The constructor copies both
 * bounds from the given range through CopyFrom, then replaces each bound with the matching
 * argument only when IsDefault is false for that argument.
 */
using System;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib;
using Ralvero.Common.Data;

namespace EvlaTix.KMV.Controls {
	/// <summary>
	/// 稼働情報の並行時間
	/// </summary>
	public class OperationConcurrentTime : IDateTimeRange {
		/// <summary>
		/// ctor
		/// </summary>
		public OperationConcurrentTime(
			IDateTimeRange ope, 
			DateTime beginDateTime, DateTime endDateTime,
			int concurrentNumber) {

			// The copy must come first so the overrides below win; a bound whose argument is
			// default keeps the copied value.
			this.CopyFrom(ope);
			if (!beginDateTime.IsDefault()) {
				this.BeginDate = beginDateTime;
			}
			if (!endDateTime.IsDefault()) {
				this.EndDate = endDateTime;
			}
			this.ConcurrentNumber = concurrentNumber;
		}

		/// <summary>
		/// 並行数
		/// </summary>
		public int ConcurrentNumber { get; set; }

		/// <summary>
		/// 開始日時
		/// </summary>
		public DateTime BeginDate { get; set; }
		/// <summary>
		/// 終了日時
		/// </summary>
		public DateTime EndDate { get; set; }

		/// <summary>
		/// コピーする
		/// </summary>
		public void CopyFrom(IDateTimeRange ope) {
			this.BeginDate = ope.BeginDate;
			this.EndDate = ope.EndDate;
		}
	}
}
