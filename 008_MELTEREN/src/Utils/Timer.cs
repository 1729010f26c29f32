using System;

namespace MELTEREN.Utils {
    /// <summary>
    /// A simple utility to measure time, similar to stopwatch.
    /// </summary>
    public class Timer {
        DateTime mdt1;
        DateTime mdt2;
        public Timer() {
            // Start and stop begin equal, so TimeSpan reads zero until Stop is called after Start.
            ResetTimer();
        }

        /// <summary>
        /// Starts clock.
        /// </summary>
        public void Start() {
            mdt1 = DateTime.Now;
        }

        /// <summary>
        /// Stops clock.
        /// </summary>
        public void Stop() {
            // Reads the wall clock, so a system clock change between Start and Stop skews the
            // result.
            mdt2 = DateTime.Now;
        }

        void ResetTimer() {
            mdt1 = DateTime.Now;
            mdt2 = mdt1;
        }

        /// <summary>
        /// Resets the timer to current time.
        /// </summary>
        public void Reset() {
            ResetTimer();
        }
        /// <summary>
        /// Timespan between the two times when start and stop is called.
        /// </summary>
        public TimeSpan TimeSpan {
            get {
                // This is negative if Start was called after the last Stop.
                return (mdt2 - mdt1);
            }
        }
        /// <summary>
        /// Total milliseconds
        /// </summary>
        public double TotalMilliseconds {
            get {
                return TimeSpan.TotalMilliseconds;
            }
        }

        /// <summary>
        /// Total seconds
        /// </summary>
        public double TotalSeconds {
            get {
                return TimeSpan.TotalSeconds;
            }
        }
    }
}
