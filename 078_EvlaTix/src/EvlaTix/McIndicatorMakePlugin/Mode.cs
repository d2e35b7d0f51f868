namespace EvlaTix.McIndicatorMakePlugin
{
    /// <summary>The indicator screen's mode: searching the list, viewing one indicator, or editing one</summary>
    public enum Mode
    {
        Search,
        View,
        Edit,
    }
}
