// Data contracts the server operations of MainServiceReference carry, written from their use in WebService.
using System;
using System.Collections.Generic;

namespace GalleVio.StandardCuttingConditions
{
    public partial class BeginEditingStandardCCResult
    {
    }
    public partial class StandardCuttingConditionList
    {
    }
}
