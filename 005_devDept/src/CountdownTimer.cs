/*
 * Measures a deadline from construction or the last Restart, reporting time left clamped at zero;
 * a duration of -1 means no deadline, so remaining stays -1 and the timer never expires.
 */
using System;

[Serializable]
internal sealed class CountdownTimer
{
    public CountdownTimer(int durationMilliseconds, bool option)
    {
        this.durationMilliseconds = durationMilliseconds;
        this.startTime = DateTime.Now;
        this.option = option;
    }

    public CountdownTimer(int durationMilliseconds) : this(durationMilliseconds, false)
    {
    }

    public CountdownTimer(TimeSpan duration) : this((int)duration.TotalMilliseconds, false)
    {
    }

    public bool IsExpired()
    {
        // The -1 check is needed because an unlimited timer reports -1, not 0.
        return this.durationMilliseconds != -1 && this.GetRemainingMilliseconds() == 0;
    }

    public int GetRemainingMilliseconds()
    {
        if (this.durationMilliseconds == -1)
        {
            return -1;
        }
        TimeSpan timeSpan = DateTime.Now - this.startTime;
        // For example, duration 5000 with 6200 ms elapsed gives -1200, which is clamped to 0.
        int num = this.durationMilliseconds - (int)timeSpan.TotalMilliseconds;
        if (num < 0)
        {
            return 0;
        }
        return num;
    }

    public TimeSpan GetRemaining()
    {
        // An unlimited timer yields a negative one-millisecond span here.
        return TimeSpan.FromMilliseconds((double)this.GetRemainingMilliseconds());
    }

    public void Restart()
    {
        this.startTime = DateTime.Now;
    }

    private DateTime startTime;

    private int durationMilliseconds;

    private bool option;
}
