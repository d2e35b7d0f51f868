namespace EvlaTix.KMLib
{
    /// <summary>A program's manuals: the page of a menu's screen (its URL from the server's manual list), shown in the browser</summary>
    public abstract class ManualBase
    {
        /// <summary>Shows the manual page of the menu's screen</summary>
        public abstract void Show(string menuId);

        /// <summary>The manual page of the menu's screen ("" when it has none)</summary>
        public abstract string GetUrlByMenuId(string menuId);
    }
}
