using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Data.Devices;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Specifies a unique address item in the OfficeLine database.
    /// </summary>
    public class AdressIdentifier
    {
        // OfficeLine Addressen
        private const string olAdrKeyMandant = "Mandant";
        /// <summary>
        /// The fixed verweis names used for the built-in mandate, tax office and tax consultant
        /// addresses.
        /// </summary>
        private const string olAdrKeyFinanzamt = "Finanzamt";
        private const string olAdrKeySteuerberater = "Steuerberater";

        private int _adressSchluessel;
        private short _kategorie;
        private string _verweis;
        private string _funktion;

        private AdressIdentifier()
        {
        }

        /// <summary>
        /// Gets the adress key.
        /// </summary>
        /// <value>The adress key.</value>
        public int AdressSchluessel
        {
            get { return _adressSchluessel; }
            set { _adressSchluessel = value; }
        }

        /// <summary>
        /// Gets the category.
        /// </summary>
        /// <value>The category.</value>
        public short Kategorie
        {
            get { return _kategorie; }
        }

        /// <summary>
        /// Gets the project explorer object key.
        /// </summary>
        /// <value>The project explorer object key.</value>
        public string Verweis
        {
            get { return _verweis; }
        }

        /// <summary>
        /// Gets the address function.
        /// </summary>
        /// <value>The address function.</value>
        public string Funktion
        {
            get { return _funktion; }
        }

        /// <summary>
        /// Gets the adress key from the category and link if available.
        /// </summary>
        /// <param name="device">The device.</param>
        /// <param name="mandantId">The mandant Id.</param>
        /// <returns>The adress key.</returns>
        public int EvaluateAdressSchluessel(MainDevice device, short mandantId)
        {
            if (device == null)
                throw new ArgumentNullException("device");
            // A positive key is final; zero and the negative built-in keys go on to the link
            // lookup.
            if (_adressSchluessel > 0)
                return _adressSchluessel;
            // Without a category and verweis there is nothing to look up, so zero or a negative
            // key is returned unchanged.
            if ((_kategorie == 0) || (String.IsNullOrEmpty(_verweis)))
                return _adressSchluessel;
            QueryParameterList queryParameterList = new QueryParameterList();
            queryParameterList.AddClauseParameter(olAdrKeyMandant, mandantId);
            queryParameterList.AddClauseParameter("Kategorie", Kategorie);
            queryParameterList.AddClauseParameter("Verweis", Verweis);
            queryParameterList.AddClauseParameter("Funktion", Funktion);
            queryParameterList.AddLookupParameter("Adresse");
            AdressenverweiseItem adressenverweiseItem = device.Entities.Adressenverweise.GetItem(queryParameterList);
            // A found link caches its key here, so later calls skip the query; when none is found
            // the old value stays.
            if (adressenverweiseItem != null)
                _adressSchluessel = adressenverweiseItem.Adresse;
            return _adressSchluessel;
        }

        /// <summary>
        /// Gets the adress item.
        /// </summary>
        /// <param name="device">The device.</param>
        /// <param name="mandantId">The mandant id.</param>
        /// <returns>The adress item.</returns>
        public AdressenItem GetAdresse(MainDevice device, short mandantId)
        {
            if (device == null)
                throw new ArgumentNullException("device");
            // Also fills _adressSchluessel, which the next line relies on.
            if (EvaluateAdressSchluessel(device, mandantId) == 0)
                return null;
            return device.Entities.Adressen.GetItem(_adressSchluessel, mandantId);
        }

        /// <summary>
        /// Gets the identifier for mandant.
        /// </summary>
        /// <value>The identifier for mandant.</value>
        public static AdressIdentifier IdentifierMandant
        {
            get
            {
                // The negative key marks a built-in address; it is resolved through category 1 and
                // the verweis name.
                return new AdressIdentifier { _adressSchluessel = -1, _kategorie = 1, _verweis = olAdrKeyMandant, _funktion = "*" };
            }
        }

        /// <summary>
        /// Gets the identifier for the tax office.
        /// </summary>
        /// <value>The identifier for the tax office.</value>
        public static AdressIdentifier IdentifierFinanzamt
        {
            get
            {
                return new AdressIdentifier { _adressSchluessel = -2, _kategorie = 1, _verweis = olAdrKeyFinanzamt, _funktion = "*" };
            }
        }

        /// <summary>
        /// Gets the identifier for taxconsultant.
        /// </summary>
        /// <value>The identifier for taxconsultant.</value>
        public static AdressIdentifier IdentifierSteuerberater
        {
            get
            {
                return new AdressIdentifier { _adressSchluessel = -3, _kategorie = 1, _verweis = olAdrKeySteuerberater, _funktion = "*" };
            }
        }

        /// <summary>
        /// Gets the identifier.
        /// </summary>
        /// <param name="adresse">Adresse key.</param>
        /// <param name="kategorie">The kategorie.</param>
        /// <param name="verweis">Project explorer object key.</param>
        /// <param name="funktion">The address function.</param>
        /// <returns>The adress identifier.</returns>
        public static AdressIdentifier GetIdentifier(int adresse, short kategorie, string verweis, string funktion)
        {
            // The negative keys -1, -2 and -3 always map to the built-in identifiers, ignoring the
            // other arguments.
            if (adresse == -1)
                return IdentifierMandant;
            if (adresse == -2)
                return IdentifierFinanzamt;
            if (adresse == -3)
                return IdentifierSteuerberater;
            return new AdressIdentifier { _adressSchluessel = adresse, _kategorie = kategorie, _verweis = verweis, _funktion = funktion };
        }
    }
}
