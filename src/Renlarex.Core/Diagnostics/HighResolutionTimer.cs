using System.Diagnostics;

namespace Renlarex.Core.Diagnostics
{
    /// <summary>
    /// Wraps Stopwatch timestamps, whose unit depends on Stopwatch.Frequency.
    /// </summary>
    public static class HighResolutionTimer
    {
        //<Function Name="Now">
        //    <Comment>
        //        Specifies current value of a high-resolution timer.
        //    </Comment>
        //    <Parameter Name="No Parameter"/>
        //    <Instructions>
        //        Uses <see cref="Stopwatch.GetTimestamp"/> to receive the high resolution timer value.
        //    </Instructions>
        //    <Return>
        //        High-resolution time from timer.
        //    </Return>
        //</Function>
        public static long Now()
        {
            return (Stopwatch.GetTimestamp());
        }

        //<Function Name="Frequency">
        //    <Comment>
        //        Specifies the high-resolution timer frequency.
        //    </Comment>
        //    <Parameter Name="No Parameter"/>
        //    <Return>
        //        Frequency from timer.
        //    </Return>
        //</Function>
        public static long Frequency()
        {
            return (_frequency);
        }

        //<Function Name="GetMicroseconds">
        //    <Comment>
        //        Specifies calculation of microeconds based on ticks.
        //    </Comment>
        //    <Parameter Name="ticks">
        //        Value of High-resolution time from timer.
        //    </Parameter>
        //    <Return>
        //        Calculated microseconds.
        //    </Return>
        //</Function>
        public static long GetMicroseconds(long ticks)
        {
            // Multiplies first to keep precision, e.g. 5,000 ticks at 10,000,000 Hz give 500 µs;
            // very large tick counts overflow long.
            return (ticks * _multiplier / _frequency);
        }

        #region Private Static Variables

        private static readonly long _frequency = Stopwatch.Frequency;
        private const long _multiplier = 1000000;

        #endregion
    }
}
