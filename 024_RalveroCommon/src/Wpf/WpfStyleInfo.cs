/*
 * Holds one read-only flag, ComboBoxIsClassicMode, which is always true.
 */
namespace Ralvero.Common.Wpf
{
    class WpfStyleInfo
    {
        public bool ComboBoxIsClassicMode { get; } = true;
    }
}
