using System;
using System.Windows.Forms;
using EvlaTix.KMLib.CutResults;
using Ralvero.Common.Data;

namespace EvlaTix.KMV.Welder3D {
	/// <summary>
	/// The welder's 3D playback (the cut result screen's menu on a welder's run): plays the run's path as a timeline
	/// (Welder3DSeq) from a slider, at the speed set, sending the robots' positions to the 3D server (Bridavel) that
	/// its first button starts.
	/// </summary>
	public class Welder3DView : Form {
		private Welder3DSeq Seq { get; }
		private readonly Button btnStartServer = new Button { Name = "btnStartServer", AutoSize = true };
		private readonly Button btnPlay = new Button { Name = "btnPlay", AutoSize = true };
		private readonly CheckBox chkComm = new CheckBox { Name = "chkComm", AutoSize = true };
		private readonly Label lblSpeed = new Label { AutoSize = true, TextAlign = System.Drawing.ContentAlignment.MiddleLeft };
		private readonly NumericUpDown numSpeed = new NumericUpDown { Name = "numSpeed" };
		private readonly Label lblTime = new Label { Name = "lblTime", Dock = DockStyle.Top };
		private readonly TrackBar trackTime = new TrackBar { Name = "trackTime", Dock = DockStyle.Top, TickStyle = TickStyle.None };
		private readonly Timer timer = new Timer { Interval = 100 };

		public Welder3DView(CutResultSeq cutResultSeq) {
			Seq = new Welder3DSeq(cutResultSeq);
			Seq.Config.Validate();
			Text = ResStr(1) + " " + Seq.FirstResult.Mc.Name;
			Width = 600;
			Height = 200;
			btnStartServer.Text = ResStr(2);
			chkComm.Text = ResStr(5);
			lblSpeed.Text = ResStr(6);
			var range = Seq.Config.AnimeSpeedPerRange;
			numSpeed.Minimum = range.Min;
			numSpeed.Maximum = range.Max;
			numSpeed.Value = Seq.Config.AnimeSpeedPer;
			chkComm.Checked = Seq.Config.CommEnable;
			// The slider steps by 0.1 s of the run
			trackTime.Maximum = (int)(Seq.MaxTime.TotalMilliseconds / 100);
			var top = new FlowLayoutPanel { Dock = DockStyle.Top, AutoSize = true };
			top.Controls.AddRange(new Control[] { btnStartServer, btnPlay, chkComm, lblSpeed, numSpeed });
			Controls.AddRange(new Control[] { lblTime, trackTime, top });

			btnStartServer.Click += async (s, e) => {
				try { await Seq.StartBridavelAsync(this); }
				catch (Exception ex) { Program.ShowErrMsgBox(ex); }
			};
			btnPlay.Click += (s, e) => { Seq.TurnRun(); ShowTime(); };
			trackTime.Scroll += (s, e) => Seq.Seek(TimeSpan.FromMilliseconds(trackTime.Value * 100));
			chkComm.CheckedChanged += (s, e) => Seq.Config.CommEnable = chkComm.Checked;
			numSpeed.ValueChanged += (s, e) => Seq.Config.AnimeSpeedPer = (int)numSpeed.Value;
			timer.Tick += (s, e) => ShowTime();
			FormClosed += (s, e) => {
				timer.Dispose();
				Seq.Term();
			};
			ShowTime();
			timer.Start();
		}

		/// <summary>The time played, the play button's caption and the sending (a failed send turns it off)</summary>
		private void ShowTime() {
			trackTime.Value = Math.Min(trackTime.Maximum, (int)(Seq.Time.TotalMilliseconds / 100));
			lblTime.Text = ResStr(9).FormatStr(Seq.Time.ToString(@"hh\:mm\:ss\.f"), Seq.MaxTime.ToString(@"hh\:mm\:ss\.f"));
			btnPlay.Text = Seq.IsRunning ? ResStr(4) : ResStr(3);
			chkComm.Checked = Seq.Config.CommEnable;
		}

		private static string ResStr(int no) {
			return Program.ResStr.Get(nameof(Welder3DView), no);
		}
	}
}
