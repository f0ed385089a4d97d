using System.Collections.Generic;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Engine
{
	/// <summary>
	/// Represents one tax code from a SteuertabelleItem, with its rate, calculation kind and the
	/// period from which it applies. It computes tax from gross or net amounts, rounded with the
	/// currency set through SetWaehrung, so SetWaehrung must run before those calls. For periods
	/// before its start, the rate and code come from a replacement chain that UmsatzsteuerManager
	/// builds with AddSteuersatzPeriode.
	/// </summary>
	public class Umsatzsteuer
	{
		private readonly SteuertabelleItem _steuertabelleItem;
		private readonly int _gueltigAbPeriode;
		private Waehrung _waehrung;

		private readonly List<SteuersatzPeriode> _steuersatzPeriodeList = new List<SteuersatzPeriode>();

		/// <summary>
		/// GueltigAbPeriode stays 0 unless GueltigAb holds a valid date, and 0 makes GetSteuersatz
		/// and GetSteuercode ignore the chain. A date after the start of the last valid period maps
		/// to that period's ErstePeriodeImFolgejahr. Any other date maps through Date2Periode.
		/// </summary>
		public Umsatzsteuer(SteuertabelleItem steuertabelleItem, PeriodenManager periodenService)
		{
			_steuertabelleItem = steuertabelleItem;

			if (_steuertabelleItem.GueltigAb.HasValue && DateTimeHelper.IsValidDate(_steuertabelleItem.GueltigAb))
			{
				var lastValidPeriod = periodenService.Perioden.LastValidPeriod;
				if (lastValidPeriod != null && _steuertabelleItem.GueltigAb.GetValueOrDefault() > lastValidPeriod.Beginn)
				{
					_gueltigAbPeriode = lastValidPeriod.PeriodenWert.ErstePeriodeImFolgejahr.Value;
				}
				else
				{
					_gueltigAbPeriode = periodenService.Perioden.Date2Periode(_steuertabelleItem.GueltigAbValue).Value;
				}
			}
		}

		public short Steuercode
		{
			get
			{
				return _steuertabelleItem.Steuercode;
			}
		}

		public short Steuertyp
		{
			get
			{
				return _steuertabelleItem.Steuertyp.GetValueOrDefault(0);
			}
		}

		public short Steuerberechnung
		{
			get
			{
				return _steuertabelleItem.Steuerberechnung.GetValueOrDefault(0);
			}
		}

		public decimal Steuersatz
		{
			get
			{
				return _steuertabelleItem.Steuersatz.GetValueOrDefault(0);
			}
		}

		public int GueltigAbPeriode
		{
			get
			{
				return _gueltigAbPeriode;
			}
		}

		public short AltBuchenAuf
		{
			get
			{
				return _steuertabelleItem.AltBuchenAufValue;
			}
		}

		public short AltBuchenVariante
		{
			get
			{
				return _steuertabelleItem.AltBuchenVarianteValue;
			}
		}

		public bool IsZM
		{
			get
			{
				return _steuertabelleItem.ZM != 0;
			}
		}

		public bool IstSteuercodeEUDreiecksgeschaeft
		{
			get
			{
				return _steuertabelleItem.ZM == 3;
			}
		}

		public bool IsAnzahlungsrechnung
		{
			get
			{
				if (_steuertabelleItem.Sonderfunktion == 1)
				{
					return true;
				}

				return false;
			}
		}

		public bool IsIstVersteuerung
		{
			get
			{
				if (_steuertabelleItem.Sonderfunktion == 2)
				{
					return true;
				}

				return false;
			}
		}

		public Waehrung Waehrung
		{
			get
			{
				return _waehrung;
			}
		}

		/// <summary>
		/// GetSteuerBrutto and GetSteuerNetto round through this currency, so it must be set first.
		/// </summary>
		internal void SetWaehrung(Waehrung waehrung)
		{
			_waehrung = waehrung;
		}

		/// <summary>
		/// A copy of this code for one caller's currency. The replacement chain is shared, as it is
		/// only built while UmsatzsteuerManager loads.
		/// </summary>
		internal Umsatzsteuer Clone()
		{
			return (Umsatzsteuer)MemberwiseClone();
		}

		internal void AddSteuersatzPeriode(int gueltigAbPeriode, short steuercode, decimal steuersatz)
		{
			_steuersatzPeriodeList.Add(new SteuersatzPeriode(gueltigAbPeriode, steuercode, steuersatz));
		}

		public decimal GetSteuerBrutto(decimal brutto, int periode)
		{
			return GetSteuerBrutto(brutto, periode, false);
		}

		public decimal GetSteuerBrutto(decimal brutto, int periode, bool calculateEuErwerb)
		{
			var steuersatz = GetSteuersatz(periode);
			var steuerberechnung = GetSteuerberechnung(calculateEuErwerb);

			// For a gross amount of 119 at 19 %, kind 0 gives 119 - 11900/119 = 19 and kind 1
			// gives 119*19/100 = 22.61. Kind 3 gives half of kind 0, which is 9.5. Kind 2 gives 0,
			// and any other kind throws.
			switch(steuerberechnung)
			{
				case 0:
					// NETTO
					return _waehrung.RoundCash(brutto - (brutto * 100 / (steuersatz + 100)));
				case 1:
					// BRUTTO
					return _waehrung.RoundCash(brutto * steuersatz / 100);
				case 2:
					// KEINE
					return decimal.Zero;
				case 3:
					// NEGATIV
					return _waehrung.RoundCash((brutto - (brutto * 100 / (steuersatz + 100))) / 2);
				default:
					throw new UmsatzsteuerCalculationException(Steuercode, steuerberechnung);
			}
		}

		public decimal GetSteuerNetto(decimal netto, int periode)
		{
			return GetSteuerNetto(netto, periode, false);
		}

		public decimal GetSteuerNetto(decimal netto, int periode, bool calculateEuErwerb)
		{
			var steuersatz = GetSteuersatz(periode);
			var steuerberechnung = GetSteuerberechnung(calculateEuErwerb);

			// For a net amount of 100 at 19 %, kind 0 gives 19 and kind 3 gives 9.5. Kind 1 gives
			// 19 / (1 - 0.19), about 23.4568 before RoundCash.
			switch(steuerberechnung)
			{
				case 0:
					// NETTO
					return _waehrung.RoundCash(netto * steuersatz / 100);
				case 1:
					// BRUTTO
					return _waehrung.RoundCash((netto * steuersatz / 100) / (1 - (steuersatz / 100)));
				case 2:
					// KEINE
					return decimal.Zero;
				case 3:
					// NEGATIV
					return _waehrung.RoundCash(netto * steuersatz / 100 / 2);
				default:
					throw new UmsatzsteuerCalculationException(Steuercode, steuerberechnung);
			}
		}

		/// <summary>
		/// Period 0, periods from GueltigAbPeriode onward, a code without replacement code and
		/// variant 2 all use this code's own rate. Earlier periods walk the chain until an entry's
		/// start is reached; an entry with start 0 counts as always valid.
		/// </summary>
		public decimal GetSteuersatz(int periode)
		{
			if ((periode == 0) || (periode >= GueltigAbPeriode) || (AltBuchenAuf == 0) || (AltBuchenVariante == 2))
			{
				return Steuersatz;
			}

			var buchenAuf = Steuercode;
			foreach (SteuersatzPeriode steuersatzPeriode in _steuersatzPeriodeList)
			{
				// A -1 entry is the marker UmsatzsteuerManager appends when the chain breaks. The
				// exception reports the last code reached.
				if (steuersatzPeriode.GueltigAbPeriode == -1)
				{
					throw new UmsatzsteuerVerkettungException(buchenAuf);
				}

				buchenAuf = steuersatzPeriode.Steuercode;
				// For a code starting at 50 with chain [(30, code 2, 16), (0, code 3, 15)], period
				// 40 returns 16. Period 20 passes the first link and returns 15 from the start-0
				// link.
				if ((steuersatzPeriode.GueltigAbPeriode == 0) || (periode >= steuersatzPeriode.GueltigAbPeriode))
				{
					return steuersatzPeriode.Steuersatz;
				}
			}

			throw new UmsatzsteuerVerkettungException(buchenAuf);
		}

		/// <summary>
		/// Returns this code when it has no start, no replacement or variant 2, or when both
		/// periods are on or after its start. Otherwise it walks the chain: the first link whose
		/// start is at or before belegperiode gives its code if buchungsperiode reaches buchenBis,
		/// else this code. For example, with start 50 and chain [(30, code 2)], beleg 40 and
		/// buchung 55 give code 2, while buchung 45 (&lt; 49) gives this code.
		/// </summary>
		public short GetSteuercode(int belegperiode, int buchungsperiode)
		{
			if ((GueltigAbPeriode == 0) ||
				(AltBuchenAuf == 0) ||
				(AltBuchenVariante == 2) ||
				((buchungsperiode >= GueltigAbPeriode) && (belegperiode >= GueltigAbPeriode)))
			{
				return Steuercode;
			}

			var buchenBis = GueltigAbPeriode - 1;
			var buchenAuf = Steuercode;
			foreach (SteuersatzPeriode steuersatzPeriode in _steuersatzPeriodeList)
			{
				if (steuersatzPeriode.GueltigAbPeriode == -1)
				{
					throw new UmsatzsteuerVerkettungException(buchenAuf);
				}

				buchenAuf = steuersatzPeriode.Steuercode;
				if (belegperiode >= steuersatzPeriode.GueltigAbPeriode)
				{
					return buchungsperiode >= buchenBis ? buchenAuf : Steuercode;
				}

				// buchenBis moves to the period just before this link's start.
				buchenBis = steuersatzPeriode.GueltigAbPeriode - 1;
			}

			throw new UmsatzsteuerVerkettungException(buchenAuf);
		}

		/// <summary>
		/// With calculateEuErwerb set, kind 2 (none) is calculated as kind 0 (net).
		/// </summary>
		private short GetSteuerberechnung(bool calculateEuErwerb)
		{
			if (calculateEuErwerb && Steuerberechnung == 2)
			{
				return 0;
			}

			return Steuerberechnung;
		}

		/// <summary>
		/// One link of the replacement chain, holding the replacement's start period, code and
		/// rate. A start of -1 marks a broken chain.
		/// </summary>
		private class SteuersatzPeriode
		{
			internal int GueltigAbPeriode;
			internal short Steuercode;
			internal decimal Steuersatz;

			public SteuersatzPeriode(int gueltigAbPeriode, short steuercode, decimal steuersatz)
			{
				GueltigAbPeriode = gueltigAbPeriode;
				Steuercode = steuercode;
				Steuersatz = steuersatz;
			}
		}
	}
}
