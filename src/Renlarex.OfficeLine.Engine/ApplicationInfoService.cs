using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Data.Devices;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Provides access to the properties of the current <i>OfficeLine</i> application version.
    /// </summary>
    public class ApplicationInfoService
    {
        private readonly MainDevice _device;
        private bool? _isReweAvailable;
        private bool? _isAbfAvailable;
        private bool? _isProduktionAvailable;

        /// <summary>
        /// Initializes a new instance of the <see cref="ApplicationInfoService"/> class.
        /// </summary>
        /// <param name="device">MainDevice reference.</param>
        public ApplicationInfoService(MainDevice device)
        {
            _device = device;
        }

        /// <summary>
        /// Gets a value indicating whether the REWE module is available, and can be executed.
        /// </summary>
        /// <value><c>true</c> if the REWE menu is available; otherwise, <c>false</c>.</value>
        public bool IsReweAvailable
        {
            get
            {
                // Each module is checked once per service instance; installing a module later is
                // not seen until a new instance.
                if (!_isReweAvailable.HasValue)
                    _isReweAvailable = IsApplicationAvailable(ApplicationToken.Rewe);
                return _isReweAvailable.Value;
            }
        }

        /// <summary>
        /// Gets a value indicating whether the ABF module is available, and can be executed.
        /// </summary>
        /// <value><c>true</c> ABF menu, is available; otherwise, <c>false</c>.</value>
        public bool IsAbfAvailable
        {
            get
            {
                if (!_isAbfAvailable.HasValue)
                    _isAbfAvailable = IsApplicationAvailable(ApplicationToken.Abf);
                return _isAbfAvailable.Value;
            }
        }

        /// <summary>
        /// Gets a value indicating whether the Production module is available, and can be executed.
        /// </summary>
        /// <value><c>true</c> if Production menu, is available; otherwise, <c>false</c>.</value>
        public bool IsProduktionAvailable
        {
            get
            {
                if (!_isProduktionAvailable.HasValue)
                    _isProduktionAvailable = IsApplicationAvailable(ApplicationToken.Produktion);
                return _isProduktionAvailable.Value;
            }
        }

        /// <summary>
        /// Determines whether the application identified by the specified application token is available.
        /// </summary>
        /// <param name="applicationToken">Identifier token of <i>OfficeLine</i> module, the availability of which is requested.</param>
        /// <returns><c>true</c> if the application is available; otherwise, <c>false</c>.</returns>
        public bool IsApplicationAvailable(ApplicationToken applicationToken)
        {
            // A null token counts as not installed rather than throwing.
            if (applicationToken == null)
                return false;
            QueryParameterList queryParameterList = new QueryParameterList();
            queryParameterList.AddLookupParameter("Property");
            queryParameterList.AddClauseParameter("Tree", "Application");
            queryParameterList.AddClauseParameter("Token", "Module");
            queryParameterList.AddClauseParameter("Property", applicationToken.Name);
            // A module counts as installed when a matching setup row exists; its value is not
            // checked.
            return _device.Entities.USysSetup.GetItem(queryParameterList) != null;
        }
    }
}
