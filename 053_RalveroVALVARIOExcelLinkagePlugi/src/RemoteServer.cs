/*
 * Handles the three calls made by the add-in. The version check goes to ExcelLinkageSeq.
 * EditConfig parses the condition string, opens the editing dialogs and returns the resulting
 * data. RefreshData rebuilds the data from the same string without any dialogs.
 */
using System;
using System.Threading;
using System.Windows.Forms;

using Ralvero.Common.UI;
using EvlaTix.EnOceanSensorInfoPlugin;
using EvlaTix.ExcelLinkagePlugin;
using EvlaTix.KMLib.DataSearchs;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.ExcelLinkagePlugin
{
	/// <summary>
	/// アドインからのリモートプロシージャコールの処理クラス
	/// </summary>
	public class RemoteServer : RemoteServerBase
	{
        /// <summary>
        /// アドインのバージョンチェック
        /// </summary>
        /// <param name="args"></param>
		public override void VerifyVersion(VerifyVersionArgs args)
		{
			ExcelLinkageSeq.VerifyVersion(args);
		}

        /// <summary>
        /// 検索条件を編集
        /// </summary>
        /// <param name="args"></param>
        /// <returns></returns>
		public override ExcelLinkageResult EditConfig(EditConfigArgs args)
		{
			// Removing the handler before adding it keeps exactly one handler registered, however
			// many times EditConfig is called.
			Application.ThreadException -= Application_ThreadException;
			Application.ThreadException += Application_ThreadException;

			var config = new ExcelLinkageConfig();
			config.FromConfigString(args.ConfigStr);
			config.Edit();
			return config.CreateResult();
		}

        /// <summary>
        /// データを更新
        /// </summary>
        /// <param name="args"></param>
        /// <returns></returns>
		public override ExcelLinkageResult RefreshData(RefreshDataArgs args)
		{
			// Edit is not called here, so a string with no type makes CreateResult raise its "no
			// type" error.
			var config = new ExcelLinkageConfig();
			config.FromConfigString(args.ConfigStr);
			return config.CreateResult();
		}

		static void Application_ThreadException(object sender, ThreadExceptionEventArgs e)
		{
			Program.ShowErrMsgBox(e.Exception, MsgBoxButtons.OK);
		}
	}
}
