/*
 * Runs one step of a navigation wizard where the user sets a binarization threshold (slider,
 * 0–255) and a pixel-count threshold, and sees the images before and after binarization along with
 * a pixel count. The sequence object stored in the page's Tag owns the config being edited. Editor
 * events are routed through Flow, which binds controls to config fields and results to labels and
 * images. Moving the slider or pressing the auto-calculate button reruns ToolWearAnalyze.Action
 * between two editor updates.
 */
using Common = Ralvero.Common;
using System;
using Ralvero.Common.Data;
using VPCtrl = EvlaTix.KMLib.Controls;
using SqlModel = GalleVio.SqlServerModel;

namespace EvlaTix.RemoteCameraPlugin
{
	partial class BinarizationPage : KMLib.Controls.KmNavigationPage
	{
		public BinarizationPage()
		{
			InitializeComponent();

			// In the designer, the method returns before GUI init and resource lookups.
			if (ViewerPluginBase.Program.IsDesignMode)
				return;

			VPCtrl.Gui.Init(this);

			this.lblDetail.Text = ResStr(2);

			this.label8.Text = ResStr(3);

			this.label5.Text = ResStr(4);
			this.label4.Text = ResStr(5);

			this.btnBinarizationThresholdCalc.Text = ResStr(6);
			this.label2.Text = ResStr(7);
		}

		/// <summary>
		/// Tag must hold a ToolWearEditSeq before Load, since Load and every Flow entry read
		/// through Seq.
		/// </summary>
		ToolWearEditSeq Seq { get { return this.Tag as ToolWearEditSeq; } }
		SqlModel.ToolWearConfig Config { get { return Seq.Config; } }


		public override bool CanUsePrevButton { get { return true; } }
		public override bool CanUseNextButton { get { return true; } }


		void TargetSelectPage_Load(object sender, EventArgs e)
		{
			// A negative stored threshold counts as unset, so -1 makes the first analysis run with
			// reset true.
			bool reset = (Seq.Config.BinarizationThreshold < 0);

			ToolWearAnalyze.Action(Seq, reset);

			this.editor.Update(false);
		}

		public override void GoForward()
		{
			this.editor.Update();

			NavigationFrame.Navigate(Seq.CreateNextPage(this));
		}



		protected override void DrawInner()
		{
		}

		void ctrl_Changed(object sender, EventArgs e)
		{
			this.editor.Update();
		}


		/// <summary>
		/// A new EditorFlow is built on every access, with entries in this order: slider, threshold
		/// label, source image, binarized image, pixel count, numeric box with its range.
		/// </summary>
		protected Common.UI.EditorFlow<ToolWearEditSeq> Flow
		{
			get
			{
				var f = new Common.UI.EditorFlow<ToolWearEditSeq>(Seq);


				f.Add(
					this.trackBinarizationThreshold,
					x => x.Config.BinarizationThreshold
				);



				f.Add(
					x =>
					{
						this.lblBinarizationThreshold.Text = x.Config.BinarizationThreshold.ToString();
					}
				);



				f.Add(
					x =>
					{
						this.imgSrc.Image.DisposeAfter<System.Drawing.Image>(
							()=>
							{
								var newImg = x.BinSrcImage.CloneAndCast<System.Drawing.Bitmap>();

								this.imgSrc.Image = newImg;

								return newImg;
							}
						);
					}
				);

				f.Add(
					x =>
					{
						this.imgDest.Image.DisposeAfter<System.Drawing.Image>(
							() =>
							{
								var newImg = x.BinDestImage.CloneAndCast<System.Drawing.Bitmap>();

								this.imgDest.Image = newImg;

								return newImg;
							}
						);
					}
				);

				f.Add(
					x =>
					{
						this.lblPixelCount.Text = ResStr(1).FormatStr(x.PixelCount);
					}
				);

				f.Add(
					this.numPixelThreshold,
					x => x.Config.PixelThreshold,
					x => x.Config.PixelThresholdRage
				);

				return f;
			}
		}


		void editor_ConfigToCtl(object sender, EventArgs e)
		{
			Flow.ConfigToCtl();
		}

		void editor_CtlToConfig(object sender, EventArgs e)
		{
			Flow.CtlToConfig();
		}

		void editor_Validate(object sender, EventArgs e)
		{
			this.Config?.Validate();
		}

		void editor_AfterUpdate(object sender, EventArgs e)
		{
			this.Draw();
		}


		void btnBinarizationThresholdCalc_Click(object sender, EventArgs e)
		{
			this.editor.Update();

			// Passes reset true, while the slider handler passes false.
			ToolWearAnalyze.Action(Seq, true);

			this.editor.Update(false);
		}

		private void trackBinarizationThreshold_ValueChanged(object sender, EventArgs e)
		{
			this.editor.Update();

			ToolWearAnalyze.Action(Seq, false);

			this.editor.Update(false);
		}

		/// <summary>
		/// Looks up strings in the "BinarizationPage" section by index: 1 formats the pixel count,
		/// and 2–7 are captions.
		/// </summary>
		static string ResStr(int no) { return ViewerPlugin.ResStr.Get("BinarizationPage", no); }
	}
}
