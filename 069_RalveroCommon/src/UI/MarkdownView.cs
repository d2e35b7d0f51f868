/*
 * Renders Markdown in a docked WebBrowser control. The Text setter converts the Markdown to HTML
 * once and stores it. Draw then wraps that HTML in a page whose CSS comes from the control's
 * colours, font and StyleSheet, and assigns it to the browser. Each change to Text, StyleSheet,
 * font, colours, ScrollBarsEnabled or Zoom rebuilds the page. Every finished load reapplies Zoom.
 * Clicks on links are cancelled inside the browser and raised as LinkClicked instead.
 */
using Ralvero.Common.Data;
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;


namespace Ralvero.Common.UI
{
    /// <summary>
    /// Component for viewing Markdown text
    /// </summary>
    [TypeConverter(typeof(CommentPropertyConverter))]
    public partial class MarkdownView : UserControl
    {
        public MarkdownView()
        {
            // This only builds the browser; the first page is written on Load or by the first
            // property change that calls Draw.
            InitializeComponent();
        }


        /// <summary>Text</summary>
        /// <remarks>Markdown Text</remarks>
        [Browsable(true)]
        [EditorBrowsable(EditorBrowsableState.Always)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        [Editor(@"System.ComponentModel.Design.MultilineStringEditor, System.Design, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", typeof(System.Drawing.Design.UITypeEditor))]
        [SettingsBindable(true)]
        public override string Text
        {
            get {
                return base.Text;
            }
            set {
                // Equal text returns early, so assigning the same Markdown neither reconverts it
                // nor reloads the page.
                if (base.Text == value) {
                    return;
                }
                base.Text = value;
                // A new converter is made on each change; AutoNewLines turns single line breaks in
                // the text into HTML line breaks.
                // (MarkdownSharp 1.13.0 takes its options when it is made.)
                var md = new MarkdownSharp.Markdown(new MarkdownSharp.MarkdownOptions { AutoNewLines = true });
                // HtmlText keeps only the converted body, so later redraws for style, font or zoom
                // changes reuse it without running Markdown again.
                HtmlText = md.Transform(value);
                Draw();
            }
        }


        /// <summary>Html Text</summary>
        private string HtmlText { get; set; } = "";


        /// <summary>StyleSheet</summary>
        [Editor(@"System.ComponentModel.Design.MultilineStringEditor, System.Design, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", typeof(System.Drawing.Design.UITypeEditor))]
        public string StyleSheet
        {
            get {
                return _StyleSheet;
            }
            set {
                if (_StyleSheet == value) {
                    return;
                }
                _StyleSheet = value;
                Draw();
            }
        }
        /// <summary>
        /// It starts as an empty string, so Draw can concatenate it before any style sheet is set.
        /// </summary>
        private string _StyleSheet { get; set; } = "";


        /// <summary>AutoScroll</summary>
        [Browsable(false)]
        [EditorBrowsable(EditorBrowsableState.Never)]
        public override bool AutoScroll
        {
            get {
                // The control itself never scrolls, and the setter drops the value; scrolling
                // happens inside the page, controlled by ScrollBarsEnabled.
                return false;
            }
            set {
            }
        }


        /// <summary>Redraw</summary>
        private void Draw()
        {
            // Overflow is added to the body rule only when scroll bars are on; otherwise the body
            // gets no overflow rule.
            string sc = ScrollBarsEnabled ? "overflow: auto;" : "";
            // StyleSheet is appended after the built-in body and link rules, so its rules of equal
            // specificity win. For example, a 9pt regular font yields "font-size:9pt;" and
            // "font-weight: normal;".
            webBrowser.DocumentText = ""
                + "<head><style type='text/css'><!--"
                + "  body {"
                + "    color: " + ForeColor.ToHtml() + ";"
                + "    background-color: " + BackColor.ToHtml() + ";"
                + string.Format("    font-size:{0}pt;", Font.Size)
                + "    font-weight: " + (Font.Bold ? "bold" : "normal") + ";"
                + "    font-style: " + (Font.Italic ? "italic" : "normal") + ";"
                + "    font-family: 'Segoe UI Emoji', 'Segoe UI Symbol', '" + Font.FontFamily.Name + "';"
                + "    margin: 0px 4px;" + sc + ""
                + "  }"
                + "  a:link {color:" + Color.Blue.ToHtml() + ";}"
                + "  a:visited {color:" + Color.Blue.ToHtml() + ";}"
                + "  a:active {color:" + Color.Blue.ToHtml() + ";}"
                + "  a:hover {color:" + (Color.DodgerBlue).ToHtml() + ";}"
                + StyleSheet + ""
                + "--></style></head>"
                + "<body>" + HtmlText + "</body>"
                ;
        }


        /// <summary>ひょっとして本文遷移</summary>
        /// <remarks>ひょっとして本文遷移</remarks>
        public event EventHandler<MarkdownViewLinkClickedArgs> LinkClicked = delegate { };


        /// <summary>ナビゲート</summary>
        /// <remarks>ナビゲート</remarks>
        private void webBrowser_Navigating(object sender, WebBrowserNavigatingEventArgs e)
        {
            // Assigning DocumentText loads through about:blank, so that URL must be let through,
            // or no page would ever show; mailto links are also left to the browser.
            if (
                BoolMixIn.Not(e.Url.OriginalString.EqualsIgnoreCase("about:blank"))
                && BoolMixIn.Not(e.Url.Scheme.EqualsIgnoreCase("mailto"))
                ) {
                e.Cancel = true;
                LinkClicked(this, new MarkdownViewLinkClickedArgs(e.Url.AbsolutePath));
            }
        }


        /// <summary>フォント変更</summary>
        ///<param name="e"></param>
        protected override void OnFontChanged(EventArgs e)
        {
            base.OnFontChanged(e);
            // The font, fore colour and back colour are all baked into the page's CSS, so each
            // change needs a full redraw.
            Draw();
        }

        /// <summary>前景色変更</summary>
        ///<param name="e"></param>
        protected override void OnForeColorChanged(EventArgs e)
        {
            base.OnForeColorChanged(e);
            Draw();
        }

        /// <summary>背景色変更</summary>
        ///<param name="e"></param>
        protected override void OnBackColorChanged(EventArgs e)
        {
            base.OnBackColorChanged(e);
            Draw();
        }


        /// <summary>ロード</summary>
        private void MarkdownView_Load(object sender, EventArgs e)
        {
            // The delegate given to Skin.Async goes back through Invoke, so Draw itself runs on
            // the control's thread.
            Skin.Async(delegate {
                this.Invoke((Action)Draw);
            });
        }


        /// <summary>スクロールバーの有効フラグ</summary>
        public bool ScrollBarsEnabled
        {
            get {
                return webBrowser.ScrollBarsEnabled;
            }
            set {
                if (webBrowser.ScrollBarsEnabled == value) {
                    return;
                }
                // The browser flag is set first because Draw reads it back to choose the overflow
                // rule.
                webBrowser.ScrollBarsEnabled = value;
                // Draw rebuilds the page, which raises DocumentCompleted again.
                Draw();
            }
        }


        /// <summary>WebBrowser の描画完了。ここで Zoom を適用しないと当該値は無効になる。</summary>
        private void webBrowser_DocumentCompleted(object sender, WebBrowserDocumentCompletedEventArgs e)
        {
            // The zoom is pushed to the underlying ActiveX browser after every load, and this call
            // is wrapped in Skin.ExceptionIgnore.
            Skin.ExceptionIgnore(delegate {
                ((dynamic)webBrowser.ActiveXInstance).ExecWB(63, 1, this.Zoom, 0);
            });
        }


        /// <summary>Zoom</summary>
        public int Zoom {
            get {
                return _Zoom;
            }
            set {
                if (value == _Zoom) {
                    return;
                }
                _Zoom = value;
                // Draw reloads the page, so the new value is applied by the DocumentCompleted
                // handler rather than here.
                Draw();
            }
        }
        /// <summary>
        /// The default of 100 is what DocumentCompleted sends until Zoom is set.
        /// </summary>
        private int _Zoom { get; set; } = 100;
    }


    /// <summary>ひょっとしてリンククリックイベント</summary>
    public class MarkdownViewLinkClickedArgs : EventArgs
    {
        /// <summary>パス</summary>
        public string Path { get; }

        /// <summary>ctor</summary>
        public MarkdownViewLinkClickedArgs(string path)
        {
            // The value comes from Uri.AbsolutePath, so it carries no query or fragment.
            Path = path;
        }
    }
}
