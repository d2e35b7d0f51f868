/*
 * Stores a production count for one machine and plan. All three values are persisted through an
 * IniFlow whose defaults are empty strings and 0. Validate passes Count through CountRange.
 */
using System.ComponentModel;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.KML.Configs
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class ProductionVolumeConfig : ConfigBase
    {
        private IniFlow<ProductionVolumeConfig> Flow { get; }
        public string McId { get; set; } = "";
        public string PlanId { get; set; } = "";
        public int Count { get; set; }

        #region Constructors

        public ProductionVolumeConfig()
        {
            // The bindings are registered once, here. ReadInner and WriteInner only delegate to
            // them.
            Flow = new IniFlow<ProductionVolumeConfig>(this);
            Flow.Add(x => x.McId, "");
            Flow.Add(x => x.PlanId, "");
            Flow.Add(x => x.Count, 0);
        }
        #endregion
        #region Methods

        protected override string DefaultFilePath => "";

        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }

        public override void Validate()
        {
            // CountRange spans 0 to 10000 with step 1.
            Count = CountRange.ValidateValue(Count);
        }

        public Range<int> CountRange => Range.New(0, 10000, 1);

        #endregion
    }
}
