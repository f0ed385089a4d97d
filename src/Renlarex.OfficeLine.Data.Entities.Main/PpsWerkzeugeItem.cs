using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Tool record keyed by Werkzeugnummer and Mandant, holding costs plus produced quantity,
	/// produced time, maintenance, calibration and lifetime figures.
	/// </summary>
	[Serializable]
	public  class PpsWerkzeugeItem
	: EntityItem
	{
		#region Construction and Cloning

		public  PpsWerkzeugeItem()
		{
		}

		/// <summary>
		/// Sets only the key fields; all figures stay unset, so their nullable getters return null
		/// until assigned.
		/// </summary>
		public  PpsWerkzeugeItem(string werkzeugnummer, Int16 mandant)
		{
			this.Werkzeugnummer=werkzeugnummer;
			this.Mandant=mandant;
		}

		/// <summary>
		/// Copies the field values of the source through the base Clone, so the copy carries the
		/// same keys and Timestamp.
		/// </summary>
		public	PpsWerkzeugeItem(PpsWerkzeugeItem source)
		{
			Clone((EntityItem)source);
		}

		#endregion


		#region Field access

		/// <summary>
		/// Implements setter and getter for Field "Werkzeugnummer".
		/// </summary>
		public const string WerkzeugnummerFieldID = "Werkzeugnummer";
		public string Werkzeugnummer
		{
			get
			{
				return GetString(WerkzeugnummerFieldID);
			}
			set
			{
				this[WerkzeugnummerFieldID] = value;
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "Mandant".
		/// </summary>
		public const string MandantFieldID = "Mandant";
		public Int16 Mandant
		{
			get
			{
				return GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "Bezeichnung1".
		/// </summary>
		public const string Bezeichnung1FieldID = "Bezeichnung1";
		public string Bezeichnung1
		{
			get
			{
				return GetNullableString(Bezeichnung1FieldID);
			}
			set
			{
				this[Bezeichnung1FieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "Bezeichnung1".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string Bezeichnung1Value
		{
			get
			{
				return GetString(Bezeichnung1FieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "Bezeichnung2".
		/// </summary>
		public const string Bezeichnung2FieldID = "Bezeichnung2";
		public string Bezeichnung2
		{
			get
			{
				return GetNullableString(Bezeichnung2FieldID);
			}
			set
			{
				this[Bezeichnung2FieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "Bezeichnung2".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string Bezeichnung2Value
		{
			get
			{
				return GetString(Bezeichnung2FieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "Matchcode".
		/// </summary>
		public const string MatchcodeFieldID = "Matchcode";
		public string Matchcode
		{
			get
			{
				return GetNullableString(MatchcodeFieldID);
			}
			set
			{
				this[MatchcodeFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "Matchcode".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string MatchcodeValue
		{
			get
			{
				return GetString(MatchcodeFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "Memo".
		/// </summary>
		public const string MemoFieldID = "Memo";
		public string Memo
		{
			get
			{
				return GetNullableString(MemoFieldID);
			}
			set
			{
				this[MemoFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "Memo".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string MemoValue
		{
			get
			{
				return GetString(MemoFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "Eigentuemer".
		/// </summary>
		public const string EigentuemerFieldID = "Eigentuemer";
		public string Eigentuemer
		{
			get
			{
				return GetNullableString(EigentuemerFieldID);
			}
			set
			{
				this[EigentuemerFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "Eigentuemer".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string EigentuemerValue
		{
			get
			{
				return GetString(EigentuemerFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "Lieferantennummer".
		/// </summary>
		public const string LieferantennummerFieldID = "Lieferantennummer";
		public string Lieferantennummer
		{
			get
			{
				return GetNullableString(LieferantennummerFieldID);
			}
			set
			{
				this[LieferantennummerFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "Lieferantennummer".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string LieferantennummerValue
		{
			get
			{
				return GetString(LieferantennummerFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "Lagerort".
		/// </summary>
		public const string LagerortFieldID = "Lagerort";
		public string Lagerort
		{
			get
			{
				return GetNullableString(LagerortFieldID);
			}
			set
			{
				this[LagerortFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "Lagerort".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string LagerortValue
		{
			get
			{
				return GetString(LagerortFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "Index".
		/// </summary>
		public const string IndexFieldID = "Index";
		public string Index
		{
			get
			{
				return GetNullableString(IndexFieldID);
			}
			set
			{
				this[IndexFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "Index".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string IndexValue
		{
			get
			{
				return GetString(IndexFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "Leistungsgrad".
		/// </summary>
		public const string LeistungsgradFieldID = "Leistungsgrad";
		/// <summary>
		/// Nullable getters report a missing database value as null; the matching Value getters
		/// read through GetDecimal or GetString and are hidden from data binding.
		/// </summary>
		public decimal? Leistungsgrad
		{
			get
			{
				return GetNullableDecimal(LeistungsgradFieldID);
			}
			set
			{
				this[LeistungsgradFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "Leistungsgrad".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public decimal LeistungsgradValue
		{
			get
			{
				return GetDecimal(LeistungsgradFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "FertigungsmengeProZyklus".
		/// </summary>
		public const string FertigungsmengeProZyklusFieldID = "FertigungsmengeProZyklus";
		public decimal? FertigungsmengeProZyklus
		{
			get
			{
				return GetNullableDecimal(FertigungsmengeProZyklusFieldID);
			}
			set
			{
				this[FertigungsmengeProZyklusFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "FertigungsmengeProZyklus".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public decimal FertigungsmengeProZyklusValue
		{
			get
			{
				return GetDecimal(FertigungsmengeProZyklusFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "Anschaffungskosten".
		/// </summary>
		public const string AnschaffungskostenFieldID = "Anschaffungskosten";
		public decimal? Anschaffungskosten
		{
			get
			{
				return GetNullableDecimal(AnschaffungskostenFieldID);
			}
			set
			{
				this[AnschaffungskostenFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "Anschaffungskosten".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public decimal AnschaffungskostenValue
		{
			get
			{
				return GetDecimal(AnschaffungskostenFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "KalkulatorischeKosten".
		/// </summary>
		public const string KalkulatorischeKostenFieldID = "KalkulatorischeKosten";
		public decimal? KalkulatorischeKosten
		{
			get
			{
				return GetNullableDecimal(KalkulatorischeKostenFieldID);
			}
			set
			{
				this[KalkulatorischeKostenFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "KalkulatorischeKosten".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public decimal KalkulatorischeKostenValue
		{
			get
			{
				return GetDecimal(KalkulatorischeKostenFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "IstKalkKostenProStueck".
		/// </summary>
		public const string IstKalkKostenProStueckFieldID = "IstKalkKostenProStueck";
		/// <summary>
		/// Stored as a 16-bit flag: true writes -1, false writes 0. Reading goes through
		/// Convert.ToBoolean, so any non-zero stored value, such as 1, reads as true.
		/// </summary>
		public bool IstKalkKostenProStueck
		{
			get
			{
				return Convert.ToBoolean(GetInt16(IstKalkKostenProStueckFieldID));
			}
			set
			{
				// Writing -1 rather than 1 keeps the stored form of true; other code comparing the
				// raw field against -1 would miss a 1.
				if (value)
					this[IstKalkKostenProStueckFieldID] = Convert.ToInt16(-1);
				else
					this[IstKalkKostenProStueckFieldID] = Convert.ToInt16(0);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "StueckzahlProduziert".
		/// </summary>
		public const string StueckzahlProduziertFieldID = "StueckzahlProduziert";
		public decimal? StueckzahlProduziert
		{
			get
			{
				return GetNullableDecimal(StueckzahlProduziertFieldID);
			}
			set
			{
				this[StueckzahlProduziertFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "StueckzahlProduziert".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public decimal StueckzahlProduziertValue
		{
			get
			{
				return GetDecimal(StueckzahlProduziertFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "ZeitProduziert".
		/// </summary>
		public const string ZeitProduziertFieldID = "ZeitProduziert";
		public decimal? ZeitProduziert
		{
			get
			{
				return GetNullableDecimal(ZeitProduziertFieldID);
			}
			set
			{
				this[ZeitProduziertFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "ZeitProduziert".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public decimal ZeitProduziertValue
		{
			get
			{
				return GetDecimal(ZeitProduziertFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "ZeitProduzierttext".
		/// </summary>
		public const string ZeitProduzierttextFieldID = "ZeitProduzierttext";
		/// <summary>
		/// Text companion of ZeitProduziert; both are stored on their own, and no code here keeps
		/// them in step.
		/// </summary>
		public string ZeitProduzierttext
		{
			get
			{
				return GetNullableString(ZeitProduzierttextFieldID);
			}
			set
			{
				this[ZeitProduzierttextFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "ZeitProduzierttext".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string ZeitProduzierttextValue
		{
			get
			{
				return GetString(ZeitProduzierttextFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "WartungsintervallStd".
		/// </summary>
		public const string WartungsintervallStdFieldID = "WartungsintervallStd";
		public decimal? WartungsintervallStd
		{
			get
			{
				return GetNullableDecimal(WartungsintervallStdFieldID);
			}
			set
			{
				this[WartungsintervallStdFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "WartungsintervallStd".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public decimal WartungsintervallStdValue
		{
			get
			{
				return GetDecimal(WartungsintervallStdFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "WartungsintervallStdtext".
		/// </summary>
		public const string WartungsintervallStdtextFieldID = "WartungsintervallStdtext";
		/// <summary>
		/// Text companion of WartungsintervallStd, stored separately from the number.
		/// </summary>
		public string WartungsintervallStdtext
		{
			get
			{
				return GetNullableString(WartungsintervallStdtextFieldID);
			}
			set
			{
				this[WartungsintervallStdtextFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "WartungsintervallStdtext".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string WartungsintervallStdtextValue
		{
			get
			{
				return GetString(WartungsintervallStdtextFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "WartungsintervallStueck".
		/// </summary>
		public const string WartungsintervallStueckFieldID = "WartungsintervallStueck";
		public decimal? WartungsintervallStueck
		{
			get
			{
				return GetNullableDecimal(WartungsintervallStueckFieldID);
			}
			set
			{
				this[WartungsintervallStueckFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "WartungsintervallStueck".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public decimal WartungsintervallStueckValue
		{
			get
			{
				return GetDecimal(WartungsintervallStueckFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "Wartungskosten".
		/// </summary>
		public const string WartungskostenFieldID = "Wartungskosten";
		public decimal? Wartungskosten
		{
			get
			{
				return GetNullableDecimal(WartungskostenFieldID);
			}
			set
			{
				this[WartungskostenFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "Wartungskosten".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public decimal WartungskostenValue
		{
			get
			{
				return GetDecimal(WartungskostenFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "WartungStueckzahlProduziert".
		/// </summary>
		public const string WartungStueckzahlProduziertFieldID = "WartungStueckzahlProduziert";
		/// <summary>
		/// Maintenance counters are kept in their own fields next to StueckzahlProduziert and
		/// ZeitProduziert; nothing here updates one from the other.
		/// </summary>
		public decimal? WartungStueckzahlProduziert
		{
			get
			{
				return GetNullableDecimal(WartungStueckzahlProduziertFieldID);
			}
			set
			{
				this[WartungStueckzahlProduziertFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "WartungStueckzahlProduziert".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public decimal WartungStueckzahlProduziertValue
		{
			get
			{
				return GetDecimal(WartungStueckzahlProduziertFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "WartungZeitProduziert".
		/// </summary>
		public const string WartungZeitProduziertFieldID = "WartungZeitProduziert";
		public decimal? WartungZeitProduziert
		{
			get
			{
				return GetNullableDecimal(WartungZeitProduziertFieldID);
			}
			set
			{
				this[WartungZeitProduziertFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "WartungZeitProduziert".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public decimal WartungZeitProduziertValue
		{
			get
			{
				return GetDecimal(WartungZeitProduziertFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "WartungZeitProduzierttext".
		/// </summary>
		public const string WartungZeitProduzierttextFieldID = "WartungZeitProduzierttext";
		public string WartungZeitProduzierttext
		{
			get
			{
				return GetNullableString(WartungZeitProduzierttextFieldID);
			}
			set
			{
				this[WartungZeitProduzierttextFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "WartungZeitProduzierttext".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string WartungZeitProduzierttextValue
		{
			get
			{
				return GetString(WartungZeitProduzierttextFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "KalibIntervallStd".
		/// </summary>
		public const string KalibIntervallStdFieldID = "KalibIntervallStd";
		public decimal? KalibIntervallStd
		{
			get
			{
				return GetNullableDecimal(KalibIntervallStdFieldID);
			}
			set
			{
				this[KalibIntervallStdFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "KalibIntervallStd".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public decimal KalibIntervallStdValue
		{
			get
			{
				return GetDecimal(KalibIntervallStdFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "KalibIntervallIStdtext".
		/// </summary>
		public const string KalibIntervallIStdtextFieldID = "KalibIntervallIStdtext";
		/// <summary>
		/// Field id spelled KalibIntervallIStdtext; it must match the stored column name exactly,
		/// so do not change the spelling here alone.
		/// </summary>
		public string KalibIntervallIStdtext
		{
			get
			{
				return GetNullableString(KalibIntervallIStdtextFieldID);
			}
			set
			{
				this[KalibIntervallIStdtextFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "KalibIntervallIStdtext".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string KalibIntervallIStdtextValue
		{
			get
			{
				return GetString(KalibIntervallIStdtextFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "KalibIintervallStueck".
		/// </summary>
		public const string KalibIintervallStueckFieldID = "KalibIintervallStueck";
		/// <summary>
		/// Field id spelled KalibIintervallStueck; the string must match the stored column name, so
		/// leave the spelling as it stands.
		/// </summary>
		public decimal? KalibIintervallStueck
		{
			get
			{
				return GetNullableDecimal(KalibIintervallStueckFieldID);
			}
			set
			{
				this[KalibIintervallStueckFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "KalibIintervallStueck".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public decimal KalibIintervallStueckValue
		{
			get
			{
				return GetDecimal(KalibIintervallStueckFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "KalibKosten".
		/// </summary>
		public const string KalibKostenFieldID = "KalibKosten";
		public decimal? KalibKosten
		{
			get
			{
				return GetNullableDecimal(KalibKostenFieldID);
			}
			set
			{
				this[KalibKostenFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "KalibKosten".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public decimal KalibKostenValue
		{
			get
			{
				return GetDecimal(KalibKostenFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "KalibStueckzahlProduziert".
		/// </summary>
		public const string KalibStueckzahlProduziertFieldID = "KalibStueckzahlProduziert";
		/// <summary>
		/// Calibration counters are stored on their own and are not derived from
		/// StueckzahlProduziert or ZeitProduziert in this class.
		/// </summary>
		public decimal? KalibStueckzahlProduziert
		{
			get
			{
				return GetNullableDecimal(KalibStueckzahlProduziertFieldID);
			}
			set
			{
				this[KalibStueckzahlProduziertFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "KalibStueckzahlProduziert".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public decimal KalibStueckzahlProduziertValue
		{
			get
			{
				return GetDecimal(KalibStueckzahlProduziertFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "KalibZeitProduziert".
		/// </summary>
		public const string KalibZeitProduziertFieldID = "KalibZeitProduziert";
		public decimal? KalibZeitProduziert
		{
			get
			{
				return GetNullableDecimal(KalibZeitProduziertFieldID);
			}
			set
			{
				this[KalibZeitProduziertFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "KalibZeitProduziert".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public decimal KalibZeitProduziertValue
		{
			get
			{
				return GetDecimal(KalibZeitProduziertFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "KalibProduzierttext".
		/// </summary>
		public const string KalibProduzierttextFieldID = "KalibProduzierttext";
		public string KalibProduzierttext
		{
			get
			{
				return GetNullableString(KalibProduzierttextFieldID);
			}
			set
			{
				this[KalibProduzierttextFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "KalibProduzierttext".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string KalibProduzierttextValue
		{
			get
			{
				return GetString(KalibProduzierttextFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "LebensdauerZeit".
		/// </summary>
		public const string LebensdauerZeitFieldID = "LebensdauerZeit";
		public decimal? LebensdauerZeit
		{
			get
			{
				return GetNullableDecimal(LebensdauerZeitFieldID);
			}
			set
			{
				this[LebensdauerZeitFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "LebensdauerZeit".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public decimal LebensdauerZeitValue
		{
			get
			{
				return GetDecimal(LebensdauerZeitFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "LebensdauerZeittext".
		/// </summary>
		public const string LebensdauerZeittextFieldID = "LebensdauerZeittext";
		public string LebensdauerZeittext
		{
			get
			{
				return GetNullableString(LebensdauerZeittextFieldID);
			}
			set
			{
				this[LebensdauerZeittextFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "LebensdauerZeittext".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string LebensdauerZeittextValue
		{
			get
			{
				return GetString(LebensdauerZeittextFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "LebensdauerMenge".
		/// </summary>
		public const string LebensdauerMengeFieldID = "LebensdauerMenge";
		public decimal? LebensdauerMenge
		{
			get
			{
				return GetNullableDecimal(LebensdauerMengeFieldID);
			}
			set
			{
				this[LebensdauerMengeFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "LebensdauerMenge".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public decimal LebensdauerMengeValue
		{
			get
			{
				return GetDecimal(LebensdauerMengeFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "Aktiv".
		/// </summary>
		public const string AktivFieldID = "Aktiv";
		/// <summary>
		/// Same 16-bit flag form as IstKalkKostenProStueck: -1 for true, 0 for false, any non-zero
		/// value reads as true.
		/// </summary>
		public bool Aktiv
		{
			get
			{
				return Convert.ToBoolean(GetInt16(AktivFieldID));
			}
			set
			{
				if (value)
					this[AktivFieldID] = Convert.ToInt16(-1);
				else
					this[AktivFieldID] = Convert.ToInt16(0);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "Timestamp".
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		/// <summary>
		/// Row version read with the record; hidden from binding and grids because it is not user
		/// data.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		#endregion

		/// <summary>
		/// Implements EntityItem.EntityType.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(PpsWerkzeugeItem);
			}
		}

		#region public StaticCreate / StaticFetch methods

		/// <summary>
		/// Implements static Create().
		/// </summary>
		public	static	PpsWerkzeugeItem	
		Create(IEntityAdapter adapter, string werkzeugnummer, Int16 mandant)
		{
			// The item is only created in memory and bound to the adapter; nothing is stored until
			// the adapter saves it.
			PpsWerkzeugeItem	item = new PpsWerkzeugeItem(werkzeugnummer, mandant);
			item.Adapter = adapter;

			return	item;
		}

		/// <summary>
		/// Implements static Fetch().
		/// </summary>
		public	static	PpsWerkzeugeItem	
		        Fetch(IEntityAdapter	adapter, string werkzeugnummer
		               , Int16 mandant
		               )
		{
			return	Fetch(adapter, werkzeugnummer, mandant, false);
		}

		/// <summary>
		/// Both key parts go into the clause, so at most one tool matches.
		/// </summary>
		public	static	PpsWerkzeugeItem	
		Fetch(IEntityAdapter adapter, string werkzeugnummer, Int16 mandant
			, bool uncommittedSnapshot)
		{
			QueryParameterList	qpl = new QueryParameterList();
			qpl.UncommittedSnapshot = uncommittedSnapshot;

			qpl.AddClauseParameter(WerkzeugnummerFieldID, werkzeugnummer);
			qpl.AddClauseParameter(MandantFieldID, mandant);

			return	Fetch(adapter, qpl);
		}

		/// <summary>
		/// Implements static Fetch().
		/// </summary>
		public	static	PpsWerkzeugeItem	
			        Fetch(
			                IEntityAdapter		adapter,
					QueryParameterList parameters
		             )
		{
			return adapter.Fetch<PpsWerkzeugeItem>(parameters);
		}


		/// <summary>
		/// Deletes by key without loading the row first; the throwaway item carries only
		/// Werkzeugnummer and Mandant. Returns false instead of throwing when the delete does not
		/// succeed.
		/// </summary>
		public	static	bool Delete(IEntityAdapter adapter, string werkzeugnummer, Int16 mandant)
		{
			PpsWerkzeugeItem	item = new PpsWerkzeugeItem(werkzeugnummer, mandant);
			return	(adapter.TryDelete(item)).IsSucceeded;
		}
		#endregion

		#region Table synchronization / constrainted update

		/// <summary>
		/// Left empty: tools have no dependent child data to keep in step.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion
	}
}
