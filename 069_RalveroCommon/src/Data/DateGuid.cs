/*
 * Builds an identifier string: a local-time stamp, an underscore, then a 32-digit hex GUID without
 * hyphens.
 */
using System;

namespace Ralvero.Common.Data
{
    public static class DateGuid
    {
        public static string NewStr()
        {
            return $"{DateTime.Now.ToYYMMDD_HHMMSSFFF(true)}_{Guid.NewGuid().ToString("N")}";
        }
    }
}
