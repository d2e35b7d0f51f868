namespace EvlaTix.ViewerPluginBase
{
    /// <summary>A browser screen a plug-in opened for the viewer (ShowWeb(ShowWebArgs))</summary>
    public interface IWebBrowserFormSeq
    {
        /// <summary>The page ShowHome goes to</summary>
        string HomeUrl { get; set; }
        /// <summary>Goes to the url, relative to HomeUrl</summary>
        void Navigate(string url);
        void ShowHome();
    }
}
