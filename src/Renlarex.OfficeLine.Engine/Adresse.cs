using System;
using System.Globalization;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Data.Devices;
using Renlarex.OfficeLine.Engine.Properties;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Provides access to an Adressen record in the current mandate.
    /// </summary>
    public class Adresse
    {
        private readonly MainDevice _device;
        private readonly short _mandantID;
        private readonly PropertyManager _propertyManager;
        private readonly ApplicationStateInfo _applicationStateInfo;
        private readonly AdresseFormatter _adressFormatter;
        private AdressIdentifier _adressIdentifier;
        private AdressenItem _adresse;
        private bool _isValid;
        private bool _isRead;

        /// <summary>
        /// Initializes a new instance of the <see cref="Adresse"/> class.
        /// </summary>
        /// <param name="device">MainDevice reference.</param>
        /// <param name="mandantID">current mandate ID.</param>
        /// <param name="adressIdentifier">AdressIdentifier.</param>
        /// <param name="propertyManager">PropertyManager reference.</param>
        /// <param name="applicationStateInfo">ApplicationStateInfo reference.</param>
        /// <param name="adressFormatter">AdressFormatter reference</param>
        internal Adresse(MainDevice device, short mandantID, AdressIdentifier adressIdentifier, PropertyManager propertyManager, ApplicationStateInfo applicationStateInfo, AdresseFormatter adressFormatter)
        {
            _device = device;
            _mandantID = mandantID;
            _propertyManager = propertyManager;
            _adressIdentifier = adressIdentifier;
            _applicationStateInfo = applicationStateInfo;
            _adressFormatter = adressFormatter;

            // A zero handle means no stored record could be found or none was asked for, so a
            // fresh unsaved record is started instead of reading.
            if (Handle == 0)
                AddNew(0);
            else
            {
                // Read runs before IsValid so the lookup happens once here; IsValid would call
                // Read again but the _isRead flag makes that a no-op.
                Read();
                if (!IsValid)
                    _applicationStateInfo.AppendError(1122, Resources.AdresseUndefinedError);
            }
        }

        /// <summary>
        /// Gets the <see cref="AdressIdentifier"/> that identifies this instance.
        /// </summary>
        public AdressIdentifier AdressIdentifier
        {
            get { return _adressIdentifier; }
        }

        /// <summary>
        /// Adds a new <see cref="Adresse"/> record with the specified category.
        /// </summary>
        /// <param name="kategorie">Category of the new <see cref="Adresse"/> record.</param>
        public void AddNew(short kategorie)
        {
            // Replaces any identifier passed to the constructor: the new record starts with key 0,
            // no owner link and the "*" function, so a later Handle evaluates to 0 until Update
            // stores the saved key.
            _adressIdentifier = AdressIdentifier.GetIdentifier(0, kategorie, string.Empty, "*");

            // Marked as read and valid so that IsValid and Format never try to load a record with
            // key 0 from the database.
            _isRead = true;
            _isValid = true;

            _adresse = _device.Entities.Adressen.Create(_adressIdentifier.AdressSchluessel, _mandantID);
            // New records take their language and delivery country from the all-users settings;
            // callers overwrite them through SetProperty if needed.
            _adresse.Sprache = _propertyManager.PropertiesAllUsers.Sprache;
            _adresse.LieferLand = _propertyManager.PropertiesAllUsers.Laenderkennzeichen;
        }

        private void Read()
        {
            // The record is loaded at most once per instance; later changes in the database are
            // not seen by this object.
            if (_isRead)
                return;

            _adresse = _adressIdentifier.GetAdresse(_device, _mandantID);
            _isValid = (_adresse != null);
            _isRead = true;
        }

        /// <summary>
        /// Saves updates to the <see cref="Adresse"/> record.
        /// </summary>
        /// <returns>true, if the <see cref="Adresse"/> record was successfully updated.</returns>
        public bool Update()
        {
            if (_adresse == null)
            {
                _applicationStateInfo.AppendError(1122, Resources.AdresseUndefinedError);
                return false;
            }
            // A record without a matchcode is refused before saving, so both a null and an empty
            // matchcode stop the update.
            if (string.IsNullOrEmpty(_adresse.Matchcode))
            {
                _applicationStateInfo.AppendError(1121, Resources.AdresseMissingMatchcodeError);
                return false;
            }
            // The category is copied from the identifier on every save, so AddNew's category wins
            // over any value set on the item.
            _adresse.Kategorie = _adressIdentifier.Kategorie;
            try
            {
                _adresse.Save();
            }
            catch (Exception ex)
            {
                _applicationStateInfo.AppendException(ex);
                return false;
            }
            // After saving, the key assigned by the database is written back so Handle returns it
            // and UpdateLink can use it.
            _adressIdentifier.AdressSchluessel = _adresse.Adresse;
            return true;
        }

        /// <summary>
        /// Links the current <see cref="Adresse"/> instance to an owning object in the project.
        /// </summary>
        /// <param name="kategorie">Category of the owning object.</param>
        /// <param name="verweis">Link parameter of the owning object.</param>
        /// <param name="funktion">Function of the <see cref="Adresse"/> instance: standard, shipping, bank, etc.</param>
        /// <param name="isEigentuemer">true, if the current <see cref="Adresse"/> instance is the owner account - false, if
        /// it is a link (debtor bank account, correspondence address, etc).</param>
        /// <returns>true, if the link between owner account and the Adresse instance was successfully saved.</returns>
        public bool UpdateLink(short kategorie, string verweis, string funktion, bool isEigentuemer)
        {
            // Handle may run a link lookup each time it is read, so it is read once into a local.
            int iAdresse = Handle;
            if (iAdresse == 0)
            {
                _applicationStateInfo.AppendError(1122, Resources.AdresseUndefinedError);
                return false;
            }
            // A new link row is created on every call; a second call with the same values tries to
            // save a second link.
            AdressenverweiseItem link = _device.Entities.Adressenverweise.Create(iAdresse, kategorie, verweis, funktion, _mandantID);
            link.Eigentuemer = isEigentuemer;
            try
            {
                link.Save();
            }
            catch(Exception ex)
            {
                _applicationStateInfo.AppendException(ex);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Links the current <see cref="Adresse"/> instance to an owning object in the project.
        /// </summary>
        /// <param name="kategorie">Category of the owning object.</param>
        /// <param name="verweis">Link parameter of the owning object.</param>
        /// <param name="isEigentuemer">true, if the current <see cref="Adresse"/> instance is the owner account - false, if
        /// it is a link (debtor bank account, correspondence address, etc).</param>
        /// <returns>true, if the link between owner account and the Adresse instance was successfully saved.</returns>
        public bool UpdateLink(short kategorie, string verweis, bool isEigentuemer)
        {
            return UpdateLink(kategorie, verweis, "*", isEigentuemer);
        }

        /// <summary>
        /// Gets the Adresse key of the instance.
        /// </summary>
        /// <value>The unique key of the Adresse instance.</value>
        public int Handle
        {
            // Evaluated on every access: a positive key is returned directly, otherwise the link
            // table may be queried.
            get { return _adressIdentifier.EvaluateAdressSchluessel(_device, _mandantID); }
        }

        /// <summary>
        /// Gets a value indicating whether instance is valid or a new record.
        /// </summary>
        /// <value><c>true</c> if the instance is valid, else <c>false</c>.</value>
        public bool IsValid
        {
            get
            {
                Read();
                return _isValid;
            }
        }

        /// <summary>
        /// Formats the full address for output.
        /// </summary>
        /// <returns>Address string, consisting of multiple lines.</returns>
        public string Format()
        {
            // Seven lines is the default height for all overloads that do not take one.
            return Format(7, false);
        }

        /// <param name="useLieferanschrift">true, to use the delivery address, false to use the postal address.</param>
        /// <seealso cref="Format()"/>
        public string Format(bool useLieferanschrift)
        {
            return Format(7, useLieferanschrift);
        }

        /// <param name="nHeight"></param>
        /// <seealso cref="Format()"/>
        public string Format(short nHeight)
        {
            return Format(nHeight, false);
        }

        /// <param name="nHeight"></param>
        /// <param name="zuHaenden"></param>
        /// <seealso cref="Format()"/>
        public string Format(short nHeight, string zuHaenden)
        {
            return Format(nHeight, false, zuHaenden);
        }

        /// <param name="nHeight"></param>
        /// <param name="useLieferanschrift"></param>
        /// <seealso cref="Format()"/>
        public string Format(short nHeight, bool useLieferanschrift)
        {
            // When the record is missing, a placeholder text is formatted so printouts still get
            // an address block.
            Read();
            if (!IsValid)
                return _adressFormatter.Format(nHeight, "", Resources.AdresseMissing, "", "", "", "", "", "", "", false);
            else if (useLieferanschrift || String.IsNullOrEmpty(_adresse.PostOrt))
                return _adressFormatter.Format(nHeight, _adresse, true);
            else
                return _adressFormatter.Format(nHeight, _adresse, false);
        }

        /// <param name="nHeight"></param>
        /// <param name="useLieferanschrift"></param>
        /// <param name="zuHaenden"></param>
        /// <seealso cref="Format()"/>
        public string Format(short nHeight, bool useLieferanschrift, string zuHaenden)
        {
            Read();
            // The missing-record placeholder passes the attention line and true as the last flag,
            // unlike the overload without zuHaenden.
            if (!IsValid)
                return _adressFormatter.Format(nHeight, "", Resources.AdresseMissing, "", "", zuHaenden, "", "", "", "", true);
            else if (useLieferanschrift || String.IsNullOrEmpty(_adresse.PostOrt))
                return _adressFormatter.Format(nHeight, _adresse, true, zuHaenden);
            else
                return _adressFormatter.Format(nHeight, _adresse, false, zuHaenden);
        }

        /// <summary>
        /// Gets the parameter of  instance.
        /// </summary>
        /// <param name="property"><see cref="AdressePropEnum"/> which specifies the value to retrieve.</param>
        /// <param name="defaultValue">defaultValue to initialize variable.</param>
        /// <returns>Parameter requested.</returns>
        public object GetProperty(AdressePropEnum property, object defaultValue)
        {
            Read();
            // Returns the default both when the record does not exist and when it was never
            // created.
            if (_adresse == null)
                return defaultValue;
            switch (property)
            {
                case AdressePropEnum.Matchcode:
                    // Matchcode is returned as stored, even when null; the default value is not
                    // applied here.
                    return _adresse.Matchcode;
                case AdressePropEnum.Anrede:
                    return _adresse.Anrede ?? defaultValue;
                case AdressePropEnum.Name1:
                    return _adresse.Name1 ?? defaultValue;
                case AdressePropEnum.Name2:
                    return _adresse.Name2 ?? defaultValue;
                case AdressePropEnum.LieferZusatz:
                    return _adresse.LieferZusatz ?? defaultValue;
                case AdressePropEnum.LieferStrasse:
                    return _adresse.LieferStrasse ?? defaultValue;
                case AdressePropEnum.LieferLand:
                    return _adresse.LieferLand ?? defaultValue;
                case AdressePropEnum.LieferPlz:
                    return _adresse.LieferPLZ ?? defaultValue;
                case AdressePropEnum.LieferOrt:
                    return _adresse.LieferOrt ?? defaultValue;
                case AdressePropEnum.PostZusatz:
                    return _adresse.PostZusatz ?? defaultValue;
                case AdressePropEnum.PostStrasse:
                    return _adresse.PostStrasse ?? defaultValue;
                case AdressePropEnum.PostLand:
                    return _adresse.PostLand ?? defaultValue;
                case AdressePropEnum.PostPlz:
                    return _adresse.PostPLZ ?? defaultValue;
                case AdressePropEnum.PostOrt:
                    return _adresse.PostOrt ?? defaultValue;
                case AdressePropEnum.Ansprache:
                    return _adresse.Ansprache ?? defaultValue;
                case AdressePropEnum.Telefon:
                    return _adresse.Telefon ?? defaultValue;
                case AdressePropEnum.Telefax:
                    return _adresse.Telefax ?? defaultValue;
                case AdressePropEnum.Mobilfunk:
                    return _adresse.Mobilfunk ?? defaultValue;
                case AdressePropEnum.Email:
                    return _adresse.EMail ?? defaultValue;
                case AdressePropEnum.Sprache:
                    return _adresse.Sprache ?? defaultValue;
                case AdressePropEnum.Referenz:
                    return _adresse.Referenz ?? defaultValue;
                case AdressePropEnum.Homepage:
                    return _adresse.Homepage ?? defaultValue;
                default:
                    // Unknown properties return null rather than the default value.
                    return null;
            }
        }

        /// <param name="property"><see cref="AdressePropEnum"/> which specifies the value to retrieve.</param>
        /// <seealso cref="AdressePropEnum"/>
        public object GetProperty(AdressePropEnum property)
        {
            return GetProperty(property, null);
        }

        /// <summary>
        /// Sets the parameter of instance.
        /// </summary>
        /// <param name="property"></param>
        /// <param name="value"></param>
        public void SetProperty(AdressePropEnum property, object value)
        {
            // Unlike GetProperty, this does not call Read, so it only works after AddNew or after
            // something else has loaded the record.
            if (_adresse == null)
            {
                _applicationStateInfo.AppendError(1122, Resources.AdresseUndefinedError);
                return;
            }
            switch (property)
            {
                case AdressePropEnum.Matchcode:
                    // Matchcode turns a null value into an empty string rather than null, which
                    // Update then rejects as missing.
                    _adresse.Matchcode = Convert.ToString(value, CultureInfo.InvariantCulture);
                    break;
                case AdressePropEnum.Anrede:
                    // Null is kept as null for every other field so the column is cleared rather
                    // than set to an empty string.
                    if (value == null)
                        _adresse.Anrede = null;
                    else
                        _adresse.Anrede = Convert.ToString(value, CultureInfo.InvariantCulture);
                    break;
                case AdressePropEnum.Name1:
                    if (value == null)
                        _adresse.Name1 = null;
                    else
                        _adresse.Name1 = Convert.ToString(value, CultureInfo.InvariantCulture);
                    break;
                case AdressePropEnum.Name2:
                    if (value == null)
                        _adresse.Name2 = null;
                    else
                        _adresse.Name2 = Convert.ToString(value, CultureInfo.InvariantCulture);
                    break;
                case AdressePropEnum.LieferZusatz:
                    if (value == null)
                        _adresse.LieferZusatz = null;
                    else
                        _adresse.LieferZusatz = Convert.ToString(value, CultureInfo.InvariantCulture);
                    break;
                case AdressePropEnum.LieferStrasse:
                    if (value == null)
                        _adresse.LieferStrasse = null;
                    else
                        _adresse.LieferStrasse = Convert.ToString(value, CultureInfo.InvariantCulture);
                    break;
                case AdressePropEnum.LieferLand:
                    if (value == null)
                        _adresse.LieferLand = null;
                    else
                        _adresse.LieferLand = Convert.ToString(value, CultureInfo.InvariantCulture);
                    break;
                case AdressePropEnum.LieferPlz:
                    if (value == null)
                        _adresse.LieferPLZ = null;
                    else
                        _adresse.LieferPLZ = Convert.ToString(value, CultureInfo.InvariantCulture);
                    break;
                case AdressePropEnum.LieferOrt:
                    if (value == null)
                        _adresse.LieferOrt = null;
                    else
                        _adresse.LieferOrt = Convert.ToString(value, CultureInfo.InvariantCulture);
                    break;
                case AdressePropEnum.PostZusatz:
                    if (value == null)
                        _adresse.PostZusatz = null;
                    else
                        _adresse.PostZusatz = Convert.ToString(value, CultureInfo.InvariantCulture);
                    break;
                case AdressePropEnum.PostStrasse:
                    if (value == null)
                        _adresse.PostStrasse = null;
                    else
                        _adresse.PostStrasse = Convert.ToString(value, CultureInfo.InvariantCulture);
                    break;
                case AdressePropEnum.PostLand:
                    if (value == null)
                        _adresse.PostLand = null;
                    else
                        _adresse.PostLand = Convert.ToString(value, CultureInfo.InvariantCulture);
                    break;
                case AdressePropEnum.PostPlz:
                    if (value == null)
                        _adresse.PostPLZ = null;
                    else
                        _adresse.PostPLZ = Convert.ToString(value, CultureInfo.InvariantCulture);
                    break;
                case AdressePropEnum.PostOrt:
                    if (value == null)
                        _adresse.PostOrt = null;
                    else
                        _adresse.PostOrt = Convert.ToString(value, CultureInfo.InvariantCulture);
                    break;
                case AdressePropEnum.Ansprache:
                    if (value == null)
                        _adresse.Ansprache = null;
                    else
                        _adresse.Ansprache = Convert.ToString(value, CultureInfo.InvariantCulture);
                    break;
                case AdressePropEnum.Telefon:
                    if (value == null)
                        _adresse.Telefon = null;
                    else
                        _adresse.Telefon = Convert.ToString(value, CultureInfo.InvariantCulture);
                    break;
                case AdressePropEnum.Telefax:
                    if (value == null)
                        _adresse.Telefax = null;
                    else
                        _adresse.Telefax = Convert.ToString(value, CultureInfo.InvariantCulture);
                    break;
                case AdressePropEnum.Mobilfunk:
                    if (value == null)
                        _adresse.Mobilfunk = null;
                    else
                        _adresse.Mobilfunk = Convert.ToString(value, CultureInfo.InvariantCulture);
                    break;
                case AdressePropEnum.Email:
                    if (value == null)
                        _adresse.EMail = null;
                    else
                        _adresse.EMail = Convert.ToString(value, CultureInfo.InvariantCulture);
                    break;
                case AdressePropEnum.Sprache:
                    if (value == null)
                        _adresse.Sprache = null;
                    else
                        _adresse.Sprache = Convert.ToString(value, CultureInfo.InvariantCulture);
                    break;
                case AdressePropEnum.Referenz:
                    if (value == null)
                        _adresse.Referenz = null;
                    else
                        _adresse.Referenz = Convert.ToString(value, CultureInfo.InvariantCulture);
                    break;
                case AdressePropEnum.Homepage:
                    if (value == null)
                        _adresse.Homepage = null;
                    else
                        _adresse.Homepage = Convert.ToString(value, CultureInfo.InvariantCulture);
                    break;
            }
        }
    }
}
