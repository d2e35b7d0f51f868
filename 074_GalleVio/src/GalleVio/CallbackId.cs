using System;

namespace GalleVio
{
    /// <summary>
    /// Identifies one callback registration at the server; a new one is the default (unregistered) id.
    /// </summary>
    public class CallbackId
    {
        public Guid Id { get; set; } = Guid.Empty;

        public bool IsDefault => Id == Guid.Empty;

        public override bool Equals(object obj) => obj is CallbackId other && other.Id == Id;

        public override int GetHashCode() => Id.GetHashCode();

        public override string ToString() => Id.ToString("N");
    }
}
