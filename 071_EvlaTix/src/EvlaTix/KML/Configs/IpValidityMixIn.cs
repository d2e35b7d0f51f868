/*
 * Turns each IpValidity result into a user-facing message built from numbered resource strings in
 * the "StaticIpConfig" section. Some messages are two or three resource strings joined together.
 * Empty, Valid and any unlisted value give an empty string.
 */
using System.Collections.Generic;
using Ralvero.Common.Data;

namespace EvlaTix.KML.Configs
{
    public static class IpValidityMixIn
    {
        #region Static Members

        public static List<IpValidity> GetAll()
        {
            return EnumMixIn.GetAll<IpValidity>();
        }

        public static string ErrorMessage(this IpValidity item)
        {
            switch (item)
            {
                // An empty IP and a valid pair both give "", so callers can treat an empty message
                // as "nothing to report".
                case IpValidity.Empty:
                case IpValidity.Valid:
                    return "";
                case IpValidity.InvalidIpFormat:
                    return ResStr(1) + ResStr(2);
                case IpValidity.InvalidMaskFormat:
                    return ResStr(3) + ResStr(4);
                case IpValidity.InvalidIpFirstOctet:
                    return ResStr(5);
                case IpValidity.InvalidIpOrSubnetMask:
                    // A blank line separates the first resource string from the explanatory
                    // strings that follow.
                    return ResStr(6) + ("\n\n") + ResStr(7) + ResStr(8);
                case IpValidity.InvalidIpHostAddr:
                    return ResStr(9) + ("\n\n") + ResStr(10) + ResStr(11);
                case IpValidity.InvalidMaskAllZero:
                    return ResStr(12) + ResStr(13);
                case IpValidity.InvalidMaskDiscontinuity:
                    return ResStr(14) + ("\n\n") + ResStr(15) + ResStr(16);
                default:
                    return "";
            }
        }

        private static string ResStr(int no)
        {
            // no is the entry number within the "StaticIpConfig" resource section.
            return EvlaTix.KMLL.Program.ResStr.Get("StaticIpConfig", no);
        }
        #endregion
    }
}
