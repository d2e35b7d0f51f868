namespace System.Diagnostics.CodeAnalysis
{
    /// <summary>The compiler's flow-analysis attribute, which net48's reference assemblies lack</summary>
    [AttributeUsage(AttributeTargets.Method, Inherited = false)]
    internal sealed class DoesNotReturnAttribute : Attribute
    {
    }
}
