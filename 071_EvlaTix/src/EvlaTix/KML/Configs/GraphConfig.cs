/*
 * Keeps a Y axis scale for each cut result trend type, each stored in its own INI section
 * ScaleConfig_<key>. GraphConfig creates one GraphScale per type from GraphTypeMixIn.GetAll, and
 * its read, write and validate steps visit each scale in turn. Read and write set the section
 * before each scale, and a failed scale stops the loop and returns false. GraphScale ties its
 * minimum and maximum together through ranges whose bounds sit 0.01 inside the other value.
 */
namespace EvlaTix.KML.Configs
{
    using Ralvero.Common.Data;
    using EvlaTix.KMLib;
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using GraphType = EvlaTix.KMLib.Enums.CutResultTrendType;

    public class GraphConfig : ConfigBase
    {
        public Dictionary<GraphType, GraphScale> Scales { get; set; }

        public GraphConfig()
        {
            // デフォルト値の設定
            this.Scales = new Dictionary<GraphType, GraphScale>();
            this.Scales.Initialize(
                GraphTypeMixIn.GetAll(),
                x => new GraphScale());

            // この後Read()が呼ばれてデフォルト値が置き換わる。
            this.Clear();
        }

        protected override String DefaultFilePath
        {
            get { return ""; }
        }

        protected override Boolean ReadInner(IniBase ini)
        {
            foreach (var type in this.Scales.Keys.ToList())
            {
                // The section has to be set before each Scales[type].Read because GraphScale uses
                // bare keys, so without it every type would read the same ScaleYMin, ScaleYMax and
                // IsAutoScaleY.
                ini.Section = "ScaleConfig_{0}".FormatStr(type.GetKey());
                if (!Scales[type].Read(ini))
                {
                    return false;
                }
            }

            return true;
        }

        protected override Boolean WriteInner(IniBase ini, Boolean all)
        {
            foreach (var type in this.Scales.Keys.ToList())
            {
                ini.Section = "ScaleConfig_{0}".FormatStr(type.GetKey());
                if (!Scales[type].Write(ini, all))
                {
                    return false;
                }
            }

            return true;
        }

        public override void Validate()
        {
            foreach (var type in this.Scales.Keys.ToList())
            {
                this.Scales[type].Validate();
            }
        }
    }

    public class GraphScale : ConfigBase
    {
        public Double ScaleYMin { get; set; }

        public Double ScaleYMax { get; set; }

        public Boolean IsAutoScaleY { get; set; }

        public GraphScale()
        {
            this.Clear();
        }

        protected override String DefaultFilePath
        {
            get { return ""; }
        }

        public Range<Double> YAxisMinRange
        {
            // The bounds follow the current ScaleYMax; e.g. with a maximum of 100 the minimum may
            // reach 99.99.
            get { return new Range<Double>(-1000000, this.ScaleYMax - 0.01, 0.01); }
        }

        public Range<Double> YAxisMaxRange
        {
            get { return new Range<Double>(this.ScaleYMin + 0.01, 1000000, 0.01); }
        }

        protected override Boolean ReadInner(IniBase ini)
        {
            ScaleYMin = ini.GetValue("ScaleYMin", 0.0);
            // The defaults give a 0 to 100 axis with auto scaling on.
            ScaleYMax = ini.GetValue("ScaleYMax", 100.0);
            IsAutoScaleY = ini.GetValue("IsAutoScaleY", true);

            return true;
        }

        protected override Boolean WriteInner(IniBase ini, Boolean all)
        {
            ini.SetValue("ScaleYMin", ScaleYMin);
            ini.SetValue("ScaleYMax", ScaleYMax);
            ini.SetValue("IsAutoScaleY", IsAutoScaleY);

            return true;
        }

        public override void Validate()
        {
            // The minimum is checked first against the current maximum, then the maximum against
            // the adjusted minimum. E.g. with min 50 and max 40, the min range tops out at 39.99,
            // and the max range then starts 0.01 above whatever the minimum became.
            this.ScaleYMin = this.YAxisMinRange.ValidateValue(this.ScaleYMin);
            this.ScaleYMax = this.YAxisMaxRange.ValidateValue(this.ScaleYMax);
        }
    }
}
