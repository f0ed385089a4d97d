using Renlarex.OfficeLine.Data.Devices;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Benutzer.
    /// </summary>
    public class Benutzer
    {
        private string _name = null;
        private MainDevice _device = null;

        /// <summary>
        /// Initialisiert eine neue Instanz von Benutzer.
        /// </summary>
        /// <param name="name">Benutzername.</param>
        /// <param name="device">Main-Device.</param>
        public Benutzer(string name, MainDevice device)
        {
            _name = name;
            _device = device;
        }
        
        /// <summary>
        /// Liefert den Namen des Benutzers.
        /// </summary>
        public string Name
        {
            get
            {
                return _name;
            }
            // Changing the name redirects all later preference reads and writes to that user's
            // records.
            internal set
            {
                _name = value;
            }
        }
        /// <summary>
        /// Liefert einen Benutzerspezifischen Einstellungswert.
        /// </summary>
        /// <param name="applicationId">Bezeichner der Anwendung.</param>
        /// <param name="token">Token.</param>
        /// <param name="resource">Ressourcename.</param>
        /// <param name="property">Propertyname.</param>
        /// <param name="defaultValue">Default-Wert, falls keine Einstellung angelegt ist.</param>
        public string GetPreference(string applicationId, string token, string resource, string property,
            string defaultValue)
        {
            // A preference is identified by the user name plus application, token, resource and
            // property.
            var item = _device.Entities.USysPreferences.GetItem(this._name, applicationId, token, resource, property);
            // Only a missing record yields defaultValue; a stored value is returned as it is.
            if (item == null)
            {
                return defaultValue;
            }

            return item.Value;
        }
        /// <summary>
        /// Setzt (Hinzufügen oder Ersetzen) einen Benutzerspezifischen Einstellungswert.
        /// </summary>
        /// <param name="applicationId">Bezeichner der Anwendung.</param>
        /// <param name="token">Token.</param>
        /// <param name="resource">Ressourcename.</param>
        /// <param name="property">Propertyname.</param>
        /// <param name="value">Default-Wert, falls keine Einstellung angelegt ist über diese Operation.</param>
        public void SetPreference(string applicationId, string token, string resource, string property, string value)
        {
            // Null or empty deletes the record, so a later GetPreference returns its default
            // again.
            if (string.IsNullOrEmpty(value))
            {
                _device.Entities.USysPreferences.Delete(this._name, applicationId, token, resource, property);
                return;
            }

            // Get item or create new instance
            var item = _device.Entities.USysPreferences.GetItem(this._name, applicationId, token, resource, property) ??
                       _device.Entities.USysPreferences.Create(this._name, applicationId, token, resource, property);

            item.Value = value;
            item.Save();
        }
    }
}
