/*
 * Plugin settings object that clears itself when built and passes ini reading and writing to an
 * IniFlow over itself.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.ViewerPluginBase;
using System.ComponentModel;
using System.Windows.Forms;

namespace EvlaTix.MakerChatPlugin
{
	[TypeConverter(typeof(CommentPropertyConverter))]
	class Config : ConfigBase
	{
		/// <summary>
		/// 設定を構築します。
		/// </summary>
		public Config()
		{
			Clear();
		}
		/// <summary>
		/// A new IniFlow is created on each access.
		/// </summary>
		IniFlow<Config> Flow => new IniFlow<Config>(this);

		protected override bool ReadInner(IniBase ini)
			=> Flow.Read(ini);

		protected override bool WriteInner(IniBase ini, bool all)
			=> Flow.Write(ini, all);
	}
}
