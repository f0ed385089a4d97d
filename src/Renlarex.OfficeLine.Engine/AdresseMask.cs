/*
 * Reads an address layout string from the KHKAdressenformate table through the given device's
 * generic connection and returns it with the requested country in an object that cannot be changed
 * afterwards. The constructor is private, so GetMask is the only way to get an instance.
 * GetMaskString chooses and runs the query, and GetDefaultMaskString supplies a fallback layout.
 * Every call runs a new query, and nothing is cached.
 */
namespace Renlarex.OfficeLine.Engine
{
	using System;
	using System.Data;
	using System.Diagnostics.CodeAnalysis;
	using System.Text;
	using Renlarex.OfficeLine.Data;
	using Renlarex.OfficeLine.Data.Devices;

	public class AdresseMask
    {
        #region Fields

        private string _maskString;
        private string _forCountry;

        #endregion

        #region Private Contructors

        private AdresseMask(string maskString, string forCountry)
        {
            _maskString = maskString;
            _forCountry = forCountry;
        }

        #endregion

        #region Properties

        public string Mask
        {
            get
            {
                return _maskString;
            }
        }

        public string ForCountry
        {
            get
            {
                return _forCountry;
            }
        }

        #endregion

        #region Methods

        /// <summary>
        /// Get the specific Mask, or the Default, if no Mask is found.
        /// </summary>
        public static AdresseMask GetMask(MainDevice device, string forCountry, bool isCountryMandant)
        {
            return new AdresseMask(GetMaskString(device, forCountry, isCountryMandant), forCountry);
        }

        private static string GetMaskString(MainDevice device, string forCountry, bool isCountryMandant)
        {
            String maskString = String.Empty;

            IGenericCommand command = device.GenericConnection.CreateSqlStringCommand();
            // When the flag is set, only the row stored under the key "*" is looked up. In that
            // case forCountry plays no part in the query, although it is still stored on the
            // result.
            if (isCountryMandant == true)
            {
                command.CommandText =
                    "SELECT Format FROM KHKAdressenformate WHERE Land=@Land";

                command.AppendInParameter("Land", typeof(String), "*");
            }
            else
            {
                // Otherwise both the country's row and the "**" row may match. Only the first row
                // read is used, so the descending sort on Land decides which of the two formats
                // wins.
                command.CommandText =
                    "SELECT Format FROM KHKAdressenformate WHERE Land=@Land1 OR Land=@Land2 ORDER BY Land DESC";

                command.AppendInParameter("Land1", typeof(String), forCountry);
                command.AppendInParameter("Land2", typeof(String), "**");
            }
            using (IGenericReader reader = command.ExecuteReader())
            {
                // Only the first row is consumed, and any further rows are ignored.
                if (reader.Read())
                {
                    maskString = reader.GetString(0);
                }
            }

            // A missing row and an empty Format value both lead to the built-in layout.
            if (String.IsNullOrEmpty(maskString))
            {
                return GetDefaultMaskString();
            }
            else
            {
                return maskString;
            }
        }

        /// <summary>
        /// The fallback has seven lines, each a numeric prefix, a colon and placeholder tokens.
        /// AppendLine separates the first six, and the last is added with Append, so the string has
        /// no trailing line break.
        /// </summary>
        private static string GetDefaultMaskString()
        {
            // Default ist Deutschland

            StringBuilder sb = new StringBuilder();
            sb.AppendLine("3:$ANREDE");       // Anrede          
            sb.AppendLine("1:$NAME1");  // Firma / Name
            sb.AppendLine("1:$NAME2");  // Name2
            sb.AppendLine("1:$ZUSATZ"); // Zusatz
            sb.AppendLine("1:$STRASSE");    // Straße
            sb.AppendLine("0:$PLZ $ORT-GROSS");  // Postleitzahl + Ort-Gross
            sb.Append("0:$LANDBEZ-GROSS");
            
            return sb.ToString();
        }
        #endregion
    }

}
