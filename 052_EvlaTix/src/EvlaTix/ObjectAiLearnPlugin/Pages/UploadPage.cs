/*
 * Wizard page where the user picks a folder, chooses image or movie input and a pickup count per
 * movie, then uploads the folder's files into the sequence's project and sees them in the image
 * list. The Flow editor binds the controls to a private UploadConfig. Its config-to-control step
 * shows the pickup row only for movies and enables upload only when a folder path is set. Leaving
 * forward needs the project to hold at least one image.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace EvlaTix.ObjectAiLearnPlugin.Pages
{
	internal partial class UploadPage : PageBase
	{
		public UploadPage()
		{
			this.InitializeComponent();

			Gui.Init(this);

			// Designer texts are replaced here by resource strings looked up by number under
			// "UploadPage".
			this.btnUpload.Text = ResStr(2);

			this.label3.Text = ResStr(3);
			this.bolIsMovie.FalseText = ResStr(4);
			this.bolIsMovie.TrueText = ResStr(5);
			this.label1.Text = ResStr(6);
			this.btnSelectFolder.Text = ResStr(7);
			this.label4.Text = ResStr(8);
			this.label2.Text = ResStr(9);
		}

		public override bool CanUsePrevButton
		{
			get { return true; }
		}
		public override bool CanUseNextButton
		{
			get { return this.ExistNextPage; }
		}
		public GalleVio.SqlServerModel.ObjectAiLearnProjectConfig Project
		{
			get { return this.Seq.Project; }
		}

		/// <summary>
		/// コントロールからコンフィグへの対応を取っているEditor
		/// </summary>
		protected override EditorFlow<CommonSeq> Flow
		{
			get
			{
				EditorFlow<CommonSeq> f = new EditorFlow<CommonSeq>(this.Seq);

				f.Add(this.txtFolder, _ => this.Config.FolderPath);
				f.Add(this.bolIsMovie, _ => this.Config.IsMovie);
				// The extra lambda returns UploadConfig.PickupNumRange, which is the range given
				// for the pickup count.
				f.Add(this.numPickup, _ => this.Config.PickupNum, e =>
				{
					return UploadConfig.PickupNumRange;
				});
				f.AddConfigToCtl(() =>
				{
					this.pnlMoviePickup.Visible = this.Config.IsMovie;
					this.btnUpload.Enabled = this.Config.FolderPath.IsNullOrWhiteSpace().Not();
				});

				return f;
			}
		}

		private UploadConfig Config { get; set; } = new UploadConfig();

		protected override void OnNavigatingInner()
		{
			this.imagfeListCtl.Init(this.Seq, false);

			this.Seq.RefreshAll();
		}

		private void UploadPage_Load(object sender, EventArgs e)
		{
			this.imagfeListCtl.Draw();
		}
		public override void GoForward()
		{
			// Control values are pushed into the config first, and the image-count check runs
			// before NavigateNext.
			this.OnCtlChange(true);
			this.CheckValidate();

			this.NavigateNext();
		}

		private void ctl_CtlChange(object sender, EventArgs e)
		{
			// This skips events raised while the editor writes config values into the controls, so
			// those writes don't feed back.
			if( this.Editor.Updating )
			{
				return;
			}

			this.OnCtlChange(true);
		}

		private void btnSelectFolder_Click(object sender, EventArgs e)
		{
			string f = Utils.SelectFolder2(this, Program.Viewer.DocPath);

			// An empty path leaves the current folder setting untouched.
			if( f.IsNullOrEmpty() )
			{
				return;
			}

			this.Config.FolderPath = f;

			this.OnCtlChange(false);
		}

		private void btnUpload_Click(object sender, EventArgs e)
		{
			Skin.ExceptionMsg(() =>
			{
				this.Seq.UploadFiles(this.Config);
			});

			// The project is refreshed and the list redrawn after the upload so the list shows its
			// current images.
			this.Seq.RefreshAll();
			this.imagfeListCtl.Draw();
		}

		/// <summary>
		/// 保存用チェック
		/// </summary>
		private void CheckValidate()
		{
			if( this.Project.ImageCount == 0 )
			{
				Program.ThrowException(ResStr(1));
			}
		}
		private static string ResStr(int no)
		{
			return ViewerPlugin.ResStr.Get("UploadPage", no);
		}
	}
}
