/*
 * Lets the user tune chip-detection settings on a page whose controls are two-way bound to
 * Seq.Config through the editor's ConfigToCtl and CtlToConfig events, with AfterUpdate redrawing.
 * Moving a track bar writes the controls into the config at once, then queues Seq.Analyze on
 * AnalyzeThrottle. After that analysis, BeginInvoke runs another editor update so the image list,
 * shown image and NG figure follow the new results. Tag must hold a ChipDetectionEditSeq before
 * Load, because Seq and Config read it.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Windows.Forms.Integration;
using GalleVio.SqlServerModel;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.RemoteCameraPlugin.ChipDetections {
	internal partial class ChipDetectionPage : KmNavigationPage {

		/// <summary>
		/// TrackBar_Scroll queues analyses on this, and GoForward checks its IsBusy.
		/// </summary>
		private Throttle AnalyzeThrottle { get; } = new Throttle();


		#region 生成と破棄

		public ChipDetectionPage() {
			InitializeComponent();
			if (ViewerPluginBase.Program.IsDesignMode) { return; } // デザインモードで表示する時以下は実行しない
			Gui.Init(this);

			// Resource number 1 is kept for the NG-count format in Flow, and 2 to 6 fill these
			// labels.
			lblDetail.Text = ResStr(2);
			label8.Text = ResStr(3);
			label6.Text = ResStr(4);
			label4.Text = ResStr(5);
			label1.Text = ResStr(6);
		}

		#endregion // 生成と破棄


		private ChipDetectionEditSeq Seq => Tag as ChipDetectionEditSeq;
		private ChipDetectionConfig Config => Seq.Config;

		public override bool CanUsePrevButton => true;
		public override bool CanUseNextButton => true;

		private void TargetSelectPage_Load(object sender, EventArgs e) {
			// Analysis runs here before the first editor update, so the image list and NG figure
			// are available when the controls are first filled.
			Seq.Analyze();
			editor.Update(false);
			// Queued with BeginInvoke, so the zoom adjustment runs after the messages already
			// waiting ahead of it.
			BeginInvoke(new System.Action(imageView.AdjustZoom));
		}

		public override void GoForward() {
			editor.Update();
			// Controls are committed first, and navigation is refused while an analysis is still
			// queued or running, so the next page is not built from results of older settings.
			if (AnalyzeThrottle.IsBusy) { return; }
			NavigationFrame.Navigate(Seq.CreateNextPage(this));
		}

		protected override void DrawInner() {
		}

		/// <summary>
		/// A new flow is built on every access, so each ConfigToCtl or CtlToConfig call works on
		/// the current Seq.
		/// </summary>
		protected EditorFlow<ChipDetectionEditSeq> Flow =>
			new EditorFlow<ChipDetectionEditSeq>(Seq)

			.AddConfigToCtl(() => {
				// Both thumbs are shown together, so thresholds 30 and 80 give "30, 80".
				lblEdgeThreshold.Text = $"{Config.EdgeThreshold1}, {Config.EdgeThreshold2}";
				EdgeThresholdTrackBar.SetRange(Config.EdgeThresholdRange);
				EdgeThresholdTrackBar.First.Value = Config.EdgeThreshold1;
				EdgeThresholdTrackBar.Second.Value = Config.EdgeThreshold2;
			})
			.AddCtlToConfig(() => {
				Config.EdgeThreshold1 = EdgeThresholdTrackBar.First.Value.ToInt();
				Config.EdgeThreshold2 = EdgeThresholdTrackBar.Second.Value.ToInt();
			})

			.AddConfigToCtl(() => {
				lblDivision.Text = Config.Division.ToString();
				DivisionTrackBar.SetRange(Config.DivisionRange);
				DivisionTrackBar.First.Value = Config.Division;
			})
			.AddCtlToConfig(() => {
				Config.Division = DivisionTrackBar.First.Value.ToInt();
			})

			.AddConfigToCtl(() => {
				lblChipThresholdPer.Text = Config.ChipThresholdPer.ToString();
				ChipThresholdPerTrackBar.SetRange(Config.PerRange);
				ChipThresholdPerTrackBar.First.Value = Config.ChipThresholdPer;
			})
			.AddCtlToConfig(() => {
				Config.ChipThresholdPer = ChipThresholdPerTrackBar.First.Value.ToInt();
			})

			.AddConfigToCtl(() => {
				lblMeshThresholdPer.Text = Config.MeshThresholdPer.ToString();
				MeshThresholdPerTrackBar.SetRange(Config.PerRange);
				MeshThresholdPerTrackBar.First.Value = Config.MeshThresholdPer;
			})
			.AddCtlToConfig(() => {
				Config.MeshThresholdPer = MeshThresholdPerTrackBar.First.Value.ToInt();
			})

			.AddConfigToCtl(() => {
				cboImage.Items.Set(Seq.AnalyzeImages.ToList(i => i.Key));
				// The first image is picked only when nothing is selected, so the user's choice
				// survives refreshes.
				if (cboImage.Items.Count >= 1 && cboImage.SelectedIndex < 0) { cboImage.SelectedIndex = 0; }
			})
			.AddConfigToCtl(() => Skin.ExceptionLog(() => {
				// With no selection the index is -1, and a null image clears the view.
				var image = Seq.AnalyzeImages.ValueOrDefault(cboImage.SelectedIndex).Value;
				if (image != null) { image = image.CloneAndCast<Bitmap>(); }
				imageView.Image.DisposeAfter(() => imageView.Image = image);
			}))
				
			.AddConfigToCtl(() => {
				lblNgCount.Text = ResStr(1).FormatStr(Seq.NgCountPer);
			})
		;

		private void ctrl_Changed(object sender, EventArgs e) {
			editor.Update();
		}

		private void editor_ConfigToCtl(object sender, EventArgs e) {
			Flow.ConfigToCtl();
		}

		private void editor_CtlToConfig(object sender, EventArgs e) {
			Flow.CtlToConfig();
		}

		private void editor_Validate(object sender, EventArgs e) {
			((ConfigBase)Config)?.Validate();
		}

		private void editor_AfterUpdate(object sender, EventArgs e) {
			Draw();
		}

		private void TrackBar_Scroll(object sender, TrackBarScrollEventArgs e) {
			editor.Update();
			AnalyzeThrottle.Add(() => {
				Seq.Analyze();
				// Marshalled with BeginInvoke because the throttled action may not run on the UI
				// thread.
				BeginInvoke(new Action(() => editor.Update()));
			});
		}

		private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ChipDetectionPage), no);
	}
}
