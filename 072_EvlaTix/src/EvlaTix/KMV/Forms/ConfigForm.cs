/*
 * Runs a settings dialog that edits a Config object through an embedded ConfigCtrl. On Load it
 * snapshots Config into SrcConfig, binds the control and subscribes to its change events. The
 * editor's ConfigToCtl, Validate and CtlToConfig events are forwarded to the matching ConfigCtrl
 * methods. Cancel restores the snapshot into the same Config instance, asking first if anything
 * changed.
 */
using System;
using System.Windows.Forms;

using Ralvero.Common.Data;
using Ralvero.Common.UI;

using EvlaTix.KMLib.Controls;

namespace EvlaTix.KMV.Forms {
	public partial class ConfigForm : KMLib.Forms.KmDialogBase {

		public ConfigForm() {
			
			InitializeComponent();
			// In design mode the constructor stops here, so Config and SrcConfig stay null.
			if (Program.IsDesignMode) return;
			// 初期化

			KMLib.Controls.Gui.Init( this );
			// 共通フォント処理追加
			Ralvero.Common.UI.ControlMixIn.ChangeFont( this );

			// 画面項目個別のtabIndexを設定する
			Ralvero.Common.UI.ControlMixIn.RefreshTabIndex( this );
			// 操作履歴サポートを巻く。
			this.ExInfo.UsageHistorySupport = true;
			this.Config = new Config();


			SrcConfig = new Config();


			btnCancel.Text = ResStr( 3 );
			this.Text = ResStr( 4 );
		}

		private static string ResStr( int no ) => Program.ResStr.Get( "ConfigForm", no );
		
		#region プロパティ

		public Config Config { get; set; }
		public Config SrcConfig { get; set; }
		#endregion // INPUT,OUTPUT PROPERTY

		#region Action メソッド
		private void btnOk_Click( object sender, EventArgs e ) {
			this.Config.ValidateAll();
			ctrlConfig.CheckConfig();
			DialogResult = DialogResult.OK;
			this.Close();
		}
		private void btnCancel_Click( object sender, EventArgs e ) {
			// Only a changed Config prompts; declining the prompt returns and keeps the dialog
			// open.
			if ( !SrcConfig.Equals( this.Config ) ) {
				if ( MsgBox.Show( ResStr( 1 ), Program.Name,
					MsgBoxButtons.YesOrNo ).IsNotOk() ) return;
			}
			// Copies into the existing instance, so the object bound to ctrlConfig reverts as
			// well.
			this.Config.CopyFrom( SrcConfig );

			DialogResult = DialogResult.Cancel;
			this.Close();
		}

		#endregion // ACTION METHOD

		#region コントロールのイベントメソッド

		private void ConfigForm_Load( object sender, EventArgs e ) {
			// The snapshot is taken at Load, so it includes any Config values set after
			// construction.
			SrcConfig.CopyFrom( this.Config );
			// 画面設定
			ctrlConfig.Config = this.Config;
			ctrlConfig.Init();
			ctrlConfig.CtlChange += new EventHandler<ConfigCtlChangeEventArgs>( ctl_Change );

			editor.Update( false );
		}

		private void editor_ConfigToCtl( object sender, EventArgs e ) {
			ctrlConfig.ConfigToCtl();

		}

		private void editor_Validate( object sender, EventArgs e ) {
			ctrlConfig.ValidateConfig();
		}

		private void editor_CtlToConfig( object sender, EventArgs e ) {
			ctrlConfig.CtlToConfig();
		}

		private void ctl_Change( object s, ConfigCtlChangeEventArgs e ) {
			// Load calls Update with false; later changes pass the event's DoCtlToConfig flag
			// instead.
			editor.Update( e.DoCtlToConfig );
		}

		#endregion

	}
}
