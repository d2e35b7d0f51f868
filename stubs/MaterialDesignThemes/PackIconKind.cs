// Stand-in for MaterialDesignThemes.Wpf's PackIconKind: the icon names that the callers use.
// Ralvero.Common names no icon by name (it passes the value on from control to menu label), so
// only the default value stands here.
namespace MaterialDesignThemes.Wpf
{
    public enum PackIconKind
    {
        None = 0,
    }
}
