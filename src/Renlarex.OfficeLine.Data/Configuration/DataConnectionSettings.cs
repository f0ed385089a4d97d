/*
 * Holds the timeout settings of a data connection and picks one of them for each call. A new
 * instance starts with NoTimeout off, a default of 60 and an enhanced value of 600. GetTimeout
 * returns 0 when NoTimeout is set, otherwise the enhanced or the default value, and Clone copies
 * all three values into a new instance.
 */
namespace Renlarex.OfficeLine.Data.Configuration
{

    public class DataConnectionSettings
    {
        public DataConnectionSettings()
        {
        }
        public DataConnectionSettings(bool noTimeout, int defaultTimeout, int enhancedTimeout)
        {
            this._noTimeout = noTimeout;
            this._defaultTimeout = defaultTimeout;
            this._enhancedTimeout = enhancedTimeout;
        }

        #region properties

        private bool _noTimeout = false;
        public bool NoTimeout
        {
            get
            {
                return this._noTimeout;
            }
            set
            {
                this._noTimeout = value;
            }
        }

        private int _defaultTimeout = 60;
        public int DefaultTimeout
        {
            get
            {
                return this._defaultTimeout;
            }
            set
            {
                this._defaultTimeout = value;
            }
        }

        private int _enhancedTimeout = 600;
        public int EnhancedTimeout
        {
            get
            {
                return this._enhancedTimeout;
            }
            set
            {
                this._enhancedTimeout = value;
            }
        }

        const int UnlimitedTimeout = 0;
        /// <summary>
        /// With the start values, GetTimeout(true) returns 600 and GetTimeout(false) returns 60.
        /// Once NoTimeout is true, both calls return UnlimitedTimeout (0), whatever the other two
        /// values hold.
        /// </summary>
        public int GetTimeout(bool useEnhancedTimeout)
        {
            if (this._noTimeout)
            {
                return UnlimitedTimeout;
            }

            if (useEnhancedTimeout)
            {
                return this._enhancedTimeout;
            }

            return this._defaultTimeout;
        }
        #endregion

        public DataConnectionSettings Clone()
        {
            return new DataConnectionSettings(this._noTimeout, this._defaultTimeout, this._enhancedTimeout);
        }
    }
}
