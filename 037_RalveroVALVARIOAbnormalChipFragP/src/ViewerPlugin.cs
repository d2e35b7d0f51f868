/*
 * Adds one Operation-category menu entry to the viewer, and clicking it either brings an open
 * MainForm child window forward or creates one. Menu text comes from resource strings looked up by
 * this class name and a number.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.AbnormalChipFragPrgPlugin.Properties;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using System.Collections.Generic;

namespace EvlaTix.AbnormalChipFragPrgPlugin
{
	// 製品内で呼び込まれる
	public class ViewerPlugin: ViewerPluginBase.ViewerPluginBase
	{
		#region field

		public static ResString ResStr { get; } = new ResString(EvlaTix.AbnormalChipFragPrgPlugin.Resources.CommonResString.ResourceManager);

		internal static Config Config { get; set; } = new Config();

		#endregion

		#region プロパティ

		// プラグインの名前
		public override string Name => GetType().GetAssemblyName();

		//このプラグインのメニューID
		public static string MenuId => @"99582D35-CD5C-4DBB-872D-4C886AB03A38";

		private static MainForm MainForm { get; set; }

		#endregion

		#region 必須メソッド

		public override IList<MenuItem> GetMenuItems()
		{
			// With no accessible machine, the plugin returns null instead of an empty list and
			// offers no menu.
			if(!Program.Viewer.ServerInfo.AccessableMcExists) return null;

			return new List<MenuItem>()
			{
				new MenuItem(
					ResStr2(1), //メニュー名
					ShowForm, //メニュー押下時の動作
					Properties.Resources.AbnormalChipFragMenu,
					1210,
					MenuCategory.Operation, //メインのカテゴリ
					ResStr2(2), // メニューの画面説明
					MenuId
				),
			};
		}

		// プラグインが持つ設定ファイルを返却する
		public override ConfigBase GetConfig() => Config;

		// 初期化処理
		public override bool Init() => true;

		// 終了処理
		public override bool Term() => true;

		#endregion

		#region private メソッド

		private void ShowForm()
		{
			// Returns when a MainForm is already open, so repeated clicks reuse one window instead
			// of stacking copies.
			if(Program.Viewer.IMainForm.ActivateMdiChild<MainForm>()) return;
			var form = new MainForm();
			MainForm = form;
			Program.Viewer.AddChildForm(form);
		}

		/// <summary>
		/// For example, ResStr2(1) reads entry 1 under the ViewerPlugin name and becomes the menu
		/// label.
		/// </summary>
		private static string ResStr2(int no) => ResStr.Get(nameof(ViewerPlugin), no);

		#endregion
	}
}
