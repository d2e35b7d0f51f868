using System.IO;
using System.Threading.Tasks;
using Newtonsoft.Json;
using Ralvero.Common.Data;

namespace EvlaTix.KomMicsWebView2
{
    /// <summary>What the terms screens share: where their agreements are kept, and the terms as shown</summary>
    public static class TermsForm
    {
        /// <summary>The folder of the agreement records (under the user's application data)</summary>
        public static DirectoryInfo Dir => new DirectoryInfo(Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), "KMV", "Terms"));

        /// <summary>The HTML of the page shown in the browser</summary>
        public static async Task<string> GetContentHtml(KmWebView2 web)
        {
            var json = await web.ExecuteScriptAsync("document.documentElement.outerHTML");
            return JsonConvert.DeserializeObject<string>(json) ?? "";
        }
    }
}
