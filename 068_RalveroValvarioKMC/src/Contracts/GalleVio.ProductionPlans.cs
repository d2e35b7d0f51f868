// Data contracts the server operations of MainServiceReference carry, written from their use in WebService.
using System;
using System.Collections.Generic;

namespace GalleVio.ProductionPlans
{
    public partial class ProductionPlanList
    {
    }
    public partial class ProductionPlanSearchConfig
    {
        public System.DateTime DateMax { get; set; }
        public System.DateTime DateMin { get; set; }
        public string McId { get; set; }
    }
}
