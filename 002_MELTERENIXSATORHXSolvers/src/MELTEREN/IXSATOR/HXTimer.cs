using System;

//////////
//
//  A simple timer class. Start/Stop/End/Reset. TimeSpan returns Seconds as a property.
//
/////////

namespace MELTEREN.IXSATOR
{
	/// <summary>
	/// A simple start/end timer.
	/// </summary>
	public class HXTimer
	{
		/// <summary>
		/// Constructor of HXTimer.
		/// </summary>
        public HXTimer()
        {
            // Both marks start at construction time, so TimeSpan is zero until End is called.
            this.ResetTimer();
        }

        /// <summary>
        /// Method for starting timing.
        /// </summary>
        public void Start()
        {
            this.mdt1 = DateTime.Now;
        }

        /// <summary>
        /// Method for timing termination.
        /// </summary>
        public void End()
        {
            this.mdt2 = DateTime.Now;
        }

        /// <summary>
        /// Method for resetting the timer.
        /// </summary>
        private void ResetTimer()
        {
            this.mdt1 = DateTime.Now;
            this.mdt2 = mdt1;
        }

        /// <summary>
        /// Method for resetting the timer.
        /// </summary>
        public void Reset()
        {
            this.ResetTimer();
        }

        public TimeSpan TimeSpan
		{
			get
			{
                // Negative if End was called before Start. The value comes from wall-clock time,
                // so it can jump if the system clock changes.
                return this.mdt2 - this.mdt1;
			}
		}

        #region Local variables
        DateTime mdt1;
        DateTime mdt2;
        #endregion Local variables
    }
}
