using System.Linq;

namespace GalleVio
{
    /// <summary>Mail address checks</summary>
    public static class MailAddressHelper
    {
        /// <summary>One "@" with text on both sides, and no blank</summary>
        public static bool IsMailAddressFormat(string address)
        {
            var at = (address ?? "").IndexOf('@');
            return at > 0 && at == address.LastIndexOf('@') && at < address.Length - 1 && !address.Any(char.IsWhiteSpace);
        }
    }
}
