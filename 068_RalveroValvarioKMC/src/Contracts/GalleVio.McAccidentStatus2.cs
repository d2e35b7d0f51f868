// Data contracts the server operations of MainServiceReference carry, written from their use in WebService.
using System;
using System.Collections.Generic;

namespace GalleVio.McAccidentStatus2
{
    public partial class McAccident2FileInfo
    {
    }
}
