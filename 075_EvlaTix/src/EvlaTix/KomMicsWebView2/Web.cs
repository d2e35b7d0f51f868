namespace EvlaTix.KomMicsWebView2
{
    /// <summary>Scripts run in the pages the viewer shows</summary>
    public static class Web
    {
        /// <summary>Leaves only the article of a bulletin board page: its header, menus, side bars, comments and footer removed</summary>
        public const string SimplifyBbsScript =
            "['header', 'nav', 'aside', 'footer', '#comments', '.sidebar'].forEach(function (s) {" +
            " var list = document.querySelectorAll(s); for (var i = 0; i < list.length; i++) list[i].parentNode.removeChild(list[i]); });";
    }
}
