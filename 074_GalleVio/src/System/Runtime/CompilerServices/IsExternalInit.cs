/*
 * Declares the marker type C# needs for init-only setters where the framework lacks it.
 */
namespace System.Runtime.CompilerServices
{
	public sealed class IsExternalInit
	{
	}
}
