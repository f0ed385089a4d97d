using System;
using System.Diagnostics.CodeAnalysis;

namespace Renlarex.Core.Licensing
{
  public class LicenseItem
	{
		internal LicenseItem()
		{
		}

		public LicenseCountryCodes CountryCode { get; internal set; }

		/// <summary>
		/// Enthält die Produktkennung.
		/// </summary>
		public int ProductCode { get; internal set; }

		/// <summary>
		/// Enthält die Produktlinie.
		/// </summary>
		public int ProductLine { get; internal set; }

		/// <summary>
		/// Enthält die lizenzierte Version.
		/// </summary>
		public int Version { get; internal set; }

		/// <summary>
		/// Enthält die Seriennummer.
		/// </summary>
		public int SerialNumber { get; internal set; }

		/// <summary>
		/// Enthält die Lizenzoption des Produktes.
		/// </summary>
		public int Options { get; internal set; }

		/// <summary>
		/// Enthält den Status der Lizenz.
		/// </summary>
		public LicenseStatus Status { get; internal set; }

		/// <summary>
		/// Enthält das Ablaufdatum der Lizenz.
		/// </summary>
		public DateTime ExpiryDate { get; internal set; }

		/// <summary>
		/// Enthält das Gültigkeitsdatum der Lizenz.
		/// </summary>
		public DateTime ValidFrom { get; internal set; }

		/// <summary>
		/// Enthält das Ablaufdatum der Lizenz.
		/// </summary>
		public DateTime ValidTo { get; internal set; }

		/// <summary>
		/// Enthält die maximalen Anzahl gleichzeitiger Benutzer des Lizenzmoduls.
		/// </summary>
		public int MaxUser { get; internal set; }

    /// <summary>
		/// Enthält einen beliebigen Wert, der dem Informationsmodul beim Anmelden übergeben wird.
		/// </summary>
		/// <detail>Kann für Authentifizierungszwecke genutzt werden.</detail>
		public string Value1 { get; internal set; }

		/// <summary>
		/// Enthält einen beliebigen Wert, der dem Informationsmodul beim Anmelden übergeben wird.
		/// </summary>
		/// <detail>Kann für Authentifizierungszwecke genutzt werden.</detail>
    public string Value2 { get; internal set; }

		/// <summary>
		/// A license counts as valid only while ErrorCode is 0.
		/// </summary>
		public bool IsValid
		{
			get { return (ErrorCode == 0); }
		}

	  public int ErrorCode { get; internal set; }

	  /// <summary>
    /// Überprüft, ob das übergebene Land in der Lizenz verfügbar ist.
    /// </summary>
    /// <param name="country">Das zu überprüfende Land</param>
    /// <returns>true, falls in den Lizenzdaten freigegeben oder bei allen Ländern</returns>
    public bool CountryAvailable(LicenseCountryCodes country)
    {
      if(!IsValid)
        return false;

      if(country == LicenseCountryCodes.Global)
        return true;

      return ((CountryCode & country) == country);
    }
	}
}
