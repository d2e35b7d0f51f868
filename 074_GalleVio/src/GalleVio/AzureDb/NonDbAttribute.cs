using System;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Marks a property of a mapped entity that is no database column (a value computed from the
    /// columns, or a cache of one).
    /// </summary>
    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, AllowMultiple = false)]
    public sealed class NonDbAttribute : Attribute
    {
    }
}
