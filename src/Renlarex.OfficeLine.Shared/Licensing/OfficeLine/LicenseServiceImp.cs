/*
 * Holds one lazily built chain of license adapter, policy and info, for either the regular or the
 * subscription license. Reading Info builds Policy, which builds Adapter, so one access creates
 * all three in order. Clear empties the adapter and policy caches but keeps the objects. Reset
 * also drops them, so the next access rebuilds everything from registry storage.
 */
using System.Diagnostics.CodeAnalysis;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.Licensing.OfficeLine
{
    internal class LicenseServiceImp
    {
        /// <summary>
        /// Set once in the constructor. It only chooses which registry value the adapter reads.
        /// </summary>
        private bool _useSubscriptionLicense;
        private ILicenseAdapter _licenseAdapter;
        private ILicensePolicy _licensePolicy;
        private LicenseInfo _licenseInfo;


        [SuppressMessage("Microsoft.Maintainability", "CA1804:RemoveUnusedLocals", MessageId = "applicationMediator")]
        internal LicenseServiceImp(bool useSubscriptionLicense)
        {
            _useSubscriptionLicense = useSubscriptionLicense;
        }

        
        public bool UseSubscriptionLicense
        {
            get
            {
                return _useSubscriptionLicense;
            }
        }

        public ILicenseAdapter Adapter
        {
            get
            {
                if (_licenseAdapter == null)
                {
                    if (UseSubscriptionLicense)
                    {
                        // The subscription license lives in the same "License" subkey, under the
                        // "SubscriptionKey" value. The parameterless constructor below uses the
                        // "Key" value instead.
                        _licenseAdapter =
                            new LicenseAdapter(new LicenseDataStorageRemoteRegistry("License", "SubscriptionKey"));
                    }
                    else
                    {
                        _licenseAdapter = new LicenseAdapter(new LicenseDataStorageRemoteRegistry());
                    }
                }

                return _licenseAdapter;
            }
        }

        public ILicensePolicy Policy
        {
            get
            {
                if (_licensePolicy == null)
                {
                    // Uses the Adapter getter, so the adapter is created first if it does not
                    // exist yet.
                    _licensePolicy = new LicensePolicy(Adapter, CommonConstants.LicenseVersion);
                }

                return _licensePolicy;
            }
        }

        public LicenseInfo Info
        {
            get
            {
                if (_licenseInfo == null)
                {
                    _licenseInfo = new LicenseInfo(Policy);
                }

                return _licenseInfo;
            }
        }

        /// <summary>
        /// _licenseInfo is kept, so the existing info stays bound to the same policy and only its
        /// cached data is refreshed.
        /// </summary>
        public void Clear()
        {
            if (_licenseAdapter != null)
            {
                _licenseAdapter.Clear();
            }


            if (_licensePolicy != null)
            {
                _licensePolicy.Clear();
            }
        }

        public void Reset()
        {
            if (_licenseInfo != null)
            {
                _licenseInfo = null;
            }

            if (_licenseAdapter != null)
            {
                // Clear runs before the reference is dropped, so any caller still holding the old
                // adapter or policy also sees emptied caches.
                _licenseAdapter.Clear();
                _licenseAdapter = null;
            }


            if (_licensePolicy != null)
            {
                _licensePolicy.Clear();
                _licensePolicy = null;
            }
        }
    }
}
