using System.Drawing;
using System.Windows.Forms;

namespace EvlaTix.ViewerPluginBase.FuncArgses
{
    /// <summary>What the viewer asks of a browser screen it has a plug-in open</summary>
    public class ShowWebArgs
    {
        public string Url { get; set; } = "";
        public string Title { get; set; } = "";
        /// <summary>Hides the browser's tool panel</summary>
        public bool DisableToolPanel { get; set; }
        /// <summary>Shows the back and forward buttons</summary>
        public bool NavigationVisible { get; set; } = true;
        public Icon FormIcon { get; set; }
        /// <summary>The caller's own control, shown in the tool panel</summary>
        public Control ToolBarCustomControl { get; set; }
    }
}
