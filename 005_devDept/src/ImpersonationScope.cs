/*
 * Undoes an assigned WindowsImpersonationContext on Dispose, so a using block restores the prior
 * identity. IsActive is true once either a context or Failed is set.
 */
using System;
using System.Security.Principal;

internal sealed class ImpersonationScope : IDisposable
{
    public WindowsImpersonationContext Impersonation = null;
    public bool Failed = false;

    public ImpersonationScope()
    {
    }
    
    public void Dispose() {
        if (Impersonation != null) {
            Impersonation.Undo();
        }

        GC.SuppressFinalize(this);
    }

    public bool IsActive() {
        return Impersonation != null || Failed;
    }
}
