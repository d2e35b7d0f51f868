// Data contracts the server operations of MainServiceReference carry, written from their use in WebService.
using System;
using System.Collections.Generic;

namespace GalleVio.SqlServerModel
{
    public partial class McMaintenanceItem
    {
    }
}
