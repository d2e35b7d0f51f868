using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using GalleVio.AzureDb;
using GalleVio.ProductionPlans;
using System.Drawing;
using System.Windows.Forms;

namespace EvlaTix.ProductionPlanPlugin
{
    /// <summary>
    /// Base of the plan graphs the graph view switches between: one chart, a name for the graph
    /// type list, and the drawing of a plan (or of all plans' sums).
    /// </summary>
    abstract class ProductionPlanGraphBase : UserControl
    {
        protected TChartEx Graph { get; }

        protected ProductionPlanGraphBase()
        {
            Graph = new TChartEx { Dock = DockStyle.Fill, BackColor = Color.Transparent };
            Graph.Aspect.View3D = false;
            Graph.Panel.Transparent = true;
            Graph.Walls.Back.Brush.Color = Color.White;
            Controls.Add(Graph);
            if (Program.IsDesignMode) return;
            Gui.Init(this);
        }

        /// <summary>The graph type's name in the view's list</summary>
        public new virtual string Name => base.Name;

        public abstract void Draw(ProductionPlanList plans, IDateProductionPlanItemList plan);
    }
}
