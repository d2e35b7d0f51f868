/*
 * Declares the COM result of an update search, of which only the list of matching updates is used.
 * WindowsUpdater counts and walks this list in CheckInstall and CheckUpdated.
 */
namespace WUApiLib {
    using System.CodeDom.Compiler;
    using System.Diagnostics.CodeAnalysis;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [System.Runtime.InteropServices.GuidAttribute("D40CFF62-E08C-4498-941A-01E25F0FD33C")]
    [System.Runtime.InteropServices.TypeIdentifierAttribute()]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public interface ISearchResult {
        
        [System.Runtime.InteropServices.DispIdAttribute(1610743811)]
        UpdateCollection Updates {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(1610743811)]
            [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
    }
}
