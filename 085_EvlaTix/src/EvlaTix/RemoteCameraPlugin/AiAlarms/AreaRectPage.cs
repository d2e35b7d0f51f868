/*
 * Lets the user set the area rectangle of an AI alarm config. It reads and writes AreaRect on the
 * config of the AiAlarmEditSeq held in Tag, and it takes its preview image from that seq's
 * RefreshImage. Tag must hold an AiAlarmEditSeq before these members run.
 */
using Ralvero.Common.Data;
using EvlaTix.RemoteCameraPlugin.Commons;
using GalleVio.AzureDb;
using GalleVio.SqlServerModel;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace EvlaTix.RemoteCameraPlugin.AiAlarms
{
	internal class AreaRectPage:AreaRectPageBase
	{
		public AreaRectPage()
		{
			InitializeComponent();
		}
		private AiAlarmEditSeq Seq=> Tag as AiAlarmEditSeq;
		private ImageAiAlarmConfig Config=> Seq.Config;
		protected override Rectangle AreaRect
		{
			get => Config.AreaRect;
			set=> Config.AreaRect=value;
		}
		public override Bitmap RefreshImage()
		{
			return Seq.RefreshImage();
		}
		public override string Message=> ResStr(1);
		/// <summary>
		/// Resource strings are looked up under a key prefixed with "AiAlarms/".
		/// </summary>
		static string ResStr(int no)=> ViewerPlugin.ResStr.Get($"AiAlarms/{nameof(AreaRectPage)}",no);

		/// <summary>
		/// 必要なデザイナー変数です。
		/// </summary>
		private System.ComponentModel.IContainer components=null;

		/// <summary>
		/// 使用中のリソースをすべてクリーンアップします。
		/// </summary>
		/// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
		protected override void Dispose(bool disposing)
		{
			// Designer components are released only on explicit disposal, not from a finalizer.
			if (disposing&&(components!=null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region コンポーネント デザイナーで生成されたコード

		/// <summary> 
		/// デザイナー サポートに必要なメソッドです。このメソッドの内容を 
		/// コード エディターで変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
			this.components=new System.ComponentModel.Container();
			this.AutoScaleMode=System.Windows.Forms.AutoScaleMode.Font;
		}

		#endregion
	}
}
