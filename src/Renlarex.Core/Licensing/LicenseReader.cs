/*
 * Wraps a native license-info handle. Open creates the handle and loads the license data into it,
 * the query methods read properties from it, and Close or Dispose releases it. A reader built with
 * a parent opens no handle of its own and forwards each query to the parent, so only the parent
 * releases the native handle. Query arguments are turned into invariant-culture strings before
 * they reach SafeNativeMethods.
 */
using System;
using System.Text;
using JetBrains.Annotations;
using Renlarex.Core.Licensing;
using Renlarex.Core.Tools;
using Renlarex.Core.Properties;
using System.Security.Cryptography;
using System.Security.Permissions;
using System.Globalization;

namespace Renlarex.Core.Licensing
{
    /// <summary> Zugriff auf ein oder mehrere Lizenzdatensätze </summary>
    public class LicenseReader : IDisposable
    {
        #region Constants

        private const string LicenseCustomerPropertyName = "Customer.Name";
        private const string LicenseCustomerPropertyId = "Customer.ID";
        private const string LicenseCustomerPropertyStatus = "Customer.Status";
        private const string LicensePropertyMaxUser = "License.MaxUser";
        private const string LicensePropertyOptions = "License.Options";
        private const string LicensePropertyCountry = "License.Country";
        private const string LicensePropertySerialNo = "License.SerialNo";
        private const string LicensePropertyDate = "License.Date";
        private const string LicensePropertyStatus = "License.Status";
        private const string LicensePropertyValue1 = "License.Value1";
        private const string LicensePropertyValue2 = "License.Value2";

        private const string LicenseInfoObject = "LicenseInfo";
        private const string LicenseErrorCodeGet = "License.ErrorCode";
        private const string LicenseSourceSet = "Source";
        private const string LicenseText = "License.Text";
        private const string SLSProperty = "SLS.Property";
        private const string SLSPropertySSN = "SoftwareSerialNumber";
        private const string SLSPropertyValidFrom = "ValidFrom";
        private const string SLSPropertyValidTo = "ValidTo";

        /// <summary>
        /// Error code returned for an expired demo license; GetLicenseItem still reads an expiry
        /// date when it sees this code.
        /// </summary>
        private const int ErrorCodeDemoLicenseExpired = -2;
        #endregion

        #region Member

        /// <summary>
        /// Makes Dispose run Close only once, whether it is reached from Dispose() or from the
        /// finalizer.
        /// </summary>
        private bool _disposed;

        /// <summary>
        /// Native handle; 0 means no handle is open. Only Open sets it and only Close resets it,
        /// and child readers keep it at 0.
        /// </summary>
        private int _licenseHandle;
        /// <summary>
        /// When set, every query is delegated here. The child's own handle stays 0, so disposing a
        /// child leaves the parent's handle open.
        /// </summary>
        private readonly LicenseReader _parent;
        #endregion

        #region Public Mehods
        internal LicenseReader()
        {
        }

        internal LicenseReader([NotNull] LicenseReader parent)
        {
            if (parent == null)
                throw new ArgumentNullException("parent");
            _parent = parent;
        }

        /// <summary>
        /// Only a reader without a parent may open data; a child throws NotSupportedException.
        /// </summary>
        internal void Open(string licenseData)
        {
            if (_parent != null)
                throw new NotSupportedException();

            if (string.IsNullOrEmpty(licenseData))
                throw new ArgumentNullException("licenseData");

            _licenseHandle = SafeNativeMethods.Create(LicenseInfoObject);

            // Create signals failure with a value of zero or less, which is reported as a library
            // access failure rather than as invalid data.
            if (_licenseHandle > 0)
            {
                if (!SafeNativeMethods.Set(_licenseHandle, LicenseSourceSet, licenseData, "", "", "", "", "", ""))
                {
                    // The error code is read before Close, because ErrorCode queries the handle
                    // and Close resets it to 0.
                    int errorCode = ErrorCode;
                    Close();
                    throw new LicenseAccessException(Properties.Resources.LicenseExceptionMessageInvalidData, errorCode);
                }
            }
            else
            {
                throw new LicenseAccessException(Properties.Resources.LicenseExeptionMessageLibraryAccessFailed);
            }
        }

        /// <summary>
        /// Can be called more than once: once the handle is 0, later calls do nothing.
        /// </summary>
        public void Close()
        {
            if(_licenseHandle > 0)
            {
                SafeNativeMethods.Release(_licenseHandle);
                _licenseHandle = 0;
            }
        }

        public LicenseItem GetLicenseItem(int productLine, int productCode, int version)
        {
            if (_parent != null)
                return _parent.GetLicenseItem(productLine, productCode, version);

            var productLineStr = ConvertParam(productLine);
            var productCodeStr = ConvertParam(productCode);
            var versionStr = ConvertParam(version);

            // The error code is queried for this exact product line, code and version triple; 0
            // means the product is licensed and its remaining properties can be read.
            var errorCode = SafeNativeMethods.GetInt32(_licenseHandle, LicenseErrorCodeGet, productLineStr, productCodeStr,
                versionStr);

            var item = new LicenseItem
            {
                ProductCode = productCode,
                ProductLine = productLine,
                Version = version,
                ErrorCode = errorCode
            };

            // On an error the item carries only its identity fields and the error code, and
            // Status, MaxUser and the other properties keep their defaults.
            if (errorCode != 0)
            {
                // Only for the expired-demo code is an expiry date filled in, so callers can show
                // when the demo ended.
                if (errorCode == ErrorCodeDemoLicenseExpired)
                {
                    item.ExpiryDate = SafeNativeMethods.GetDateTime(_licenseHandle, LicensePropertyDate, productLineStr, productCodeStr,
                versionStr);
                }
                return item;
            }

            item.Status = (LicenseStatus)SafeNativeMethods.GetInt32(_licenseHandle, LicensePropertyStatus, productLineStr, productCodeStr, versionStr);
            item.MaxUser = SafeNativeMethods.GetInt32(_licenseHandle, LicensePropertyMaxUser, productLineStr, productCodeStr, versionStr);
            item.Options = SafeNativeMethods.GetInt32(_licenseHandle, LicensePropertyOptions, productLineStr, productCodeStr, versionStr);
            item.CountryCode = (LicenseCountryCodes) SafeNativeMethods.GetInt32(_licenseHandle, LicensePropertyCountry, productLineStr, productCodeStr, versionStr);
            item.SerialNumber = SafeNativeMethods.GetInt32(_licenseHandle, LicensePropertySerialNo, productLineStr, productCodeStr, versionStr);
            item.Value1 = SafeNativeMethods.GetString(_licenseHandle, LicensePropertyValue1, productLineStr, productCodeStr, versionStr);
            item.Value2 = SafeNativeMethods.GetString(_licenseHandle, LicensePropertyValue2, productLineStr, productCodeStr, versionStr);

            // If the SerialNumberDemo bit is set in the status, the expiry date is read from the
            // serial-number property; otherwise it comes from License.Date.
            if (BitOperations.IsTrue((int) item.Status, (int) LicenseStatus.SerialNumberDemo))
            {
                item.ExpiryDate = SafeNativeMethods.GetDateTime(_licenseHandle, LicensePropertySerialNo, productLineStr, productCodeStr, versionStr);
            }
            else
            {
                item.ExpiryDate = SafeNativeMethods.GetDateTime(_licenseHandle, LicensePropertyDate, productLineStr, productCodeStr, versionStr);
            }

            // The SLS validity dates are read without the product parameters and parsed strictly
            // as day.month.four-digit-year under the de-DE culture, so the same values apply to
            // every item.
            var culture = new CultureInfo("de-DE");
            DateTime output;

            if (DateTime.TryParseExact(SafeNativeMethods.GetString(_licenseHandle, 20, SLSProperty,SLSPropertyValidFrom,"",""), "dd.MM.yyyy", culture, DateTimeStyles.None, out output))
            {
                item.ValidFrom = output;
            }
            else
            {
                // A missing or unparsable start date becomes DateTime.MinValue, meaning no lower
                // bound.
                item.ValidFrom = DateTime.MinValue;
            }

            if (DateTime.TryParseExact(SafeNativeMethods.GetString(_licenseHandle, 20, SLSProperty, SLSPropertyValidTo, "", ""), "dd.MM.yyyy", culture, DateTimeStyles.None, out output))
            {
                item.ValidTo = output;
            }
            else
            {
                // A missing or unparsable end date becomes DateTime.MaxValue, meaning no upper
                // bound.
                item.ValidTo = DateTime.MaxValue;
            }
            return item;
        }

        public LicenseCustomerInfo GetCustomerInfo()
        {
            if (_parent != null)
                return _parent.GetCustomerInfo();

            // Customer data is read without product parameters, so it describes the whole loaded
            // license data rather than a single product.
            return new LicenseCustomerInfo
            {
                CustomerName = SafeNativeMethods.GetString(_licenseHandle, 32767, LicenseCustomerPropertyName, "", "", ""),
                CustomerId = SafeNativeMethods.GetString(_licenseHandle, 1024, LicenseCustomerPropertyId, "", "", ""),
                CustomerStatus = (LicenseCustomerStatus)SafeNativeMethods.GetInt32(_licenseHandle, LicenseCustomerPropertyStatus,"","",""),
                SoftwareSerialNumber = SafeNativeMethods.GetString(_licenseHandle, 40, SLSProperty, SLSPropertySSN,"","")
            };
        }

        public string GetDescription(string format)
        {
            if (_parent != null)
                return _parent.GetDescription(format);

            if (string.IsNullOrEmpty(format))
                throw new ArgumentNullException("format");

            // The format string is passed as the first parameter of the License.Text property, and
            // the native side builds the description from it.
            return SafeNativeMethods.GetString(_licenseHandle, 32767, LicenseText, format, "", "");
        }

        /// <summary>
        /// Success is judged only by a non-null result; a null param is sent as an empty string.
        /// </summary>
        public bool TryGetValue(out string result, string name, object param1, object param2, object param3, object param4, object param5, object param6, object param7)
        {
            if (_parent != null)
                return _parent.TryGetValue(out result, name, param1, param2, param3, param4, param5, param6, param7);

            result = SafeNativeMethods.GetValue(_licenseHandle, 32767, name, ConvertParam(param1), ConvertParam(param2),
                ConvertParam(param3), ConvertParam(param4), ConvertParam(param5),
                ConvertParam(param6), ConvertParam(param7));

            return result != null;
        }

        public int ErrorCode
        {
            get
            {
                if (_parent != null)
                    return _parent.ErrorCode;
                // Reads the general error code without product parameters, unlike the per-product
                // query in GetLicenseItem.
                return SafeNativeMethods.GetInt32(_licenseHandle, LicenseErrorCodeGet, "", "", "");
            }
        }

        #endregion

        #region Helper Methods

        /// <summary>
        /// Null becomes an empty string. Other values use the invariant culture, so for example 1.5
        /// is sent as "1.5" and not "1,5" on a German system.
        /// </summary>
        internal static string ConvertParam(object param)
        {
            if (param == null)
            {
                return string.Empty;
            }

            return Convert.ToString(param, CultureInfo.InvariantCulture);
        }
        #endregion

        #region IDisposable Member
        public void Dispose()
        {
            Dispose(true);
            // The finalizer is suppressed after an explicit dispose, so Close does not run a
            // second time from the finalizer thread.
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Releases the native handle even when a caller never disposes the reader.
        /// </summary>
        ~LicenseReader()
        {
            Dispose(false);
        }

        /// <summary>
        /// Both the disposing path and the finalizer path only call Close, because the reader holds
        /// no managed resources that need separate handling.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (_disposed)
                return;

            Close();
            _disposed = true;
        }
        #endregion
    }
}
