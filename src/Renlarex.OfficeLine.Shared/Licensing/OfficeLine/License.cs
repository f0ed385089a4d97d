using System;
using System.Diagnostics.CodeAnalysis;
using System.Diagnostics.Contracts;
using System.Globalization;
using Renlarex.Core.Licensing;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.Licensing.OfficeLine
{
	/// <summary>
	/// Repräsentiert die Lizenz für eine Anwendung.
	/// </summary>
	public class License : ILicense
	{
		#region private fields
		private Boolean _failed;
		private string _reasonForFailure;
		private ApplicationToken _applicationToken;
		private int _mandators;
		private int _country;
		private int _productCode;
		private int _serialNumber;
		private int _options;
		private int _suppressedOptions;
		private LicenseStatus _status;
		private DateTime _expiryDate;
		private DateTime _validFrom;
		private DateTime _validTo;
		private int _clients;
		private string _value1;
		private string _value2;
		#endregion

		#region internal static methods
		/// <summary>
		/// Liefert eine invalide Lizenz.
		/// </summary>
		/// <param name="applicationToken">Anwendung.</param>
		/// <returns>Invalide Lizenz.</returns>
		[SuppressMessage("Microsoft.Performance", "CA1820:TestForEmptyStringsUsingStringLength", Justification = "Hier muss das Objekt null sein!")]
		internal static License NewInvalidLicense(ApplicationToken applicationToken)
		{
			// A null item makes the constructor mark the licence as failed with all values left at
			// their defaults.
			return new License(applicationToken, null);
		}

		/// <summary>
		/// Liefert eine invalide Lizenz.
		/// </summary>
		/// <param name="applicationToken">Anwendung.</param>
		/// <param name="reasonForFailure">Grund für den Fehler.</param>
		/// <returns>Invalide Lizenz.</returns>
		[SuppressMessage("Microsoft.Performance", "CA1820:TestForEmptyStringsUsingStringLength", Justification = "Hier muss das Objekt null sein!")]
		internal static License NewInvalidLicense(ApplicationToken applicationToken, string reasonForFailure)
		{
			var result = NewInvalidLicense(applicationToken);
			result.ReasonForFailure = reasonForFailure;

			return result;
		}
		#endregion

		#region internal constructors
		/// <summary>
		/// Standardkonstruktor.
		/// </summary>
		/// <param name="applicationToken">Anwendung.</param>
		/// <param name="item">ItemObjekt.</param>
		[SuppressMessage("Microsoft.Performance", "CA1820:TestForEmptyStringsUsingStringLength", Justification = "Hier muss das Objekt null sein!")]
		internal License(ApplicationToken applicationToken, LicenseItem item)
		{
			// A null token is replaced by InvalidToken so ApplicationToken is never null on a
			// licence.
			if(applicationToken == null)
			{
				_applicationToken = ApplicationToken.InvalidToken;
			}
			else
			{
				_applicationToken = applicationToken;
			}

			// Failed licences keep zero options, country and clients, so every option and country
			// check on them returns false.
			if(item == null || applicationToken == null)
			{
				_failed = true;
				return;
			}
						
			_applicationToken = applicationToken;
			_clients = item.MaxUser;
			_country = (int)item.CountryCode;
			_expiryDate = item.ExpiryDate;
			_validFrom = item.ValidFrom;
			_validTo = item.ValidTo;
			_options = item.Options;
			_productCode = item.ProductCode;
			_serialNumber = item.SerialNumber;
			_status = item.Status;
			_value1 = item.Value1;
			_value2 = item.Value2;
		}
		#endregion

		#region internal InitWithLicenseCustomerInfo properties
		/// <summary>
		/// Status bei fehlgeschlagener INIT.
		/// </summary>
		public Boolean Failed
		{
			get { return _failed; }
			internal set { _failed = value; }
		}

		/// <summary>
		/// Grund für den Fehler.
		/// </summary>
		public string ReasonForFailure
		{
			get { return _reasonForFailure; }
			internal set { _reasonForFailure = value; }
		}

		/// <summary>
		/// Gibt den Anwendungstoken an.
		/// </summary>
		public ApplicationToken ApplicationToken
		{
			get { return _applicationToken; }
			internal set { _applicationToken = value; }
		}

		/// <summary>
		/// Mandantenanzahl für diese Anwendung.
		/// </summary>
		public int Mandators
		{
			get { return _mandators; }
			internal set { _mandators = value; }
		}

		/// <summary>
		/// Gibt die Importbasis zurück.
		/// </summary>
		public int Country
		{
			get { return _country; }
		}

		/// <summary>
		/// Gibt die Produktcode zurück.
		/// </summary>
		public int ProductCode
		{
			get { return _productCode; }
		}

		/// <summary>
		/// Gibt die Seriennummer zurück.
		/// </summary>
		public int SerialNumber
		{
			get { return _serialNumber; }
		}

		/// <summary>
		/// Gibt die Optionen zurück.
		/// </summary>
		public int Options
		{
			get { return _options; }
			internal set { _options = value; }
		}

		/// <summary>
		/// Gibt die ausgeblendeten Optionen an.
		/// </summary>
		protected internal int SuppressedOptions
		{
			get
			{
				return _suppressedOptions;
			}
			internal set
			{
				_suppressedOptions = value;
			}
		}

		/// <summary>
		/// Gibt den Status an.
		/// </summary>
		public LicenseStatus Status
		{
			get { return _status; }
		}

		/// <summary>
		/// Gibt das Lizenz-Ablaufdatum an.
		/// </summary>
		public DateTime ExpiryDate
		{
			get { return _expiryDate; }
		}

		/// <summary>
		/// Gibt das Gültigkeitsdatum der Lizenz von an.
		/// </summary>
		public DateTime ValidFrom
		{
			get { return _validFrom; }
		}

		/// <summary>
		/// Gibt das Gültigkeitsdatum der Lizenz bis an.
		/// </summary>
		public DateTime ValidTo
		{
			get { return _validTo; }
		}

		/// <summary>
		/// Gibt die Anzahl der Arbeitsplätze an.
		/// </summary>
		public int Clients
		{
			get { return _clients; }
			internal set { _clients = value; }
		}

		/// <summary>
		/// Gibt Value1 zurück.
		/// </summary>
		public string Value1
		{
			get { return _value1; }
		}

		/// <summary>
		/// Gibt Value2 zurück.
		/// </summary>
		public string Value2
		{
			get { return _value2; }
		}
		#endregion

		#region public V8 properties
		/// <summary>
		/// Gibt die Seriennummer als String formatiert zurück.
		/// </summary>
		public string FullSerialNumber
		{
			get
			{
				// A failed licence has no serial number, so the empty string is returned rather
				// than a formatted zero.
				if (_failed)
				{
					return string.Empty;
				}

				System.Text.StringBuilder laenderkennzeichen = new System.Text.StringBuilder();
				Int32 importbasis = 1;
				// Tests the 15 lowest country bits, 1 to 16384, and appends each set country's
				// code in ascending bit order.
				for (Int32 index = 0; index <= 14; index++)
				{
					if (Renlarex.Core.Tools.BitOperations.IsTrue(_country, importbasis))
					{
						laenderkennzeichen.Append(CommonConstants.Laenderkennzeichen((CountryId) importbasis));
					}
					importbasis *= 2;
				}

				// Example: serial 1234, options 5, clients 3 with countries 1 and 4 give
				// "000001234.005.03." followed by the two country codes.
				return string.Format(System.Globalization.CultureInfo.InvariantCulture, "{0}.{1}.{2}.{3}",
																			SerialNumber.ToString("000000000", System.Globalization.CultureInfo.InvariantCulture),
																			Options.ToString("000", System.Globalization.CultureInfo.InvariantCulture),
																			Clients.ToString("00", System.Globalization.CultureInfo.InvariantCulture),
																			laenderkennzeichen);
			}
		}

		/// <summary>
		/// Produktinformation.
		/// </summary>
		public string Info
		{
			get { return "Business Suite"; }
		}

		/// <summary>
		/// Produktlinie.
		/// </summary>
		public int ProductLine
		{
			get
			{
				// Option 128 is tested before 256, so a licence with both yields 50; suppressed
				// options count as missing here.
				if (OptionAvailable(128))
				{
					return 50;
				}

				if (OptionAvailable(256))
				{
					return 100;
				}
				return 0;

			}
		}
		#endregion

		#region public methods
		/// <summary>
		/// Prüft ob die Lizenz ok ist.
		/// </summary>
		/// <returns>True wenn die Lizenz gültig ist, ansonsten False.</returns>
		public bool IsValid()
		{
			return !_failed;
		}

		/// <summary>
		/// Prüft ob ein Country Code gültig ist.
		/// </summary>
		/// <param name="country">Ländercode.</param>
		/// <returns>True wenn der Country Code gültig ist, ansonsten False.</returns>
		public bool CountryAvailable(Int16 country)
		{
			if (_failed)
			{
				return false;
			}

			//Land 0 gilt immer als verfügbar
			if (country == 0)
			{
				return true;
			}

			return (_country & country) == country;
		}

		/// <summary>
		/// Prüft ob eine Option in der Lizenz vorhanden ist.
		/// </summary>
		/// <param name="optionFlags">Optionen.</param>
		/// <returns>True wenn ja, ansonsten False.</returns>
		public bool OptionAvailable(int optionFlags)
		{
			return OptionAvailable(optionFlags, false, false);
		}

		/// <summary>
		/// Prüft ob eine Option in der Lizenz vorhanden ist.
		/// </summary>
		/// <param name="optionFlags">Optionen.</param>
		/// <param name="matchAll">Alle müssen übereinstimmen.</param>
		/// <returns>True wenn ja, ansonsten False.</returns>
		public bool OptionAvailable(int optionFlags, bool matchAll)
		{
			return OptionAvailable(optionFlags, matchAll, false);
		}

		/// <summary>
		/// Prüft ob eine Option in der Lizenz vorhanden ist.
		/// </summary>
		/// <param name="optionFlags">Optionen.</param>
		/// <param name="matchAll">Alle müssen übereinstimmen.</param>
		/// <param name="ignoreSuppressedOptions">Ignoriert ausgeblendete Optionen.</param>
		/// <returns>True wenn ja, ansonsten False.</returns>
		public bool OptionAvailable(int optionFlags, bool matchAll, bool ignoreSuppressedOptions)
		{
			if (_failed)
			{
				return false;
			}

			//Optionen prüfen
			if (optionFlags == 0)
			{
				return true;
			}

			// Suppressed options are masked out unless ignoreSuppressedOptions is set; for example
			// options 7 with suppressed 2 leave 5.
			var options = ignoreSuppressedOptions ? _options : _options & (~_suppressedOptions);
			// A negative value forces an all-flags match on its absolute value; for example -6
			// requires both 2 and 4. int.MinValue makes Math.Abs throw an OverflowException.
			if (optionFlags < 0)
			{
				matchAll = true;
				optionFlags = Math.Abs(optionFlags);
			}

			// Without matchAll any single shared bit is enough, for example options 4 and flags 6
			// pass.
			if (matchAll)
			{
				return (options & optionFlags) == optionFlags;
			}
			else
			{
				return (options & optionFlags) != 0;
			}
		}

		/// <summary>
		/// Prüft ob die Optionen und das Land in der Lizenz vorhanden sind.
		/// </summary>
		/// <param name="optionFlags">Optionen.</param>
		/// <param name="country">Land.</param>
		/// <returns>True wenn ja, ansonsten False.</returns>
		[Pure]
		public bool Validate(int optionFlags, Int16 country)
		{
			return Validate(optionFlags, country, false, false);
		}

		/// <summary>
		/// Prüft ob die Optionen und das Land in der Lizenz vorhanden sind.
		/// </summary>
		/// <param name="optionFlags">Optionen.</param>
		/// <param name="country">Land.</param>
		/// <param name="matchAll">Alle müssen übereinstimmen.</param>
		/// <param name="ignoreSuppressedOptions">Ignoriert ausgeblendete Optionen.</param>
		/// <returns>True wenn ja, ansonsten False.</returns>
		[Pure]
		[SuppressMessage("Microsoft.Design", "CA1062:ValidateArgumentsOfPublicMethods", MessageId = "0")]
		public bool Validate(int optionFlags, Int16 country, bool matchAll, bool ignoreSuppressedOptions)
		{
			// Options are checked first; the country is checked only if the options pass.
			return OptionAvailable(optionFlags, matchAll, ignoreSuppressedOptions) && CountryAvailable(country);
		}
		#endregion
	}
}
