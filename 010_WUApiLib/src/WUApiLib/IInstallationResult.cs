/*
 * Declares the COM result object that an install returns, reduced to two values: whether a reboot
 * is needed and the final status code. WindowsUpdater.Install reads both after it calls
 * IUpdateInstaller.Install.
 */
namespace WUApiLib {
    using System.CodeDom.Compiler;
    using System.Diagnostics.CodeAnalysis;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [System.Runtime.InteropServices.GuidAttribute("A43C56D6-7451-48D4-AF96-B6CD2D0D9B7A")]
    [System.Runtime.InteropServices.TypeIdentifierAttribute()]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public interface IInstallationResult {
        
        [System.Runtime.InteropServices.DispIdAttribute(1610743810)]
        bool RebootRequired {
            // The accessor has no managed body, because the COM object supplies it at run time.
            // Its DispId repeats the property's DispId.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(1610743810)]
            get;
        }

        [System.Runtime.InteropServices.DispIdAttribute(1610743811)]
        OperationResultCode ResultCode {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispIdAttribute(1610743811)]
            get;
        }
    }
}
