using System;


namespace EvlaTix.ExcelLinkagePlugin
{
	/// <summary>
	/// データを更新する際に使用する引数
	/// </summary>
	[Serializable]
	public class RefreshDataArgs
	{
        /// <summary>
        /// データの取得条件
        /// </summary>
        public string ConfigStr { get; set; } = "";
    }
}
