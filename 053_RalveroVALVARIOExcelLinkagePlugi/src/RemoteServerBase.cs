using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.EnOceanSensorInfoPlugin;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.ExcelLinkagePlugin
{
	/// <summary>
	/// アドイン(KomMicsExcelAddIn)とKOM-MICSメイン間のリモートプロシージャコールの処理を受け持つ基底クラス
	/// </summary>
	public abstract class RemoteServerBase : IpcServerBase<RemoteServerBase, RemoteClientBase>
	{
        /// <summary>
        /// アドインのバージョンチェック
        /// </summary>
        /// <param name="args"></param>
		public abstract void VerifyVersion(VerifyVersionArgs args);

        /// <summary>
        /// 検索条件を編集
        /// </summary>
        /// <param name="args"></param>
        /// <returns></returns>
		public abstract ExcelLinkageResult EditConfig(EditConfigArgs args);

        /// <summary>
        /// データを更新
        /// </summary>
        /// <param name="args"></param>
        /// <returns></returns>
        public abstract ExcelLinkageResult RefreshData(RefreshDataArgs args);

        /// <summary>
        /// These two names must match the ones RemoteClientBase.Connect passes, or the client
        /// cannot reach this server.
        /// </summary>
        protected RemoteServerBase() : base("ExcelLinkage", "ExcelLinkagePlugin")
		{
		}
	}
}
