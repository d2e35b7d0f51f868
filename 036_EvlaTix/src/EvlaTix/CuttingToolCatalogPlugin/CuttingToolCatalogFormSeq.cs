/*
 * Drives a catalog site in an embedded web view and lets the user turn the tool shown there into a
 * Tool record. ShowHome loads the catalog settings into Info and navigates. Each completed
 * navigation goes to OnDocumentCompleted, which logs in automatically when the home URL contains
 * "toolsunited" and shows the browser once the start page is ready. The CatalogToolAddButton
 * created here polls CheckNearlyAddableTool to enable itself and calls AddTool on click. AddTool
 * reads the open details window with jQuery scripts, parses the embedded spec JSON through
 * MakeTool and opens the ToolAddSeq form on the UI thread. ShowHome must run before the page
 * handlers, because they read Info.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMLib.ToolsUnited;
using EvlaTix.KomMicsWebView2;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using ToolBase = EvlaTix.KMLib.ToolRelated.ToolBase;
using GalleVio.SqlServerModel;
using Microsoft.Web.WebView2.Core;
using System;
using System.Diagnostics;
using System.Drawing;
using System.Linq;
using System.Text.RegularExpressions;
using System.Threading.Tasks;
using System.Windows.Forms;
using static Ralvero.Common.Data.Skin;

namespace EvlaTix.CuttingToolCatalogPlugin
{
    /// <summary>
    /// カスタムツールマネージャの機能群とフォームを呼び出す機能群を持つ
    /// </summary>
    public class CuttingToolCatalogFormSeq : WebBrowserFormSeqBase
    {
        /// <summary>
        /// Catalog settings (home, start and result URLs, login Id and Password), loaded by
        /// ShowHome and read by every page handler.
        /// </summary>
        CuttingToolCatalogInfo Info { get; set; }
        /// <summary>
        /// Stays true until the page shows a logged-in account or no Id is configured; while true,
        /// each completed home page triggers another login attempt.
        /// </summary>
        bool IsHomeLoading = true;

        /// <summary>
        /// Tool master data; AddTool matches subcategories against it and MakeTool reads its
        /// manufacturer.
        /// </summary>
        ToolInfos ToolInfo { get; set; }
        ToolAddSeq AddSeq { get; }
        CatalogToolAddButton AddButton { get; }

        /// <summary>
        /// Overrides the home URL for one ShowHome call; OnNewWindow sets it through the object
        /// initializer so a popup opens at the requested address.
        /// </summary>
        string FirstUrl { get; set; } = "";

        public CuttingToolCatalogFormSeq()
        {
            // Loads the tool master data behind a progress display; AddSeq below is built from
            // ToolInfo, so this must come first.
            Progress(ResStr(3), () =>
            {
                ToolInfo = new ToolInfos();
                ToolInfo.GetFromServer(Program.Viewer.Service);
            });

            AddSeq = new ToolAddSeq(ToolInfo);
            // The button keeps a reference to this sequence for polling and clicks;
            // ToolBarCustomControl hands it to the toolbar.
            AddButton = new CatalogToolAddButton(this);
            AddButton.Dock = DockStyle.Left;
        }

        public override string MenuId => ViewerPlugin.MenuId;

        public override UserControl ToolBarCustomControl => AddButton;

        public override Icon Icon => Properties.Resources.CuttingToolCatalogPluginIcon;
        public override string TitleText => ResStr(1);
        public override string TitleTextJp => ResStrJp(1);

        public override bool CanOutputShortcutFile => false;

        public override void ShowHome()
        {
            // Settings are fetched again on every ShowHome, so changes on the server apply on the
            // next visit home.
            Info = Program.Viewer.Service.GetCuttingToolCatalogInfo();
            var url = FirstUrl;
            // With no pending FirstUrl the home URL is used; a popup's URL is used once and then
            // cleared, so later ShowHome calls go home.
            if (url.IsNullOrEmpty()) url = Info.HomeUrl;
            FirstUrl = "";
            IsHomeLoading = true;
            Navigate(url);
        }

        public async override void OnDocumentCompleted(CoreWebView2NavigationCompletedEventArgs e)
        {
            try
            {
                // A failed navigation only logs the stored ErrorMessage and leaves the browser
                // hidden.
                if (e.IsSuccess.Not())
                {
                    Program.AddLog("ToolCatalogError =" + ErrorMessage, false);
                    return;
                }

                // Sites whose home URL lacks "toolsunited" (case ignored) need no login, so the
                // browser is shown straight away.
                if (Info.HomeUrl.ContainsIgnoreCase("toolsunited").Not())
                {
                    IsHomeLoading = false;
                    WebBrowserVisible = true;
                    return;
                }
                // ToolsUnimitedのホームなら、ログインさせて、開始ページへ追い出す

                if (IsHomeLoading)
                {
                    // One or more .userAccountLi elements means the session is already logged in;
                    // in that case, or when no Id is configured, the code jumps to the start URL
                    // instead of logging in.
                    var tmp = await ExecuteScriptAsync("$('.userAccountLi').length>=1;");
                    if (tmp?.ToString().ToBool() == true || Info.Id.IsNullOrWhiteSpace())
                    {
                        IsHomeLoading = false;
                        Navigate(Info.StartUrl);
                    }
                    else
                    {
                        await Login();
                    }
                }

                // After reaching the start page, waits up to 60 s for #searchBtn, pauses one more
                // second, and shows the browser only if the URL is still the start page.
                if (IsStartUrl(Url.ToString()))
                {
                    // 遷移してきたURL==Info.StartUrlの場合、表示されたかをみるため、検索ボタンが表示されているかを見る。
                    await Loop(async () =>
                    {
                        var tmp = await ExecuteScriptAsync(@"$('#searchBtn').length>=1;");
                        return tmp?.ToString().ToBool() == true;
                    });
                    await 1.Sec().Delay();
                    if (IsStartUrl(Url.ToString()))
                    {
                        WebBrowserVisible = true;
                    }
                }
            }
            catch (Exception ex)
            {
                // Errors, including a Loop timeout, are shown only while the form is visible;
                // otherwise they are dropped.
                if (WebForm?.Visible != true) return;
                Program.ShowErrMsgBox(ex, MsgBoxButtons.OK);
            }
        }

        /// <summary>
        /// Fills the Username and Password inputs and clicks the first button, repeating until Url
        /// changes. JsonConvert.ToString with a single quote turns the credentials into escaped
        /// JavaScript string literals.
        /// </summary>
        async Task Login()
        {
            try
            {
                // Address before logging in, compared after each attempt.
                var url = Url;
                await Loop(async () =>
                {
                    await ExecuteScriptAsync(new[]{
                    "$('input[name=Username]').val(" + Newtonsoft.Json.JsonConvert.ToString(Info.Id, '\'') + ");",
                    "$('input[name=Password]').val(" + Newtonsoft.Json.JsonConvert.ToString(Info.Password, '\'') + ");",
                    "$('input[type=button]:first').click();"
                });
                    Program.AddLog(this.Method(), $" destUrl={url} Url={Url}", false);
                    // Any change of address counts as a successful login.
                    if (Url != url) return true; // ジャンプ登場したら、合格

                    await 2.Sec().Delay(); // あまりに短いサイクルでやるので、一息つく
                    return false;
                });
            }
            catch (Exception ex)
            {
                // Failures, including the 60 s timeout, are stored in ErrorMessage rather than
                // thrown, so OnDocumentCompleted goes on.
                ex = new Exception(ResStr(2), ex);
                ErrorMessage = ex.Message;
            }
        }

        /// <summary>
        /// 60秒間falseを返し続けたら、Timeoutエラー
        /// </summary>
        /// <param name="func"></param>
        /// <returns></returns>
        /// <exception cref="TimeoutException"></exception>
        async Task Loop(Func<Task<bool>> func)
        {
            // Calls func at once, then waits one second between calls. The timeout is checked only
            // after a false result. With Login's extra 2 s pause, each cycle takes about 3 s,
            // allowing roughly 20 attempts.
            var stopwatch = Stopwatch.StartNew();
            while (true)
            {
                if (await func()) break;
                if (stopwatch.Elapsed > 60.Sec()) throw Exceptions.Timeout();
                await 1.Sec().Delay();
            }
        }

        public override void OnNewWindow(CoreWebView2NewWindowRequestedEventArgs e)
        {
            // Suppresses the browser's own popup and opens a child form with a new sequence
            // instead; that sequence reloads ToolInfo from the server and starts at the requested
            // URI.
            e.Handled = true;
            Program.Viewer.AddChildForm(new WebBrowserForm(new CuttingToolCatalogFormSeq() { FirstUrl = e.Uri }));
        }
        /// <summary>
        /// 遷移直後のページが"Info.StartUrl"の各部分を含むのかどうか
        /// </summary>
        /// <param name="url"></param>
        /// <returns></returns>
        bool IsStartUrl(string url) =>
            CheckTargetUrlContainsBaseUrl(url, Info.StartUrl);
        static bool CheckTargetUrlContainsBaseUrl(string targetUrl, string baseUrl) =>
            baseUrl.Split('/').All(x => targetUrl.ContainsIgnoreCase(x));
        /// <summary>
        /// Here "toolsunited" is matched case-sensitively, and a null ResultBaseUrl is replaced
        /// before splitting.
        /// </summary>
        bool IsToolsUnitedSearchResultUrl(string url) =>
            url.Contains("toolsunited") && CheckTargetUrlContainsBaseUrl(url, Info.ResultBaseUrl ?? "");

        /// <summary>
        /// Polled every 50 ms by the button's timer. Returns true only when the browser is visible,
        /// the URL is a search result and the first details window has a GTC tab button. Any
        /// exception yields false.
        /// </summary>
        public async Task<bool> CheckNearlyAddableTool()
        {
            try
            {
                if (WebBrowserVisible.Not())
                {
                    return false;
                }
                var url = Url;
                if (IsToolsUnitedSearchResultUrl(url.AbsoluteUri).Not())
                {
                    return false;
                }

                var exists = await GetExistsGtcButtonFromHtml(); // Gtcのボタン表示判定
                return exists;
            }
            catch (Exception ex)
            {
                ErrorMessage = ex.Message;
                return false;
            }
        }

        public async Task AddTool()
        {
            try
            {
                // The click is ignored unless the page is a search result with at least one
                // details window open.
                var isToolsUnitedSearchResult = IsToolsUnitedSearchResultUrl(Url.AbsoluteUri);
                var existsDetailsWindow = await GetExistsDetailsWindowPageFromHtml();
                if (isToolsUnitedSearchResult.Not() || existsDetailsWindow.Not()) return;

                var existsMultiWindow = await GetExistsMultiDetailsWindowPageFromHtml();
                // Two or more details windows make the source ambiguous, so the user is only told
                // by message.
                if (existsMultiWindow)
                {
                    var msg = ResStr(4);
                    ShowMsgForAsync(msg);
                    return;
                }

                var activedGtcButton = await GetActivedGtcButtonFromHtml();
                // When the GTC tab is not active, the message is built from the page's own
                // overview, data section and GTC button labels to tell the user where to click.
                if (activedGtcButton.Not())
                {
                    var overviewPageName = await GetOverviewPageNameFromHtml();
                    var dataSectionName = await GetDataSectionNameFromHtml();
                    var gtcButtonName = await GetGtcButtonNameFromHtml();
                    var msg = ResStr(5) + string.Format(ResStr(6), overviewPageName) + string.Format(ResStr(7), dataSectionName, gtcButtonName);

                    ShowMsgForAsync(msg);
                    return;
                }

                var spec = await GetToolSpecScriptFromHtml();
                // Fails when the script text has no Data/Total JSON object.
                var (success, tool) = ConvertToolSpecScriptToTool(spec);

                if (success.Not())
                {
                    var msg = ResStr(8);
                    Program.SetErr(msg);
                    ShowErrMsgForAsync(msg);
                    return;
                }
                
                var toolSubcategoryName = await GetToolSubcategoryNameFromHtml();
                // Matched by the first word of the GTC button label; with no match, both
                // subcategory and category fall back to DbItemDefault.
                var toolSubcategory = ToolSubcategory.GetFromList(ToolInfo.ToolSubcategories, toolSubcategoryName);

                tool.ToolSubcategory = toolSubcategory?.No ?? ToolBase.DbItemDefault;
                tool.ToolCategory = toolSubcategory?.ParentCategoryNo ?? ToolBase.DbItemDefault;
                
                tool.Validate();
                // The form is posted to the button's UI thread, because this method continues
                // after awaits on script calls.
                AddButton.BeginInvoke(new Action(() =>
                {
                    AddSeq.ShowForm(tool);
                }));
            }
            catch (Exception ex)
            {
                ErrorMessage = ex.Message;
                Program.SetErr(ex);
                ShowErrMsgForAsync(ex.Message);
            }
        }

        /// <summary>
        /// Posts the message to the button's thread without waiting for it to close.
        /// </summary>
        void ShowMsgForAsync(string msg)
        {
            AddButton.BeginInvoke(new Action(() =>
            {
                MsgBox.ShowTopMost(msg);
            }));
        }

        public override void OnFormClosed(FormClosedEventArgs e)
        {
            // Stops the 50 ms polling so it no longer queries a closed browser.
            AddButton.Term();
        }

        async Task<bool> GetBooleanFromHtml(string script)
        {
            var _result = await ExecuteScriptAsync(script);
            // A null script result counts as false.
            return _result is null ? false : _result.ToString().ToBool();
        }
        async Task<string> GetStringFromHtml(string script)
        {
            // A result that is not a string reads as empty. Escapes are resolved and surrounding
            // quotes trimmed, so the script result "Solid drill", quotes included, becomes Solid
            // drill.
            var _result = await ExecuteScriptAsync(script) as string ?? "";
            return Regex.Unescape(_result.Trim()).Trim('"').Trim();
        }
        async Task<bool> GetExistsMultiDetailsWindowPageFromHtml()
        {
            // Two or more details pages means several windows are open; the next check needs only
            // one.
            var script = @"$('.k-widget.k-window.detailViewWindow .detailsViewPage[id^=detailsContentDiv]').length>=2";
            return await GetBooleanFromHtml(script);
        }
        async Task<bool> GetExistsDetailsWindowPageFromHtml()
        {
            var script = @"$('.k-widget.k-window.detailViewWindow .detailsViewPage[id^=detailsContentDiv]').length>=1";
            return await GetBooleanFromHtml(script);
        }
        async Task<bool> GetExistsGtcButtonFromHtml()
        {
            var script = @"$('.k-widget.k-window.detailViewWindow .detailsViewPage[id^=detailsContentDiv] .DINGTCSwitches:first .cs-customizable-tab-button[data-classsystem=GTC]').length>=1";
            return await GetBooleanFromHtml(script);
        }
        async Task<bool> GetActivedGtcButtonFromHtml()
        {
            // Same GTC button, but its class attribute must start with activeClassification,
            // meaning the tab is selected.
            var script = @"$('.k-widget.k-window.detailViewWindow .detailsViewPage[id^=detailsContentDiv] .DINGTCSwitches:first  .cs-customizable-tab-button[data-classsystem=GTC][class^=activeClassification]').length>=1";
            return await GetBooleanFromHtml(script);
        }
        async Task<string> GetOverviewPageNameFromHtml()
        {
            var script = @"$('.k-widget.k-window.detailViewWindow .detailsViewPage[id^=detailsContentDiv] .DetailsViewNavBarBtnFront:first').text()";
            return await GetStringFromHtml(script);
        }
        async Task<string> GetDataSectionNameFromHtml()
        {
            var script = @"$('.k-widget.k-window.detailViewWindow .detailsViewPage[id^=detailsContentDiv] .tableWithSwitch[id^=detailsMainSwitch]:first').text()";
            return await GetStringFromHtml(script);
        }
        async Task<string> GetGtcButtonNameFromHtml()
        {
            var script = @"$('.k-widget.k-window.detailViewWindow .detailsViewPage[id^=detailsContentDiv] .DINGTCSwitches:first .cs-customizable-tab-button[data-classsystem=GTC]:first').text()";
            return await GetStringFromHtml(script);
        } 
        async Task<string> GetToolSpecScriptFromHtml()
        {
            // The first script inside the first geometric data form holds the spec JSON that
            // ConvertToolSpecScriptToTool parses.
            var script = @"$('.k-widget.k-window.detailViewWindow .detailsViewPage[id^=detailsContentDiv] .geometricDataForm:first script:first').text()";
            return await GetStringFromHtml(script);
        }
        async Task<string> GetToolSubcategoryNameFromHtml()
        {
            // ボタンの表題を空白で区切り、先頭の語を選択する
            return (await GetGtcButtonNameFromHtml() ?? "").Split()[0];
        }

        (bool success, Tool tool) ConvertToolSpecScriptToTool(string script)
        {
            // Greedy match from the first {"Data":[{ to the last ],"Total":<digits>} in the script
            // text.
            var m = Regex.Match(script, @"{""Data"":\[{.+\],""Total"":\d+}");
            if (m.Success.Not()) return (false, null);

            var json = Newtonsoft.Json.JsonConvert.DeserializeObject(m.Value);
            // Given the matched shape, First.First is the value of the first property, the Data
            // array.
            var raw = ((Newtonsoft.Json.Linq.JObject)json).First.First;

            var properties = raw.Select(x =>
            {
                // Each Data entry's Field becomes Tag and its pureValue becomes Value.
                var obj = x as Newtonsoft.Json.Linq.JObject;
                var property = new ToolsUnitedSpecProperty()
                {
                    Tag = obj?.GetValue("Field").ToString() ?? "",
                    Value = obj?.GetValue("pureValue").ToString() ?? "",
                };
                return property;
            }).ToList();

            var _tool = MakeTool(properties);
            return (true, _tool);
        }

        /// <summary>
        /// ToolsUnitedの旋削工具カタログの仕様から、Ixberiaの仕様の旋削工具に変換して返します。
        /// </summary>
        /// <param name="properties"></param>
        /// <returns></returns>
        Tool MakeTool(System.Collections.Generic.List<ToolsUnitedSpecProperty> properties)
        {
            // Only the five fields below come from the catalog properties; all other members keep
            // what new Tool() gives them.
            var ret = new Tool();
            ret.EdgeR = properties.GetValue(ToolSpecValueType.EdgeCount, ret.EdgeR);
            ret.CutterCount = properties.GetValue(ToolSpecValueType.CutterCount, ret.CutterCount);
            ret.Dia = properties.GetValue(ToolSpecValueType.CutterBodyDimension, ret.Dia);
            ret.ModelNo1 = properties.GetModelNoValue(ret.ModelNo1);
            ret.Tool_ChipMaker = properties.GetToolManufactureValue(ToolInfo.ToolManufacture);
            return ret;
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get("CuttingToolCatalogFormSeq", no);
        /// <summary>
        /// Asks for the "JP" variant of the same resource, used by TitleTextJp.
        /// </summary>
        static string ResStrJp(int no) => ViewerPlugin.ResStr.Get("CuttingToolCatalogFormSeq", no, "JP");

        void ShowErrMsgForAsync(string msg)
        {
            AddButton.BeginInvoke(new Action(() =>
            {
                // The error text is inserted into resource format 9 before being shown.
                Program.ShowErrMsgBox(string.Format(ResStr(9), msg), MsgBoxButtons.OK);
            }));
        }
    }
}
