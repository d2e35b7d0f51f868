/*
 * Keeps one graph setting (auto-scale, min, max, visibility, colour) for each WBGT trend type and
 * persists them to INI. SensorDataConfig fills a fixed dictionary with one GraphItemConfig per
 * type, so the set of keys never changes after construction. Its Flow registers each item under
 * "Graph" plus the type's integer value. EditGraph lets a dialog edit clones of the items and
 * stores them back only when the dialog returns OK.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using System.Linq.Expressions;
using System.Windows.Forms;

using cf = Ralvero.Common.Data;

namespace EvlaTix.WorkEnvironmentAndonPlugin
{
    [TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    internal class SensorDataConfig : cf.ConfigBase
    {
        public cf.FixedDictionary<WbgtTrendType, GraphItemConfig> Graph { get; }

        public SensorDataConfig()
        {
            var items = new Dictionary<WbgtTrendType, GraphItemConfig>();
            foreach (var type in WbgtTrendTypeMixIn.GetAll())
            {
                items.Add(type, new GraphItemConfig(type));
            }
            // AsFixed turns the dictionary into a fixed one, so later code can replace an item's
            // value but cannot add or remove trend types.
            this.Graph = items.AsFixed();

            this.Clear();
        }

        private cf.IniFlow<SensorDataConfig> Flow
        {
            get
            {
                // The flow is rebuilt on each access so that it always points at the item objects
                // currently in Graph, including items that EditGraph swapped in.
                var ret = new cf.IniFlow<SensorDataConfig>(this);
                foreach (var type in this.Graph.Keys)
                {
                    ret.AddConfig(this.Graph[type], "Graph" + type.ToInt ());
                }
                return ret;
            }
        }

        protected override bool ReadInner(cf.IniBase ini)
        {
            return this.Flow.Read(ini);
        }

        protected override bool WriteInner(cf.IniBase ini, bool all)
        {
            return this.Flow.Write(ini, all);
        }

        public override void Validate()
        {
        }

        public void EditGraph(Form owner)
        {
            var form = new GraphConfigForm();
            // The form gets clones, so cancelling the dialog leaves the stored items untouched.
            form.Items = this.Graph.ToList(kv => (kv.Key.NameAndUnit (), kv.Value.Clone ()));
            if (form.ShowDialogAndDispose(owner).IsNotOk ()) return;

            // Each edited item goes back under its own TrendType key. The edited clone replaces
            // the old instance rather than being copied into it.
            foreach (var (_, cfgItem) in form.Items)
            {
                this.Graph[cfgItem.TrendType] = cfgItem;
            }
        }
    }

    internal class GraphItemConfig : cf.ConfigBase
    {
        public WbgtTrendType TrendType { get; }
        public bool IsAutoScale { get; set; }
        public double Min { get; set; }
        public double Max { get; set; }
        public bool Visible { get; set; }
        public System.Drawing.Color Color { get; set; }

        /// <summary>
        /// Leaves TrendType at its default value; the other constructor sets the key.
        /// </summary>
        public GraphItemConfig()
        {
        }

        public GraphItemConfig(WbgtTrendType trendType)
        {
            this.TrendType = trendType;
        }

        private cf.IniFlow<GraphItemConfig> Flow
        {
            get
            {
                var ret = new cf.IniFlow<GraphItemConfig>(this);
                // The defaults are auto-scale on, range 0 to 100, visible, and a colour picked by
                // the type's position.
                ret.Add(x => x.IsAutoScale, true);
                ret.Add(x => x.Min, 0);
                ret.Add(x => x.Max, 100);
                ret.Add(x => x.Visible, true);
                ret.Add(x => x.Color, this.DefaultColor);
                return ret;
            }
        }

        protected override bool ReadInner(cf.IniBase ini)
        {
            return this.Flow.Read(ini);
        }

        protected override bool WriteInner(cf.IniBase ini, bool all)
        {
            return this.Flow.Write(ini, all);
        }

        public override void Validate()
        {
            // Min is validated first because MaxRange is derived from it. For example, with Min 50
            // and Max 40, Max is checked against a lower bound of 50.1.
            this.Min = this.MinRange.ValidateValue(this.Min);
            this.Max = this.MaxRange.ValidateValue(this.Max);
        }

        public cf.Range<double> MinRange => cf.Range.New(-1e7, 9999999.0, 1e-5);

        /// <summary>
        /// The lower bound sits 0.1 above the current Min and the step is reused from MinRange, so
        /// the allowed Max range moves whenever Min changes.
        /// </summary>
        public cf.Range<double> MaxRange => cf.Range.New(this.Min + 0.1, 1e7, this.MinRange.Step.Value);

        public GraphItemConfig Clone()
        {
            // TrendType has no setter, so it is passed to the constructor before CopyFrom is
            // called with this instance.
            var ret = new GraphItemConfig(this.TrendType);
            ret.CopyFrom(this);

            return ret;
        }

        /// <summary>
        /// The colour index is the type's position in GetAll, so each trend type gets a different
        /// slot of the graph colour palette.
        /// </summary>
        public System.Drawing.Color DefaultColor => KMLib.Controls.Gui.GetGraphColor(WbgtTrendTypeMixIn.GetAll().IndexOf(this.TrendType));
    }
}
