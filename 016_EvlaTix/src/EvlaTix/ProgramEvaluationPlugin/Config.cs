#region Using
using System.ComponentModel;

using Ralvero.Common.Data;
using Ralvero.Common.UI;
#endregion

//! プラグインＩＤ空間
namespace EvlaTix.ProgramEvaluationPlugin
{
/*! \class		Config P07_ProgramEvaluationPlugin.cs
 *	\ingroup	プラグインＩＤ空間
 *  \brief	    Config クラスです。
 */

	[TypeConverter(typeof(CommentPropertyConverter))]
	class Config :
		ConfigBase
	{
	#region プロパティ

		public ProgramEvaluationSearchConfig Search { get; set; } = new ProgramEvaluationSearchConfig();

	#endregion

	#region インスタンス

		public Config()
		{
			// Clear is called after Search is initialised, so whatever it resets finds a ready
			// Search object.
			Clear();
		}

	#endregion

	#region Config.ini変数読み込み関連

		#region IniFlow
		/*!
		 *  \brief	IniFlow
		 * 
		 *  \param	なし
		 *  \return	IniFlow
		 */

		IniFlow<Config> Flow
		{
			get
			{
				// A fresh IniFlow is built on every access, so it always binds the current Search
				// instance even if Search is reassigned.
				var flow = new IniFlow<Config>(this);
				// Search settings are read and written under the "Search" key.
				flow.AddConfig(Search, "Search");
				return flow;
			}
		}
		#endregion

		//! 設定ファイル読み込み
		protected override
		bool ReadInner(IniBase ini)
		{
			// Reading and writing both go through Flow, so the two stay symmetric.
			return Flow.Read(ini);
		}

		//! 設定ファイル書き込み
		//! \param[in] all すべての値を出力するかどうか
		protected override
		bool WriteInner(IniBase ini, bool all)
		{
			return Flow.Write(ini, all);
		}
	#endregion

	}
}	// namespace EvlaTix.ProgramEvaluationPlugin
