using System;
using System.Collections.Generic;
using System.Linq;
using GalleVio.AzureDb;

namespace GalleVio.SqlServerModel
{
    /// <summary>The members the hob calculator's designers set (as CuttingCondition2 has them)</summary>
    public partial class LatestHobCuttingCondition
    {
        /// <summary>ModalGCodeStr as a list ("G00,G17," holds G00 and G17)</summary>
        [NonDb]
        public List<string> ModalGCodeList
        {
            get => (ModalGCodeStr ?? "").Split(new[] { "," }, StringSplitOptions.RemoveEmptyEntries).ToList();
            set => ModalGCodeStr = value == null || value.Count == 0 ? "" : string.Join(",", value) + ",";
        }

        /// <summary>StandardCCCreateDate in the round-trip "o" format</summary>
        [NonDb]
        public string StandardCCCreateDateForXml
        {
            get => StandardCCCreateDate.ToString("o");
            set => StandardCCCreateDate = DateTimeOffset.TryParse(value, out var dto) ? dto : DateTimeOffset.MinValue;
        }

        [NonDb]
        public StandardCuttingCondition StandardCuttingCondition { get; set; }
    }
}
