using System;
using System.Linq;
using Ralvero.Common.Data;

namespace GalleVio.KmExceptions
{
    /// <summary>
    /// The server does not let this PC in (it is not approved, or its approval was withdrawn).
    /// </summary>
    public class PcNotAvailableException : Exception
    {
        public PcNotAvailableException(string msg)
            : base(msg)
        {
        }

        /// <summary>Rebuilds the exception from the message a server fault carried.</summary>
        public static PcNotAvailableException Parse(string msg) => new PcNotAvailableException(msg);

        /// <summary>True when the exception, a wrapped one or the server fault it carries is this one.</summary>
        public static bool IsPcNotAvailableException(Exception ex) =>
            ex.GetAllTypeFullNames().Any(x => x.Contains(nameof(PcNotAvailableException)));
    }
}
