using System;


namespace EvlaTix.ExcelLinkagePlugin
{
	/// <summary>
	/// 検索条件を編集する際に使用する引数
	/// </summary>
	[Serializable]
	public class EditConfigArgs
	{
        /// <summary>
        /// データの取得条件
        /// </summary>
		public string ConfigStr { get; set; } = "";
	}
}
