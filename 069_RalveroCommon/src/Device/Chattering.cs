/*
 * Debounces a value. DestValue follows SrcValue only after the source has held a new value for the
 * delay registered for that value, and follows it at once for values with no delay. No timer runs,
 * so the delay is checked only when SrcValue is set or DestValue is read.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device {
    public class Chattering<T> {
        /// <summary>
        /// Drops any pending delay and makes DestValue equal SrcValue immediately.
        /// </summary>
        public void ResetDestValue() {
            mStopwatch.Reset();
            mDestValue = mSrcValue;
        }

        private Stopwatch mStopwatch = new Stopwatch();

        private T mSrcValue;
        public T SrcValue {
            get {
                return mSrcValue;
            }
            set {
                // Refreshing before the assignment lets a value whose delay has already run out
                // reach DestValue before the source changes.
                RefreshDestValue();

                mSrcValue = value;
                RefreshDestValue();
            }
        }

        private T mDestValue;
        public T DestValue {
            get {
                RefreshDestValue();

                return mDestValue;
            }
        }
        private void RefreshDestValue() {
            if (mSrcValue.Equals(mDestValue)) {
                mStopwatch.Reset();

                return;
            }

            // The stopwatch starts on the first refresh after a change is seen, which the setter
            // performs, so the delay counts from the set.
            if (!mStopwatch.IsRunning) {
                if (GetDelay(mSrcValue) <= 0) {
                    mDestValue = mSrcValue;

                } else {
                    mStopwatch.Reset();
                    mStopwatch.Start();
                }

                return;
            }
            // Example: after SetDelay(true, 50), setting true over a false DestValue starts the
            // stopwatch. A read 50 ms or more later, with the source still true, yields true.
            if (mStopwatch.ElapsedMilliseconds >= GetDelay(mSrcValue)) {
                mDestValue = mSrcValue;
            }
        }

        private Dictionary<T, long> mDelays = new Dictionary<T, long>();
        public void SetDelay(T srcValue, long delay) {
            mDelays[srcValue] = delay;
        }

        private long GetDelay(T srcValue) {
            if (mDelays.ContainsKey(srcValue)) {
                return mDelays[srcValue];
            }

            return 0;
        }

        public void ClearDelay() {
            mDelays = new Dictionary<T, long>();
        }

    }
}
