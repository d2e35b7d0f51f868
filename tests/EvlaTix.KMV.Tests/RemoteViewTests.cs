using System;
using System.Collections.Concurrent;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Bridavels;
using EvlaTix.KMV.Remotes;
using EvlaTix.KMV.Welder3D;
using EvlaTix.KomMicsWebView2;
using Ralvero.Common;
using Ralvero.Common.Data;
using Xunit;

namespace EvlaTix.KMV.Tests
{
    /// <summary>The remote view (the stand-in's page of a machine) and the welder's 3D playback (the stand-in's welder run of mc-003)</summary>
    public class RemoteViewTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;

        public RemoteViewTests(ServerFixture fx)
        {
            Fx = fx;
        }

        static T Find<T>(Control form, string name) where T : Control => (T)form.Controls.Find(name, true).Single();

        /// <summary>Pumps the messages until the condition holds (10 s at most)</summary>
        static void Until(Func<bool> condition)
        {
            var until = DateTime.Now.AddSeconds(10);
            while (!condition() && DateTime.Now < until) { Application.DoEvents(); Thread.Sleep(20); }
        }

        [Fact]
        public void The_remote_view_opens_the_stand_ins_page_of_the_machine_with_its_cameras()
        {
            Fx.Start();
            ResString.Language = "EN";
            HistoryDataSearchTests.ShowMainForm();
            // As the plug-ins' hook (the remote camera plug-in's photos button, a tile's remote operation) opens it
            KMVL.Program.Viewer.ShowRemoteView("mc-001");
            var form = Application.OpenForms.OfType<WebBrowserForm>().Last();
            var seq = (WebBrowserFormSeqBase)typeof(WebBrowserForm).GetProperty("Seq", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(form);
            try
            {
                Until(() => seq.WebBrowserVisible || seq.ErrorMessage != "");
                var key = Program.Service.LoginKey.EncodeToBytes().ToHexStr();
                Assert.Equal(Fx.Address + "/web/" + ResString.Language + "/RealtimeOperatingStatus/RemoteOperationIndex?McId=mc-001&LoginId=admin&LoginKey=" + key + "&ForMobile=false", seq.HomeUrl);
                Assert.True(seq.WebBrowserVisible, seq.ErrorMessage);
                Assert.Equal("\"MC-1 Vertical center: Camera 1, Camera 2\"", seq.ExecuteScriptAsync("(function(){var l=document.querySelectorAll('#cameras li'),r=[];" +
                    "for(var i=0;i<l.length;i++)r.push(l[i].textContent);return document.getElementById('mc').textContent+': '+r.join(', ');})()").Result);
                Assert.Equal("mc-001", AllControls(form).OfType<Remotes.ToolBar>().Single().McId);
                // The machine choice's caption is shown whole on its button
                var select = AllControls(form).Single(x => x.Name == "btnMcSelect");
                Assert.True(TextRenderer.MeasureText(select.Text, select.Font).Width <= select.ClientSize.Width, select.Text);
            }
            finally { form.Close(); }
        }

        static System.Collections.Generic.IEnumerable<Control> AllControls(Control c) => c.Controls.Cast<Control>().SelectMany(x => new[] { x }.Concat(AllControls(x)));

        /// <summary>The stand-in's welder run (mc-003, 2026/12/01 10:00, 10 s) in the cut result screen, and its menu's 3D playback</summary>
        Welder3DView OpenWelder3D()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            var mc = MachineInfo.FromInfoKey(Program.Service.GetAllMcInfosAndFullAccessMcIds().myCompany.Single(x => x.McId == "mc-003"));
            Skin.ProgressDisable(() => KMVL.Program.Viewer.ShowCutResultForm(mc, new DateTime(2026, 12, 1, 10, 0, 0)));
            var cut = Application.OpenForms.OfType<CutResultForm>().Last();
            Application.DoEvents();
            var item = CutResultTests.Field<ToolStripMenuItem>(cut, "tsmWelder3D");
            Assert.True(item.Available);
            item.PerformClick();
            cut.Close();
            return Application.OpenForms.OfType<Welder3DView>().Last();
        }

        [Fact]
        public void The_welders_3D_playback_plays_the_run_to_its_end_sending_the_robots_positions_to_the_3D_server()
        {
            var frames = new ConcurrentQueue<byte[]>();
            var listener = new TcpListener(IPAddress.Loopback, Bridavel.PositionPort);
            listener.Start();
            TcpClient client = null;
            // The 3D server's position receiver: 85-byte frames
            var receiver = Task.Run(() =>
            {
                using (client = listener.AcceptTcpClient())
                {
                    var stream = client.GetStream();
                    var frame = new byte[85];
                    for (int read = 0, n; (n = stream.Read(frame, read, 85 - read)) > 0;)
                        if ((read += n) == 85) { frames.Enqueue(frame); frame = new byte[85]; read = 0; }
                }
            });
            var view = OpenWelder3D();
            try
            {
                Find<CheckBox>(view, "chkComm").Checked = true;
                Find<NumericUpDown>(view, "numSpeed").Value = 1000;
                Find<Button>(view, "btnPlay").PerformClick();
                var time = Find<Label>(view, "lblTime");
                Until(() => time.Text == "00:00:10.0 / 00:00:10.0" && Find<Button>(view, "btnPlay").Text == Program.ResStr.Get("Welder3DView", 3));
                Assert.Equal("00:00:10.0 / 00:00:10.0", time.Text);
            }
            finally
            {
                view.Close();
                listener.Stop();
                client?.Close();
                ((IAsyncResult)receiver).AsyncWaitHandle.WaitOne(1000);
            }
            // Robot 1's tool point at the time played: X 1000 mm + 10 mm a second, Z 500 mm, A 180°, C 1° a second (1/100 units)
            Assert.True(frames.Count > 3, frames.Count.ToString());
            foreach (var f in frames)
            {
                Assert.Equal(new byte[] { 2, (byte)'A', 80, 0, 1 }, f.Take(5));
                Assert.Equal(23, f[84]);
                var x = BitConverter.ToInt32(f, 30);
                Assert.Equal(0, (x - 100000) % 1000);
                Assert.Equal(50000, BitConverter.ToInt32(f, 38));
                Assert.Equal(18000, BitConverter.ToInt16(f, 42));
                Assert.Equal((x - 100000) / 10, BitConverter.ToInt16(f, 46));
            }
            Assert.True(BitConverter.ToInt32(frames.Last(), 30) > BitConverter.ToInt32(frames.First(), 30));
        }

        [Fact]
        public void Seeking_with_the_3D_server_not_started_gives_its_message_and_turns_the_sending_off()
        {
            var view = OpenWelder3D();
            string message = null;
            var timer = new System.Windows.Forms.Timer { Interval = 100 };
            timer.Tick += (s, e) => Application.OpenForms.OfType<Form>().Where(x => x.Visible && x.Modal).ToList().ForEach(x =>
            {
                message = string.Join(" ", AllControls(x).Select(l => l.Text));
                x.Close();
            });
            try
            {
                timer.Start();
                Find<CheckBox>(view, "chkComm").Checked = true;
                var track = Find<TrackBar>(view, "trackTime");
                track.Value = 50;
                typeof(TrackBar).GetMethod("OnScroll", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(track, new object[] { EventArgs.Empty });
                Until(() => message != null && !Find<CheckBox>(view, "chkComm").Checked);
            }
            finally { timer.Dispose(); view.Close(); }
            Assert.Contains("refused", message, StringComparison.OrdinalIgnoreCase);
            Assert.False(Program.EditedConfig.Welder3DConfig.CommEnable);
        }
    }
}
