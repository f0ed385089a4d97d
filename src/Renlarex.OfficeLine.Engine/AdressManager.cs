using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Devices;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Provides a helper for <see cref="Adresse"/> operations.
    /// </summary>
    public class AdressManager
    {
        private readonly MainDevice _device;
        private readonly short _mandantID;
        private readonly PropertyManager _propertyManager;
        private readonly ApplicationStateInfo _applicationStateInfo;
        private AdresseFormatter _formatter;

        /// <summary>
        /// Initializes a new instance of the <see cref="AdressManager"/> class.
        /// </summary>
        /// <param name="device">OfficeLine database device.</param>
        /// <param name="mandantId">Current mandate ID.</param>
        /// <param name="propertyManager"></param>
        /// <param name="applicationStateInfo"></param>
        public AdressManager(MainDevice device, short mandantId, PropertyManager propertyManager, ApplicationStateInfo applicationStateInfo)
        {
            _device = device;
            _mandantID = mandantId;
            _propertyManager = propertyManager;
            _applicationStateInfo = applicationStateInfo;
        }

        /// <summary>
        /// Gets the adress formatter.
        /// </summary>
        /// <value>The adress formatter.</value>
        public AdresseFormatter AdressFormatter
        {
            get
            {
                // AdresseFormatter is created on demand
                return _formatter ?? (_formatter = new AdresseFormatter(_device, _propertyManager));
            }
        }

        /// <summary>
        /// Creates a new instance of an <see cref="Adresse"/> object.
        /// </summary>
        /// <param name="adresse">Adresse key to load.</param>
        /// <param name="kategorie">Category of of new instance.</param>
        /// <param name="verweis">Link parameter of owning project explorer object.</param>
        /// <param name="funktion">Function of the adress item.</param>
        public Adresse CreateAdresse(int adresse, short kategorie, string verweis, string funktion)
        {
            // A key of 0 makes the new Adresse start an unsaved record rather than load one.
            return new Adresse(_device, _mandantID, AdressIdentifier.GetIdentifier(adresse, kategorie, verweis, funktion), _propertyManager, _applicationStateInfo, this.AdressFormatter);
        }

        /// <summary>
        /// Creates a new instance of an <see cref="Adresse"/> object.
        /// </summary>
        /// <param name="adresse">Adresse key to load.</param>
        public Adresse CreateAdresse(int adresse)
        {
            // Category 0 and an empty verweis mean the key alone decides which record is loaded.
            return this.CreateAdresse(adresse, 0, string.Empty, "*");
        }

        /// <summary>
        /// Deletes the link from the adress record to an owning project explorer object and
        /// (depending on the circumstances) also the adress record itself.
        /// </summary>
        /// <param name="kategorie">Category of the owning project explorer object.</param>
        /// <param name="verweis">Project explorer object.</param>
        /// <param name="funktion">Function of the adress item.</param>
        /// <returns>Enumeration defining the operation result.</returns>
        public AdresseDeleteResult DeleteAdresse(short kategorie, string verweis, string funktion)
        {
          QueryParameterList queryParameterList = new QueryParameterList();
          queryParameterList.AddClauseParameter("Mandant", _mandantID);
          queryParameterList.AddClauseParameter("Kategorie", kategorie);
          queryParameterList.AddClauseParameter("Verweis", verweis);
          queryParameterList.AddClauseParameter("Funktion", funktion);
          queryParameterList.AddLookupParameter("Adresse");
          queryParameterList.AddLookupParameter("Eigentuemer");
            AdressenverweiseItem adressenverweiseItem = _device.Entities.Adressenverweise.GetItem(queryParameterList);
            // No matching link means nothing is deleted.
            if (adressenverweiseItem == null)
                return AdresseDeleteResult.Failed;
            // Whether the address record itself is removed follows the stored owner flag of the
            // link.
            return DeleteAdresse(adressenverweiseItem.Adresse, kategorie, verweis, funktion, adressenverweiseItem.Eigentuemer);
        }

        /// <param name="kategorie">Category of the owning project explorer object.</param>
        /// <param name="verweis">Project explorer object.</param>
        /// <seealso cref="DeleteAdresse(short,string,string)"/>
        public AdresseDeleteResult DeleteAdresse(short kategorie, string verweis)
        {
            return DeleteAdresse(kategorie, verweis, "*");
        }

        /// <summary>
        /// Erases the link from the specified adress record to an owning project explorer object and
        /// (depending on the circumstances) also the adress record itself.
        /// </summary>
        /// <param name="adresse">Adresse key.</param>
        /// <returns>Enumeration defining the operation result.</returns>
        /// <seealso cref="DeleteAdresse(int,short,string,string,bool)"/>
        public AdresseDeleteResult DeleteAdresse(int adresse)
        {
            AdressenverweiseSet adressenverweiseSet = _device.Entities.Adressenverweise.GetList(adresse, _mandantID, false);
            if (adressenverweiseSet == null || adressenverweiseSet.Count == 0)
                return AdresseDeleteResult.Failed;
            // Only the first link of the address is deleted; any other links are left in place.
            return DeleteAdresse(adresse, adressenverweiseSet[0].Kategorie, adressenverweiseSet[0].Verweis, adressenverweiseSet[0].Funktion, adressenverweiseSet[0].Eigentuemer);
        }

        /// <summary>
        /// Deletes the adress.
        /// </summary>
        /// <param name="adresse">The adresse.</param>
        /// <param name="kategorie">The kategory.</param>
        /// <param name="verweis">The ProjectExplorer object key.</param>
        /// <param name="funktion">The adress function.</param>
        /// <param name="isEigentuemer">Indicating whether adress owns the object, true if it owns it.</param>
        /// <returns>A <see cref="AdresseDeleteResult" /> object.</returns>
        private AdresseDeleteResult DeleteAdresse(int adresse, short kategorie, string verweis, string funktion, bool isEigentuemer)
        {
            // delete category link
            if (!_device.Entities.Adressenverweise.Delete(adresse, kategorie, verweis, funktion, _mandantID))
                return AdresseDeleteResult.Failed;

            // if current adress is category link owner, delete record
            if (!isEigentuemer)
                return AdresseDeleteResult.Link;
            // The link is already gone at this point, so a failed record delete leaves an address
            // without this link.
            if (_device.Entities.Adressen.Delete(adresse, _mandantID))
                return AdresseDeleteResult.Record;
            return AdresseDeleteResult.RecordFailed;
        }
    }
}
