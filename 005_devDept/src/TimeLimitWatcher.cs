/*
 * Watches a DeployLX TimeLimit with a one-shot System.Threading.Timer that rearms itself after
 * each tick. Once timeLimit.gor() exceeds timeLimit.gom(), it raises the expired event and
 * disposes the timer. Each wait is the remaining time capped at one day. Handlers for AppDomain
 * unload and process exit call into the limit at shutdown, and the remaining, total and elapsed
 * times are all read from the limit in seconds.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;

internal sealed class TimeLimitWatcher : IDisposable
{
    Timer timer;
    EventHandler expired;
    DeployLX.Licensing.v5.TimeLimit timeLimit;

    internal TimeLimitWatcher(DeployLX.Licensing.v5.TimeLimit tl)
    {
        timeLimit = tl;           
        StartTimer();
        System.AppDomain.CurrentDomain.DomainUnload += new EventHandler(OnDomainUnload); // clean-up on unload
        System.AppDomain.CurrentDomain.ProcessExit += new EventHandler(OnProcessExit); // clean-up on exit
    }

    /// <summary>
    /// Adds a handler without a lock: it combines the handler into a new delegate and publishes it
    /// with CompareExchange, retrying if another thread changed expired in the meantime.
    /// </summary>
    public void AddExpired(EventHandler value) {
        EventHandler startValue, targetValue;
        do {
            startValue = this.expired;
            targetValue = (EventHandler)System.Delegate.Combine(startValue, value);
        } while (startValue != Interlocked.CompareExchange(ref expired, targetValue, startValue));
    }

    /// <summary>
    /// Uses the same retry loop as AddExpired, with Delegate.Remove.
    /// </summary>
    public void RemoveExpired(EventHandler value) {
        EventHandler startValue, targetValue;
        do {
            startValue = this.expired;
            targetValue = (EventHandler)System.Delegate.Remove(startValue, value);
        } while (startValue != Interlocked.CompareExchange(ref expired, targetValue, startValue));
    }

    void OnExpired(EventArgs e) {
        if (this.expired != null) {
            this.expired(this, e);
        }
    }

    void OnProcessExit(object sender, EventArgs e) {
        if (!timeLimit.gep()) {
            if (timeLimit.goh()) {
                timeLimit.gor();
            }
        }
    }

    void OnDomainUnload(object sender, EventArgs e) {
        if (!timeLimit.gep()) {
            timeLimit.gor();
        }
    }

    public DeployLX.Licensing.v5.TimeLimit GetTimeLimit() {
        return timeLimit;
    }

    public TimeSpan GetRemainingTime() {
        // For SpecificDate the gom() value is returned as it is. For other types the elapsed gor()
        // is subtracted and the result is clamped at zero; for example, gom 3600 and gor 4000 give
        // zero.
        if (timeLimit.goi() == DeployLX.Licensing.v5.TimeLimitType.SpecificDate)
            return TimeSpan.FromSeconds(timeLimit.gom());
        else
            return TimeSpan.FromSeconds(Math.Max(0, timeLimit.gom() - timeLimit.gor()));
    }

    public TimeSpan GetTotalTime() {
        return TimeSpan.FromSeconds(timeLimit.gom());
    }

    public TimeSpan GetElapsedTime() {
        return TimeSpan.FromSeconds(timeLimit.gor());
    }
    
    void StartTimer() {            
        // The period is Infinite, so the timer fires once and OnTimerTick reschedules it with
        // Change.
        timer = new Timer(new TimerCallback(OnTimerTick), null, GetDueTime(), Timeout.Infinite);
    }

    void OnTimerTick(object state) {
        // The test is strictly greater. When elapsed equals the limit, the due time is 0 and the
        // timer fires again at once.
        if (timeLimit.gor() > timeLimit.gom()) {
            OnExpired(EventArgs.Empty);               
            Dispose();
        }
        else
            timer.Change(GetDueTime(), Timeout.Infinite);
    }

    int GetDueTime() {
        // The one-day cap also keeps the value inside int range. For example, three days remaining
        // gives 86400000 ms, and the tick then checks again.
        return (int)Math.Min(GetRemainingTime().TotalMilliseconds, TimeSpan.FromDays(1).TotalMilliseconds); // max time out 1 day
    }

    internal void Shutdown() {
        Dispose();
    }

    internal void SetTimeLimit(DeployLX.Licensing.v5.TimeLimit tl) {
        timeLimit = tl;
    }

    public DeployLX.Licensing.v5.SecureLicense LoadSecureLicense(object obj, Type type, LicenseContext2 use) {
        return SecureLicenseProvider.CreateLimitLicense((ILicenseLimit)timeLimit, "intern", obj, type, use, null);
    }


    /// <summary>
    /// The timer is disposed only when Guard.fkd() returns true; otherwise it keeps running.
    /// </summary>
    public void Dispose() {
        if (Guard.fkd()) {
            if (timer != null)
                timer.Dispose();
            timer = null;
        }
    }
}
