using System;


namespace EvlaTix.ExcelLinkagePlugin
{
	/// <summary>
	/// アドインのバージョンチェックする際に使用する引数
	/// </summary>
	[Serializable]
	public class VerifyVersionArgs
	{
        /// <summary>
        /// アドインのバージョン
        /// </summary>
		public Version Version { get; set; } = new Version();
	}
}
