namespace GalleVio.Ai
{
	/// <summary>
	/// Fields shared by every machine-learning result; an implementer must provide all of them.
	/// </summary>
	public interface ILearningResultInfoCommon
	{


		/// <summary>
		/// Kept separate from Name so a label can be shown without changing the stored name.
		/// </summary>
		string DisplayName { get; set; }

		/// <summary>
		/// 名前
		/// </summary>
		string Name { get; set; }

		/// <summary>
		/// 学習結果No
		/// </summary>
		int No { get; set; }

		/// <summary>
		/// 学習結果ID
		/// </summary>
		string Id { get; set; }

		/// <summary>
		/// 作成日時
		/// </summary>
		System.DateTimeOffset CreateDate { get; set; }

		/// <summary>
		/// プログラム名
		/// </summary>
		string PrgName { get; set; }

		/// <summary>
		///プロセス名
		/// </summary>
		string ProcessName { get; set; }

		/// <summary>
		/// ワーク名
		/// </summary>
		string PartsName { get; set; }

		/// <summary>
		/// ワーク品番
		/// </summary>
		string PartsNum { get; set; }

		int ToolNo { get; set; }

		string ToolName { get; set; }

		int LogNo { get; set; }

		/// <summary>
		/// Nullable, so "not set" stays distinct from an explicit false.
		/// </summary>
		bool? ExcludeDelay { get; set; }
	}
}
