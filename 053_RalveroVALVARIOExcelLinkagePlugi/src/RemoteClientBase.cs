/*
 * The client side of the "ExcelLinkage"/"ExcelLinkagePlugin" IPC channel, which uses the same
 * names that RemoteServerBase passes to its base. Connect and Dispose run through
 * Skin.ChangeException with the "Remote" connection error message.
 */
using System;

using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.EnOceanSensorInfoPlugin;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.ExcelLinkagePlugin
{
	/// <summary>
	/// アドイン(KomMicsExcelAddIn)とKOM-MICSメイン間のリモートプロシージャコールの処理を受け持つ基底クラス
	/// </summary>
	public abstract class RemoteClientBase : IpcClientBase<RemoteServerBase, RemoteClientBase>, IDisposable
	{
        public void Connect()
		{
			Skin.ChangeException(ConnectErrorMessage, () => Connect("ExcelLinkage", "ExcelLinkagePlugin"));
		}

		public void Dispose()
		{
			Skin.ChangeException(ConnectErrorMessage, Disconnect);
		}

		protected string ConnectErrorMessage
		{
			get
			{
				return ResStr(1);
			}
		}

		static string ResStr(int no)
		{
			return ViewerPlugin.ResStr.Get("Remote", no);
		}
	}
}
