/*
 * Declares a single update from the search, reduced to its title and whether its files are already
 * on the machine. WindowsUpdater uses IsDownloaded to decide whether an update goes into the
 * install list, and uses Title only in log lines.
 */
namespace WUApiLib {
    using System.CodeDom.Compiler;
    using System.Diagnostics.CodeAnalysis;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// DefaultMember names Title, the DispId 0 member, so a late-bound call to the default member
    /// returns the title.
    /// </summary>
    [System.Reflection.DefaultMemberAttribute("Title")]
    [System.Runtime.InteropServices.GuidAttribute("6A92B07A-D821-4682-B423-5C805022CC4D")]
    [System.Runtime.InteropServices.TypeIdentifierAttribute()]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public interface IUpdate {
        
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        string Title {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(0)]
            [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
            get;
        }
        
        [System.Runtime.InteropServices.DispIdAttribute(1610743824)]
        bool IsDownloaded {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(1610743824)]
            get;
        }
    }
}
