/*
 * Lists the status codes that downloads and installs report. WindowsUpdater counts only
 * orcSucceeded as success, so any other value, including orcSucceededWithErrors, makes its method
 * return false.
 */
namespace WUApiLib {
    using System.CodeDom.Compiler;
    using System.Diagnostics.CodeAnalysis;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [System.Runtime.InteropServices.TypeIdentifierAttribute("b596cc9f-56e5-419e-a622-e01bb457431e", "WUApiLib.OperationResultCode")]
    public enum OperationResultCode {
        
        orcNotStarted = 0,
        
        orcInProgress = 1,
        
        orcSucceeded = 2,
        
        orcSucceededWithErrors = 3,
        
        orcFailed = 4,

        orcAborted = 5,
    }
}
