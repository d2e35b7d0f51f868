namespace System.Diagnostics.CodeAnalysis
{
    /// <summary>
    /// Lets [DoesNotReturn] compile on .NET Framework 4.8, which does not ship this attribute.
    /// </summary>
    [AttributeUsage(AttributeTargets.Method, Inherited = false)]
    internal sealed class DoesNotReturnAttribute : Attribute
    {
    }
}
