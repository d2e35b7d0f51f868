/*
 * Counts uses against a UseLimit. TryUse adds one use unless the count has reached the value from
 * the limit's ILimitCounter member; at that point it raises the limit-reached handlers instead,
 * and Release takes one use back. For Cumulative limits each change is written back through gpo,
 * so the stored count follows the local one. The constructor and Rebind both load the starting
 * count from gps.
 */
using System;
using System.Threading;
using DeployLX.Licensing.v5;

internal sealed class UseLimitTracker
{
    /// <summary>
    /// Handlers are added and removed with a compare-exchange loop, so concurrent adds or removes
    /// do not lose each other's changes.
    /// </summary>
    private EventHandler exceeded;
    private UseLimit useLimit;
    private int usage;

    internal UseLimitTracker(UseLimit useLimit)
    {
        this.useLimit = useLimit;
        usage = useLimit.gps();
    }

    public void AddLimitReachedHandler(EventHandler added)
    {
        EventHandler handler = this.exceeded;
        EventHandler handler2;
        do
        {
            handler2 = handler;
            var value = (EventHandler)Delegate.Combine(handler2, added);
            // If another thread replaced the delegate after it was read, the loop repeats with the
            // newer value.
            handler = Interlocked.CompareExchange(ref this.exceeded, value, handler2);
        }
        while (handler != handler2);
    }

    public void RemoveLimitReachedHandler(EventHandler removed)
    {
        EventHandler handler = this.exceeded;
        EventHandler handler2;
        do
        {
            handler2 = handler;
            var value = (EventHandler)Delegate.Remove(handler2, removed);
            handler = Interlocked.CompareExchange(ref this.exceeded, value, handler2);
        }
        while (handler != handler2);
    }

    private void OnLimitReached(EventArgs e)
    {
        if (this.exceeded != null)
        {
            this.exceeded(this, e);
        }
    }

    public UseLimit GetLimit() { return this.useLimit; }
    public int GetUsedCount() { return this.usage; }
    /// <summary>
    /// Clamped at zero, so a count above gpo() reports 0 rather than a negative number.
    /// </summary>
    public int GetRemaining() { return Math.Max(0, this.useLimit.gpo() - this.usage); }

    public Boolean TryUse()
    {
        // At the threshold the handlers run and usage stays unchanged; for example, a threshold of
        // 3 with usage 3 returns false.
        if (this.usage >= ((ILimitCounter)this.useLimit).__n61d8e08445170e29b75bb767())
        {
            OnLimitReached(EventArgs.Empty);
            return false;
        }

        this.usage++;
        if (this.useLimit.gpn() == UseLimitType.Cumulative)
        {
            this.useLimit.gpo(usage);
        }

        return true;
    }

    public void Release()
    {
        // Release is allowed only when gpr() is true; otherwise the exception is thrown before the
        // count changes.
        if (!this.useLimit.gpr())
        {
            throw new LicenseException(StringTable.erk(-510191219));
        }

        this.usage--;
        // Keeps the count non-negative when Release is called more often than TryUse succeeded.
        if (this.usage < 0) this.usage = 0;
        if (this.useLimit.gpn() == UseLimitType.Cumulative)
        {
            this.useLimit.gpo(usage);
        }
    }

    public Boolean IsExhausted(int was)
    {
        // A was of -1 selects the ILimitCounter value as the threshold; any other value is used
        // directly, so was 5 with usage 5 returns true.
        return this.usage >= (was == -1 ? ((ILimitCounter)this.useLimit).__n61d8e08445170e29b75bb767() : was);
    }

    internal void Rebind(UseLimit useLimit)
    {
        this.useLimit = useLimit;
        this.usage = useLimit.gps();
    }

    public SecureLicense CreateLicense(Object instance, Type type, LicenseContext2 context)
    {
        return SecureLicenseProvider.CreateLimitLicense((ILicenseLimit)this.useLimit, StringTable.erk(-510152749), instance, type, context, null);
    }
}
