using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KomMicsWebView2;
using EvlaTix.RemoteDesktopPlugin;
using Moq;
using Ralvero.Common.Data;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>The remote operation of a machine's PC (part 020) against the stand-in server's sessions and page</summary>
    [Collection("Viewer")]
    public class RemoteDesktopTests : PluginJobTest
    {
        public RemoteDesktopTests()
        {
            Viewer.Setup(x => x.EmptyMachineInfos).Returns(() => new MachineInfos { Service = Service });
            // The viewer shows the screen as its child window; here it is shown modal until the test closes it
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
        }

        static void Until(Func<bool> condition, int seconds)
        {
            var until = DateTime.Now.AddSeconds(seconds);
            while (!condition() && DateTime.Now < until) { Application.DoEvents(); Thread.Sleep(20); }
        }

        static T Field<T>(object o, string name) => (T)o.GetType().GetProperty(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(o);

        static Action OpenByMenu()
        {
            var item = new ViewerPlugin().GetMenuItems().Single();
            Assert.Equal("Edge device remote operation", item.Text);
            return () => item.Action();
        }

        [Fact]
        public void Opening_connects_to_the_picked_machines_new_session_page_and_closing_stops_the_poll_and_ends_the_page()
        {
            RemoteDesktopForm form = null;
            Play(OpenByMenu(),
                (Is<McSelectForm>(), f =>
                {
                    var seq = Field<RemoteDesktopSeq>(Application.OpenForms.OfType<RemoteDesktopForm>().Single(), "Seq");
                    ((McSelectForm)f).View.SetSelectedValues(seq.Mcs.Where(x => x.McId == "mc-001"));
                    Find<Button>(f).First(x => x.Text == "OK").PerformClick();
                }),
                (Is<RemoteDesktopForm>(), f =>
                {
                    form = (RemoteDesktopForm)f;
                    // the first tick (3 s) opens the session's page, the next one finds it connected
                    Until(() => form.WebView.Visible, 10);
                    Assert.True(form.WebView.Visible);
                    Assert.False(Named<Button>(f, "btnConnect").Enabled);
                    Assert.Equal("\"Connected to mc-001\"", form.WebView.ExecuteScriptAsync("getStatus().StatusMsg").Result);
                    f.Close();
                }));
            var session = File.ReadAllLines(Path.Combine(DataDir, "remote_desktops.csv")).Last().Split(',');
            Assert.Equal("mc-001", session[0]);
            var seq = Field<RemoteDesktopSeq>(form, "Seq");
            Until(() => !Field<TimerWork>(seq, "Timer").IsBusy && form.WebView.Url?.AbsoluteUri == "about:blank", 5);
            Assert.False(Field<TimerWork>(seq, "Timer").IsBusy);
            Assert.Equal("about:blank", form.WebView.Url.AbsoluteUri);
        }

        [Fact]
        public void No_machine_picked_asks_the_server_for_no_session_and_stays_idle()
        {
            Play(OpenByMenu(),
                (Is<McSelectForm>(), f => f.Close()),
                (Is<RemoteDesktopForm>(), f =>
                {
                    Assert.True(Named<Button>(f, "btnConnect").Enabled);
                    Assert.False(Named<Button>(f, "btnDisconnect").Enabled);
                    Assert.False(((RemoteDesktopForm)f).WebView.Visible);
                    f.Close();
                }));
            Assert.False(File.Exists(Path.Combine(DataDir, "remote_desktops.csv")));
        }
    }
}
