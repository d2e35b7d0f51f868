using System.Collections.Generic;
using static EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.EdgeDeviceStatusPlugin.Andons
{
    /// <summary>
    /// Opens the Andon board of the given edge devices. The board (AndonForm) is out of the build:
    /// its two WPF views, InfoListView and SelectedInfoView, are not in the tree (and WPF does not
    /// run under Mono), so Show reports that instead of opening it.
    /// </summary>
    public class AndonSeq
    {
        public void Show(List<string> edgeDeviceIds)
        {
            ThrowException("The Andon board is not in this build: its views InfoListView and SelectedInfoView are missing.");
        }
    }
}
