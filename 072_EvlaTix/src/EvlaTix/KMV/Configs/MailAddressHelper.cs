using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Mail;

namespace EvlaTix.KMV.Configs
{
    /// <summary>Checks the mail address of the user registration</summary>
    internal static class MailAddressHelper
    {
        /// <summary>A well-formed address whose domain is one of the allowed ones (any domain when none is listed)</summary>
        public static bool MailAddressIsValid(string address, IEnumerable<string> domains)
        {
            MailAddress mail;
            try
            {
                mail = new MailAddress(address ?? "");
            }
            catch (Exception ex) when (ex is FormatException || ex is ArgumentException)
            {
                return false;
            }
            if (mail.Address != address) return false;
            var allowed = (domains ?? Enumerable.Empty<string>()).ToList();
            return allowed.Count == 0 || allowed.Any(x => string.Equals(x, mail.Host, StringComparison.OrdinalIgnoreCase));
        }
    }
}
