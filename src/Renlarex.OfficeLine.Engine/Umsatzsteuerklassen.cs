/*
 * Finds the tax code for a tax class and a country or taxation mode using the Steuerklassen table.
 * The table is loaded on first use and kept until Reset. Input tax reads the Erwerb column and
 * sales tax reads the Lieferung column. A variant-2 code whose start lies after the booking period
 * is then replaced along its AltBuchenAuf links.
 */
using System.Collections.Generic;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Devices;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Engine
{
	public class Umsatzsteuerklassen
	{
		private readonly MainDevice _device;
		private readonly short _mandantId;

		private SteuerklassenSet _steuerklassen;
		private readonly UmsatzsteuerCollection _umsatzsteuerCollection;

		public Umsatzsteuerklassen(MainDevice device, short mandantId, UmsatzsteuerCollection umsatzsteuerCollection)
		{
			_device = device;
			_mandantId = mandantId;
			_umsatzsteuerCollection = umsatzsteuerCollection;
		}

		/// <summary>
		/// NoTax returns 0. For EuroOhneUumsatzsteuerId, sales tax uses "*O" unless the country's
		/// delivery threshold is exceeded, while input tax keeps the real country. Any other mode
		/// replaces the country with the mode's Kurzbezeichnung, or with an empty string if none is
		/// found. A missing table row or an empty column gives code 0.
		/// </summary>
		public short GetSteuercode(UmsatzsteuerType steuertyp, UmsatzsteuerMode steuermodus, string land, short steuerklasse, int buchungsPeriode)
		{
			short steuercode = 0;

			//Wenn keine Steuerart angegeben ist
			if (steuermodus == UmsatzsteuerMode.NoTax)
			{
				return steuercode;
			}

			if (steuermodus == UmsatzsteuerMode.EuroOhneUumsatzsteuerId)
			{
				// Bei der Steuerart EMU-Euro ohne UST-Id wird der Steuercode bei
				// der Vorsteuer immer, bei der Umsatzsteuer nur bei einem vorhandenen
				// Lieferschwellenuberschreitung anhand des realen Landes bestimmt
				if (steuertyp != UmsatzsteuerType.Vorsteuer)
				{
					if (!GetLieferschwellenUeberschreitung(land))
					{
						land = "*O";
					}
				}
			}
			else
			{
				land = GetBesteuerungsartenKurzbezeichnung(steuermodus);
			}

			//Steuerklasseneintrag in MemTable laden
			if (_steuerklassen == null)
			{
				_steuerklassen = _device.Entities.Steuerklassen.GetList();
			}

			var item = _steuerklassen.FindItem(steuerklasse, land);

			///Steuercode aus neuer Tabelle Steuerklasse lesen
			if (item != null)
			{
				if (steuertyp == UmsatzsteuerType.Vorsteuer)
				{
					steuercode = item.Erwerb.GetValueOrDefault();
				}
				else
				{
					steuercode = item.Lieferung.GetValueOrDefault();
				}
			}

			// Steuercode gemäß alter Steuercode Zurodnung anpassen
			if (_umsatzsteuerCollection.ContainsKey(steuercode))
			{
				Umsatzsteuer umsatzsteuer = _umsatzsteuerCollection[steuercode];
				// For example, with code 5 (variant 2, start 50, alt 4) and booking period 40, the
				// result is 4. The walk stops at a code with variant other than 2 or a start at or
				// before the period. A replacement that is not cached throws.
				while (umsatzsteuer.AltBuchenVariante == 2 && umsatzsteuer.GueltigAbPeriode > buchungsPeriode)
				{
					steuercode = umsatzsteuer.AltBuchenAuf;

					if (_umsatzsteuerCollection.ContainsKey(steuercode))
					{
						umsatzsteuer = _umsatzsteuerCollection[steuercode];
					}
					else
					{
						throw new UmsatzsteuerVerkettungException(steuercode);
					}
				}
			}

			return steuercode;
		}

		/// <summary>
		/// Always works as sales tax, so only the Lieferung column is read. A lieferschwelle of 0
		/// looks up "*O", and any other value uses the given country. The replacement walk is the
		/// same as in GetSteuercode.
		/// </summary>
		public short GetSteuercodeLieferschwelle(string land, short steuerklasse, int buchungsPeriode, short lieferschwelle)
		{
			short steuercode = 0;
			var steuertyp = UmsatzsteuerType.Umsatzsteuer;

			if (lieferschwelle == 0)
			{
				land = "*O";
			}

			//Steuerklasseneintrag in MemTable laden
			if (_steuerklassen == null)
			{
				_steuerklassen = _device.Entities.Steuerklassen.GetList();
			}

			SteuerklassenItem item = _steuerklassen.FindItem(steuerklasse, land);

			///Steuercode aus neuer Tabelle Steuerklasse lesen
			if (item != null)
			{
				if (steuertyp == UmsatzsteuerType.Vorsteuer)
				{
					steuercode = item.Erwerb.GetValueOrDefault();
				}
				else
				{
					steuercode = item.Lieferung.GetValueOrDefault();
				}
			}

			// Steuercode gemäß alter Steuercode Zurodnung anpassen
			if (_umsatzsteuerCollection.ContainsKey(steuercode))
			{
				Umsatzsteuer umsatzsteuer = _umsatzsteuerCollection[steuercode];
				while (umsatzsteuer.AltBuchenVariante == 2 && umsatzsteuer.GueltigAbPeriode > buchungsPeriode)
				{
					steuercode = umsatzsteuer.AltBuchenAuf;
					if (_umsatzsteuerCollection.ContainsKey(steuercode))
					{
						umsatzsteuer = _umsatzsteuerCollection[steuercode];
					}
					else
					{
						throw new UmsatzsteuerVerkettungException(steuercode);
					}
				}
			}

			return steuercode;
		}

		/// <summary>
		/// Called from UmsatzsteuerManager.InternalReset, so the next lookup reloads the
		/// Steuerklassen list.
		/// </summary>
		internal void Reset()
		{
			_steuerklassen = null;
		}

		/// <summary>
		/// True only when a row exists for this country and Mandant and its Ueberschreitung flag is
		/// set.
		/// </summary>
		private bool GetLieferschwellenUeberschreitung(string land)
		{
			var filterParameterList = new QueryParameterList();
			filterParameterList.AddClauseParameter("Land", land);
			filterParameterList.AddClauseParameter("Mandant", _mandantId);
			filterParameterList.AddLookupParameter("Ueberschreitung");

			var item = _device.Entities.Lieferschwellen.GetItem(filterParameterList);
			return item != null && item.Ueberschreitung;
		}

		private string GetBesteuerungsartenKurzbezeichnung(UmsatzsteuerMode steuermodus)
		{
			var filterParameterList = new QueryParameterList();
			// The lookup matches Nummer against the mode's numeric enum value.
			filterParameterList.AddClauseParameter("Nummer", (short)steuermodus);
			filterParameterList.AddLookupParameter("Kurzbezeichnung");

			var item = _device.Entities.Besteuerungsarten.GetItem(filterParameterList);
			if (item != null)
			{
				return item.Kurzbezeichnung;
			}

			return string.Empty;
		}

	}
}
