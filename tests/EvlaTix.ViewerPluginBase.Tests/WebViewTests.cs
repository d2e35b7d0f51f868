using System;
using System.IO;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using EvlaTix.KomMicsWebView2;
using EvlaTix.ViewerPluginBase.FuncArgses;
using Moq;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>The browser screen (part 075) as the viewer's ShowWeb opens it through the plug-in manager's plug-in</summary>
    [Collection("Viewer")]
    public class WebViewTests : PluginJobTest
    {
        public WebViewTests()
        {
            // The viewer shows the screen as its child window; here it is shown modal until the test closes it
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
        }

        /// <summary>Pumps the screen's messages until the condition holds (10 s at most)</summary>
        static void Until(Func<bool> condition)
        {
            var until = DateTime.Now.AddSeconds(60);
            while (!condition() && DateTime.Now < until) { Application.DoEvents(); Thread.Sleep(20); }
        }

        IWebBrowserFormSeq Show(string url, Action<WebBrowserForm> act)
        {
            IWebBrowserFormSeq seq = null;
            Play(() => seq = new WebViewerPlugin().ShowWeb(new ShowWebArgs { Url = url, Title = "Manual" }),
                (Is<WebBrowserForm>(), f => { act((WebBrowserForm)f); f.Close(); }));
            return seq;
        }

        [Fact]
        public void ShowWeb_shows_the_page_once_loaded_and_its_scripts_answer_from_the_page_as_its_own_scripts_left_it()
        {
            var page = Path.Combine(DataDir, "manual.html");
            File.WriteAllText(page, "<html><head><title>Viewer manual</title></head><body><h1 id='h'>Chapter 1</h1>" +
                "<script>document.getElementById('h').textContent += ' loaded';</script></body></html>");
            Show(new Uri(page).AbsoluteUri, f =>
            {
                var seq = (WebBrowserFormSeqBase)typeof(WebBrowserForm).GetProperty("Seq", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).GetValue(f);
                Until(() => seq.WebBrowserVisible && Named<Control>(f, "webView").Visible);
                Assert.Equal("Manual", f.Text);
                Assert.True(Named<Control>(f, "webView").Visible);
                Assert.Equal("\"Chapter 1 loaded\"", seq.ExecuteScriptAsync("document.getElementById('h').textContent").Result);
                Assert.Equal("true", seq.ExecuteScriptAsync("document.title === 'Viewer manual'").Result);
            });
        }

        [Fact]
        public void A_page_that_cannot_be_read_shows_its_message_instead_of_the_page()
        {
            // A file that is not there, and an address whose page the browser cannot build (no reader for its scheme)
            foreach (var missing in new[] { new Uri(Path.Combine(DataDir, "missing.html")).AbsoluteUri, "mailto:viewer@localhost" })
                Show(missing, f =>
                {
                    var error = Named<Label>(f, "lblError");
                    Until(() => error.Visible);
                    Assert.Equal("The page " + missing + " could not be opened.", error.Text);
                    Assert.False(Named<Control>(f, "webView").Visible);
                });
        }
    }
}
