/*
 * Runs a validation delegate on its own thread, started from the constructor, and keeps the result
 * or exception for later reads. The context tracks the worker from construction until the thread's
 * finally block untracks it, and that block also invokes the callback. Cancel aborts the thread
 * and invokes the callback itself.
 */
using System;
using System.Windows.Forms;
using System.Threading;
using System.Security.Cryptography;
using System.Resources;
using System.Runtime.CompilerServices;
using DeployLX.Licensing.v5;

internal sealed class ValidationWorker
{
    private bool
        canceled;
    private readonly EventHandler
        callback;
    private readonly Thread
        thread;
    private readonly SecureLicenseContext
        context;
    private readonly bool
        raiseExceptions;
    private readonly Validator
        validationMethod;
    private readonly object[]
        arguments;
    private ValidationResult
        result;
    private bool
        completed;
    private Exception
        error;

    public ValidationWorker(Validator getValidationMethod, SecureLicenseContext syncContext, bool raiseExceptions, object[] arguments, EventHandler callback)
    {
        // Fields are assigned before the thread starts, so Run sees the delegate, arguments and
        // callback.
        syncContext.TrackWorker(this);
        this.callback = callback;
        context = syncContext;
        this.raiseExceptions = raiseExceptions;
        validationMethod = getValidationMethod;
        this.arguments = arguments;

        thread = new Thread(Run);
        thread.Start();
    }

    public bool IsFinished() { return completed; }
    public Exception GetError() { return error; }

    private void Run()
    {
        try
        {
            result = validationMethod(context, raiseExceptions, arguments);
            completed = true;
        }
        catch (Exception ex)
        {
            if (raiseExceptions)
            {
                // Failures are logged only when raiseExceptions is set: an abort at low severity
                // unless Cancel requested it, and any other exception at high severity.
                if (ex is ThreadAbortException)
                {
                    if (!canceled)
                        context.LogValidationFailure(StringTable.erk(-510156135), null, ex, DeployLX.Licensing.v5.ErrorSeverity.Low, new object[0]);
                }
                else
                    context.LogValidationFailure(StringTable.erk(-510157304), null, ex, DeployLX.Licensing.v5.ErrorSeverity.High, new object[0]);
            }
            // Any exception also marks the worker canceled, so GetResult reports Canceled rather
            // than a result.
            error = ex;
            canceled = true;
            completed = true;
        }
        finally
        {
            if (callback != null)
                callback(this, EventArgs.Empty);
            context.UntrackWorker(this);
        }
    }

    public void Cancel()
    {
        canceled = true;
        thread.Abort();

        //When the call to thread.Abort doesn't abort the thread:
        try
        {
            completed = true;
            if (callback != null)
                callback(this, EventArgs.Empty);
        }
        catch (Exception ex)
        {
            if (raiseExceptions)
                context.LogValidationFailure(StringTable.erk(-510157304), null, ex, DeployLX.Licensing.v5.ErrorSeverity.High, new object[0]);
        }
    }

    public ValidationResult GetResult()
    {
        if (canceled) return ValidationResult.Canceled;
        // If the run has not completed, the caller blocks on Join until the thread ends, then
        // returns the stored result.
        if (!completed) thread.Join();
        return result;
    }
}
