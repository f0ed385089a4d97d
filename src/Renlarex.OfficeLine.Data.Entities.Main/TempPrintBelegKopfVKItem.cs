/*
 * Wraps one row of the TempPrintBelegKopfVK table as a typed entity, with every value held in the
 * base EntityItem's field store under the string keys declared at the top. Each column has a
 * property whose getter reads the value through a typed base helper and whose setter writes it
 * through the base indexer. Nullable columns also get a read-only, hidden ...Value twin that reads
 * the same key through the non-nullable helper. Rows are identified by the composite key ConnID,
 * InfodruckId and InfodruckDatum, in that order. The key constructor, Create, the Fetch overloads
 * and Delete all take these three values. Fetch turns the key into clause parameters for an
 * IEntityAdapter, and Delete hands the adapter an item that carries only the key.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region using ...

	using System;
using Renlarex.OfficeLine.Data;
	#endregion

	/// <summary>
	/// Entity object used to map to (and from) the DbTable TempPrintBelegKopfVK
	/// </summary>
	[System.Serializable]
	public class TempPrintBelegKopfVKItem : EntityItem
	{
		#region Field IDs
		/// <summary>
		/// Each constant is the key under which a column value is stored and looked up in the base
		/// item. The same string goes to the typed getters, to the indexer in the setters and, for
		/// the three key columns, to AddClauseParameter in Fetch. Changing a constant's value
		/// changes which column every accessor and query addresses; renaming the constant itself
		/// does not.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";
		/// <summary>
		/// InfodruckId and InfodruckDatum complete the composite key together with ConnID. All
		/// three appear as constructor arguments and as clause parameters in Fetch, so a further
		/// key column would have to be added in each of those places.
		/// </summary>
		public const string InfodruckIdFieldID = "InfodruckId";
		public const string InfodruckDatumFieldID = "InfodruckDatum";
		public const string BelIDFieldID = "BelID";
		public const string VorIDFieldID = "VorID";
		public const string A0EmpfaengerFieldID = "A0Empfaenger";
		public const string BelegartFieldID = "Belegart";
		public const string BelegnummerFieldID = "Belegnummer";
		public const string BelegdatumFieldID = "Belegdatum";
		public const string AnschriftFieldID = "Anschrift";
		public const string Anschrift2FieldID = "Anschrift2";
		public const string Anschrift2TextFieldID = "Anschrift2Text";
		public const string Anschrift3FieldID = "Anschrift3";
		public const string Anschrift3TextFieldID = "Anschrift3Text";
		public const string LieferanschriftFieldID = "Lieferanschrift";
		public const string ZwischensummeFieldID = "Zwischensumme";
		public const string ZwischensummeEuroFieldID = "ZwischensummeEuro";
		public const string Rabatt1FieldID = "Rabatt1";
		public const string Rabatt2FieldID = "Rabatt2";
		public const string Rabatt3FieldID = "Rabatt3";
		public const string Rabattbetrag1FieldID = "Rabattbetrag1";
		public const string Rabattbetrag2FieldID = "Rabattbetrag2";
		public const string Rabattbetrag3FieldID = "Rabattbetrag3";
		public const string Rabattbasis1FieldID = "Rabattbasis1";
		public const string Rabattbasis2FieldID = "Rabattbasis2";
		public const string Rabattbasis3FieldID = "Rabattbasis3";
		public const string BruttobetragFieldID = "Bruttobetrag";
		public const string IGSteuerfreitextFieldID = "IGSteuerfreitext";
		public const string KopftextFieldID = "Kopftext";
		public const string KopftextRTFFieldID = "KopftextRTF";
		public const string KopftextIstRichtextFieldID = "KopftextIstRichtext";
		public const string AdresskopfFieldID = "Adresskopf";
		public const string GueltigkeitsdauerFieldID = "Gueltigkeitsdauer";
		public const string VersandartFieldID = "Versandart";
		public const string LieferbedingungFieldID = "Lieferbedingung";
		public const string BezugFieldID = "Bezug";
		public const string ReferenzzeichenFieldID = "Referenzzeichen";
		public const string ReferenznummerFieldID = "Referenznummer";
		public const string UStIDFieldID = "UStID";
		public const string BearbeiterFieldID = "Bearbeiter";
		public const string EUUStIDFieldID = "EUUStID";
		public const string InfodruckFieldID = "Infodruck";
		public const string RabattText1FieldID = "RabattText1";
		public const string RabattText2FieldID = "RabattText2";
		public const string RabattText3FieldID = "RabattText3";
		public const string ProzentVonFieldID = "ProzentVon";
		public const string NettosummeFieldID = "Nettosumme";
		public const string NettosummeEuroFieldID = "NettosummeEuro";
		public const string WkzFieldID = "Wkz";
		public const string LieferscheinFieldID = "Lieferschein";
		public const string WkzEuroFieldID = "WkzEuro";
		public const string BruttobetragEuroFieldID = "BruttobetragEuro";
		public const string EntsprichtTextFieldID = "EntsprichtText";
		public const string VorgangsnummerFieldID = "Vorgangsnummer";
		public const string TelefonFieldID = "Telefon";
		public const string TelefaxFieldID = "Telefax";
		public const string RechnungsempfaengerFieldID = "Rechnungsempfaenger";
		public const string RechnungsadresseFieldID = "Rechnungsadresse";
		public const string ArchivtextFieldID = "Archivtext";
		public const string RabattAbsolut1FieldID = "RabattAbsolut1";
		public const string RabattAbsolut2FieldID = "RabattAbsolut2";
		public const string RabattAbsolut3FieldID = "RabattAbsolut3";
		public const string ProjektnummerFieldID = "Projektnummer";
		public const string SchlussrechnungFieldID = "Schlussrechnung";
		public const string ZwischensummeDiffFieldID = "ZwischensummeDiff";
		public const string ZwischensummeDiffEuroFieldID = "ZwischensummeDiffEuro";
		public const string SteuernummerFieldID = "Steuernummer";
		public const string KundenSteuerNrFieldID = "KundenSteuerNr";
		public const string ZwischensumOhneAZRFieldID = "ZwischensumOhneAZR";
		public const string ZwischensumOhneAZRDiffFieldID = "ZwischensumOhneAZRDiff";
		public const string WSBestellNrFieldID = "WSBestellNr";
		public const string WSKdNrFieldID = "WSKdNr";
		public const string WSEmailFieldID = "WSEmail";
		public const string WSNettobetragFieldID = "WSNettobetrag";
		public const string WSBruttobetragFieldID = "WSBruttobetrag";
		public const string BelegkennzeichenFieldID = "Belegkennzeichen";
		public const string EUSteuernummerFieldID = "EUSteuernummer";
		/// <summary>
		/// Key for the byte array exposed by the hidden Timestamp property. Unlike the key columns,
		/// it is never used as a query clause in this class.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

        #region Constructors
        /// <summary>
        /// Leaves every field unset, including the three key columns, and assigns no adapter. Such
        /// an item addresses a row only once ConnID, InfodruckId and InfodruckDatum have been
        /// assigned.
        /// </summary>
        public TempPrintBelegKopfVKItem(): base()
		{
        }
		
        /// <summary>
        /// Assigns the key through the property setters, so the values land in the base field store
        /// under their FieldID keys, exactly as later setter calls would. No Adapter is set here:
        /// Create adds one, while Delete uses this constructor directly because it needs only the
        /// key values.
        /// </summary>
        public TempPrintBelegKopfVKItem(int connID, int infodruckId, DateTime infodruckDatum): base()
		{
			// ConnID is written first, then InfodruckId and InfodruckDatum. The setters are
			// independent of each other, so this order has no effect on the stored result.
			this.ConnID = connID;
			this.InfodruckId = infodruckId;
			this.InfodruckDatum = infodruckDatum;
        }
        
        /// <summary>
        /// Copy constructor: the implicit parameterless base constructor runs first, then the base
        /// Clone copies the state of source into this instance. What Clone copies, and how it
        /// treats a null source, is decided in the base class.
        /// </summary>
        public TempPrintBelegKopfVKItem(TempPrintBelegKopfVKItem source)
        {
            Clone(source);
		}
		#endregion
		
		#region Class Property Declarations
		/// <summary>
		/// First key column, read as a non-nullable int through GetInt32. It has no ...Value twin,
		/// since the property already returns a plain int.
		/// </summary>
		public int ConnID
		{
			get { return GetInt32(TempPrintBelegKopfVKItem.ConnIDFieldID); }
			set { this[TempPrintBelegKopfVKItem.ConnIDFieldID] = value; }
		}
		/// <summary>
		/// Second key column, a plain int like ConnID. The setter has no range check, so zero or
		/// negative ids are stored as given.
		/// </summary>
		public int InfodruckId
		{
			get { return GetInt32(TempPrintBelegKopfVKItem.InfodruckIdFieldID); }
			set { this[TempPrintBelegKopfVKItem.InfodruckIdFieldID] = value; }
		}
		/// <summary>
		/// DateTime part of the key. Fetch sends it unchanged as a clause parameter, so any
		/// time-of-day part travels with it.
		/// </summary>
		public DateTime InfodruckDatum
		{
			get { return GetDateTime(TempPrintBelegKopfVKItem.InfodruckDatumFieldID); }
			set { this[TempPrintBelegKopfVKItem.InfodruckDatumFieldID] = value; }
		}
		/// <summary>
		/// Nullable int: the getter uses GetNullableInt32, and the setter accepts null and writes
		/// it through the indexer like any other value.
		/// </summary>
		public int? BelID
		{
			get { return GetNullableInt32(TempPrintBelegKopfVKItem.BelIDFieldID); }
			set { this[TempPrintBelegKopfVKItem.BelIDFieldID] = value; }
		}
		
		/// <summary>
		/// BelIDValue reads the same BelID key through the non-nullable GetInt32 and has no setter.
		/// Browsable(false) keeps it out of property grids, and it also carries
		/// HiddenForDataBindingAttribute. Every ...Value twin below follows this same pattern. What
		/// GetInt32 yields when the column holds null is decided in the base class.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public int BelIDValue
		{
			get { return GetInt32(TempPrintBelegKopfVKItem.BelIDFieldID); }
        }
		/// <summary>
		/// VorID mirrors BelID: a nullable int with a read-only twin. Setting one of the two ids
		/// does not affect the other.
		/// </summary>
		public int? VorID
		{
			get { return GetNullableInt32(TempPrintBelegKopfVKItem.VorIDFieldID); }
			set { this[TempPrintBelegKopfVKItem.VorIDFieldID] = value; }
		}
		
		/// <summary>
		/// VorIDValue has no setter, so writes must go through VorID.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public int VorIDValue
		{
			get { return GetInt32(TempPrintBelegKopfVKItem.VorIDFieldID); }
        }
		/// <summary>
		/// String columns use GetNullableString for the public property and GetString for the
		/// ...Value twin. The two can differ only in how those base helpers treat a missing or null
		/// value.
		/// </summary>
		public string A0Empfaenger
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.A0EmpfaengerFieldID); }
			set { this[TempPrintBelegKopfVKItem.A0EmpfaengerFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string A0EmpfaengerValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.A0EmpfaengerFieldID); }
        }
		/// <summary>
		/// Belegart is stored as free text. The setter enforces no set of allowed values.
		/// </summary>
		public string Belegart
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.BelegartFieldID); }
			set { this[TempPrintBelegKopfVKItem.BelegartFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string BelegartValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.BelegartFieldID); }
        }
		/// <summary>
		/// Belegnummer is kept as a string, not a number, so leading zeros or letters pass through
		/// unchanged.
		/// </summary>
		public string Belegnummer
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.BelegnummerFieldID); }
			set { this[TempPrintBelegKopfVKItem.BelegnummerFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string BelegnummerValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.BelegnummerFieldID); }
        }
		/// <summary>
		/// Nullable DateTime: assigning null stores null under the key, and BelegdatumValue reads
		/// the same key through GetDateTime.
		/// </summary>
		public DateTime? Belegdatum
		{
			get { return GetNullableDateTime(TempPrintBelegKopfVKItem.BelegdatumFieldID); }
			set { this[TempPrintBelegKopfVKItem.BelegdatumFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public DateTime BelegdatumValue
		{
			get { return GetDateTime(TempPrintBelegKopfVKItem.BelegdatumFieldID); }
        }
		/// <summary>
		/// Anschrift, Lieferanschrift and Adresskopf are separate string columns, and none of them
		/// is filled from another in this class.
		/// </summary>
		public string Anschrift
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.AnschriftFieldID); }
			set { this[TempPrintBelegKopfVKItem.AnschriftFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string AnschriftValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.AnschriftFieldID); }
        }
		/// <summary>
		/// Anschrift2 and Anschrift2Text use separate keys, as do Anschrift3 and Anschrift3Text
		/// below. Setting one does not touch the other, so keeping a pair consistent is left to the
		/// caller.
		/// </summary>
		public string Anschrift2
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.Anschrift2FieldID); }
			set { this[TempPrintBelegKopfVKItem.Anschrift2FieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string Anschrift2Value
		{
			get { return GetString(TempPrintBelegKopfVKItem.Anschrift2FieldID); }
        }
		public string Anschrift2Text
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.Anschrift2TextFieldID); }
			set { this[TempPrintBelegKopfVKItem.Anschrift2TextFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string Anschrift2TextValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.Anschrift2TextFieldID); }
        }
		public string Anschrift3
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.Anschrift3FieldID); }
			set { this[TempPrintBelegKopfVKItem.Anschrift3FieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string Anschrift3Value
		{
			get { return GetString(TempPrintBelegKopfVKItem.Anschrift3FieldID); }
        }
		public string Anschrift3Text
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.Anschrift3TextFieldID); }
			set { this[TempPrintBelegKopfVKItem.Anschrift3TextFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string Anschrift3TextValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.Anschrift3TextFieldID); }
        }
		public string Lieferanschrift
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.LieferanschriftFieldID); }
			set { this[TempPrintBelegKopfVKItem.LieferanschriftFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string LieferanschriftValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.LieferanschriftFieldID); }
        }
		/// <summary>
		/// Amounts are decimal? values stored exactly as assigned. No rounding, currency conversion
		/// or summation happens here, so each amount holds whatever the caller last wrote.
		/// </summary>
		public decimal? Zwischensumme
		{
			get { return GetNullableDecimal(TempPrintBelegKopfVKItem.ZwischensummeFieldID); }
			set { this[TempPrintBelegKopfVKItem.ZwischensummeFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal ZwischensummeValue
		{
			get { return GetDecimal(TempPrintBelegKopfVKItem.ZwischensummeFieldID); }
        }
		/// <summary>
		/// ZwischensummeEuro is not converted from Zwischensumme. Both are set independently, and
		/// either may be null while the other has a value.
		/// </summary>
		public decimal? ZwischensummeEuro
		{
			get { return GetNullableDecimal(TempPrintBelegKopfVKItem.ZwischensummeEuroFieldID); }
			set { this[TempPrintBelegKopfVKItem.ZwischensummeEuroFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal ZwischensummeEuroValue
		{
			get { return GetDecimal(TempPrintBelegKopfVKItem.ZwischensummeEuroFieldID); }
        }
		/// <summary>
		/// Discounts come in three numbered slots, each spread over the Rabatt, Rabattbetrag,
		/// Rabattbasis, RabattText and RabattAbsolut keys. The entity keeps no relation between
		/// them; for example, Rabattbetrag1 is not derived from Rabatt1 and Rabattbasis1 here.
		/// </summary>
		public decimal? Rabatt1
		{
			get { return GetNullableDecimal(TempPrintBelegKopfVKItem.Rabatt1FieldID); }
			set { this[TempPrintBelegKopfVKItem.Rabatt1FieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal Rabatt1Value
		{
			get { return GetDecimal(TempPrintBelegKopfVKItem.Rabatt1FieldID); }
        }
		public decimal? Rabatt2
		{
			get { return GetNullableDecimal(TempPrintBelegKopfVKItem.Rabatt2FieldID); }
			set { this[TempPrintBelegKopfVKItem.Rabatt2FieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal Rabatt2Value
		{
			get { return GetDecimal(TempPrintBelegKopfVKItem.Rabatt2FieldID); }
        }
		public decimal? Rabatt3
		{
			get { return GetNullableDecimal(TempPrintBelegKopfVKItem.Rabatt3FieldID); }
			set { this[TempPrintBelegKopfVKItem.Rabatt3FieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal Rabatt3Value
		{
			get { return GetDecimal(TempPrintBelegKopfVKItem.Rabatt3FieldID); }
        }
		/// <summary>
		/// Rabattbetrag1 to 3 follow the same decimal? pattern as Rabatt1 to 3, each with a
		/// GetDecimal twin.
		/// </summary>
		public decimal? Rabattbetrag1
		{
			get { return GetNullableDecimal(TempPrintBelegKopfVKItem.Rabattbetrag1FieldID); }
			set { this[TempPrintBelegKopfVKItem.Rabattbetrag1FieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal Rabattbetrag1Value
		{
			get { return GetDecimal(TempPrintBelegKopfVKItem.Rabattbetrag1FieldID); }
        }
		public decimal? Rabattbetrag2
		{
			get { return GetNullableDecimal(TempPrintBelegKopfVKItem.Rabattbetrag2FieldID); }
			set { this[TempPrintBelegKopfVKItem.Rabattbetrag2FieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal Rabattbetrag2Value
		{
			get { return GetDecimal(TempPrintBelegKopfVKItem.Rabattbetrag2FieldID); }
        }
		public decimal? Rabattbetrag3
		{
			get { return GetNullableDecimal(TempPrintBelegKopfVKItem.Rabattbetrag3FieldID); }
			set { this[TempPrintBelegKopfVKItem.Rabattbetrag3FieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal Rabattbetrag3Value
		{
			get { return GetDecimal(TempPrintBelegKopfVKItem.Rabattbetrag3FieldID); }
        }
		/// <summary>
		/// Rabattbasis1 to 3 are independent stored amounts. Setting a base does not change the
		/// matching Rabattbetrag.
		/// </summary>
		public decimal? Rabattbasis1
		{
			get { return GetNullableDecimal(TempPrintBelegKopfVKItem.Rabattbasis1FieldID); }
			set { this[TempPrintBelegKopfVKItem.Rabattbasis1FieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal Rabattbasis1Value
		{
			get { return GetDecimal(TempPrintBelegKopfVKItem.Rabattbasis1FieldID); }
        }
		public decimal? Rabattbasis2
		{
			get { return GetNullableDecimal(TempPrintBelegKopfVKItem.Rabattbasis2FieldID); }
			set { this[TempPrintBelegKopfVKItem.Rabattbasis2FieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal Rabattbasis2Value
		{
			get { return GetDecimal(TempPrintBelegKopfVKItem.Rabattbasis2FieldID); }
        }
		public decimal? Rabattbasis3
		{
			get { return GetNullableDecimal(TempPrintBelegKopfVKItem.Rabattbasis3FieldID); }
			set { this[TempPrintBelegKopfVKItem.Rabattbasis3FieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal Rabattbasis3Value
		{
			get { return GetDecimal(TempPrintBelegKopfVKItem.Rabattbasis3FieldID); }
        }
		/// <summary>
		/// Bruttobetrag is stored on its own, like Nettosumme further down. Nothing here checks
		/// that it agrees with Nettosumme or with the discount amounts.
		/// </summary>
		public decimal? Bruttobetrag
		{
			get { return GetNullableDecimal(TempPrintBelegKopfVKItem.BruttobetragFieldID); }
			set { this[TempPrintBelegKopfVKItem.BruttobetragFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal BruttobetragValue
		{
			get { return GetDecimal(TempPrintBelegKopfVKItem.BruttobetragFieldID); }
        }
		public string IGSteuerfreitext
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.IGSteuerfreitextFieldID); }
			set { this[TempPrintBelegKopfVKItem.IGSteuerfreitextFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string IGSteuerfreitextValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.IGSteuerfreitextFieldID); }
        }
		public string Kopftext
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.KopftextFieldID); }
			set { this[TempPrintBelegKopfVKItem.KopftextFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string KopftextValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.KopftextFieldID); }
        }
		/// <summary>
		/// KopftextRTF and Kopftext are independent strings, and KopftextIstRichtext is a separate
		/// flag. Setting either text does not change the flag, and setting the flag does not change
		/// either text.
		/// </summary>
		public string KopftextRTF
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.KopftextRTFFieldID); }
			set { this[TempPrintBelegKopfVKItem.KopftextRTFFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string KopftextRTFValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.KopftextRTFFieldID); }
        }
		/// <summary>
		/// Boolean stored as a 16-bit integer. The getter reads it with GetInt16 and converts it
		/// with Convert.ToBoolean, which maps 0 to false and any other value to true. A stored 1
		/// and a stored -1 therefore both read as true.
		/// </summary>
		public bool KopftextIstRichtext
		{
			get { return Convert.ToBoolean(GetInt16(TempPrintBelegKopfVKItem.KopftextIstRichtextFieldID)); }
			set
			{
				// The setter always writes -1 for true and 0 for false, each cast to Int16 so the
				// stored value has the type GetInt16 reads back. Without the casts, a boxed Int32
				// would be stored. This property has no nullable form and no twin, so null cannot
				// be stored through it.
				if (value)
				{
					this[TempPrintBelegKopfVKItem.KopftextIstRichtextFieldID] = (Int16)(-1);
				}
				else
				{
					this[TempPrintBelegKopfVKItem.KopftextIstRichtextFieldID] = (Int16)0;
				}

			}
		}
		public string Adresskopf
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.AdresskopfFieldID); }
			set { this[TempPrintBelegKopfVKItem.AdresskopfFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string AdresskopfValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.AdresskopfFieldID); }
        }
		/// <summary>
		/// Nullable DateTime like Belegdatum, with a GetDateTime twin.
		/// </summary>
		public DateTime? Gueltigkeitsdauer
		{
			get { return GetNullableDateTime(TempPrintBelegKopfVKItem.GueltigkeitsdauerFieldID); }
			set { this[TempPrintBelegKopfVKItem.GueltigkeitsdauerFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public DateTime GueltigkeitsdauerValue
		{
			get { return GetDateTime(TempPrintBelegKopfVKItem.GueltigkeitsdauerFieldID); }
        }
		public string Versandart
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.VersandartFieldID); }
			set { this[TempPrintBelegKopfVKItem.VersandartFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string VersandartValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.VersandartFieldID); }
        }
		public string Lieferbedingung
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.LieferbedingungFieldID); }
			set { this[TempPrintBelegKopfVKItem.LieferbedingungFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string LieferbedingungValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.LieferbedingungFieldID); }
        }
		public string Bezug
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.BezugFieldID); }
			set { this[TempPrintBelegKopfVKItem.BezugFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string BezugValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.BezugFieldID); }
        }
		public string Referenzzeichen
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.ReferenzzeichenFieldID); }
			set { this[TempPrintBelegKopfVKItem.ReferenzzeichenFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string ReferenzzeichenValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.ReferenzzeichenFieldID); }
        }
		public string Referenznummer
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.ReferenznummerFieldID); }
			set { this[TempPrintBelegKopfVKItem.ReferenznummerFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string ReferenznummerValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.ReferenznummerFieldID); }
        }
		/// <summary>
		/// UStID and EUUStID use two independent string keys, as do Steuernummer, KundenSteuerNr
		/// and EUSteuernummer further down. None of them is checked against or copied from another.
		/// </summary>
		public string UStID
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.UStIDFieldID); }
			set { this[TempPrintBelegKopfVKItem.UStIDFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string UStIDValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.UStIDFieldID); }
        }
		public string Bearbeiter
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.BearbeiterFieldID); }
			set { this[TempPrintBelegKopfVKItem.BearbeiterFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string BearbeiterValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.BearbeiterFieldID); }
        }
		public string EUUStID
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.EUUStIDFieldID); }
			set { this[TempPrintBelegKopfVKItem.EUUStIDFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string EUUStIDValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.EUUStIDFieldID); }
        }
		/// <summary>
		/// Infodruck is a string column with its own key, distinct from the InfodruckId key column.
		/// Setting it does not affect the key.
		/// </summary>
		public string Infodruck
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.InfodruckFieldID); }
			set { this[TempPrintBelegKopfVKItem.InfodruckFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string InfodruckValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.InfodruckFieldID); }
        }
		/// <summary>
		/// RabattText1 to 3 are plain strings for the three discount slots, stored without
		/// reference to the numeric discount values.
		/// </summary>
		public string RabattText1
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.RabattText1FieldID); }
			set { this[TempPrintBelegKopfVKItem.RabattText1FieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string RabattText1Value
		{
			get { return GetString(TempPrintBelegKopfVKItem.RabattText1FieldID); }
        }
		public string RabattText2
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.RabattText2FieldID); }
			set { this[TempPrintBelegKopfVKItem.RabattText2FieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string RabattText2Value
		{
			get { return GetString(TempPrintBelegKopfVKItem.RabattText2FieldID); }
        }
		public string RabattText3
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.RabattText3FieldID); }
			set { this[TempPrintBelegKopfVKItem.RabattText3FieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string RabattText3Value
		{
			get { return GetString(TempPrintBelegKopfVKItem.RabattText3FieldID); }
        }
		public string ProzentVon
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.ProzentVonFieldID); }
			set { this[TempPrintBelegKopfVKItem.ProzentVonFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string ProzentVonValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.ProzentVonFieldID); }
        }
		/// <summary>
		/// Nettosumme and NettosummeEuro are independent decimal? columns, with no conversion
		/// between them.
		/// </summary>
		public decimal? Nettosumme
		{
			get { return GetNullableDecimal(TempPrintBelegKopfVKItem.NettosummeFieldID); }
			set { this[TempPrintBelegKopfVKItem.NettosummeFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal NettosummeValue
		{
			get { return GetDecimal(TempPrintBelegKopfVKItem.NettosummeFieldID); }
        }
		public decimal? NettosummeEuro
		{
			get { return GetNullableDecimal(TempPrintBelegKopfVKItem.NettosummeEuroFieldID); }
			set { this[TempPrintBelegKopfVKItem.NettosummeEuroFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal NettosummeEuroValue
		{
			get { return GetDecimal(TempPrintBelegKopfVKItem.NettosummeEuroFieldID); }
        }
		/// <summary>
		/// Wkz and WkzEuro are strings and are stored as given, with no length or format check.
		/// </summary>
		public string Wkz
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.WkzFieldID); }
			set { this[TempPrintBelegKopfVKItem.WkzFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string WkzValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.WkzFieldID); }
        }
		public string Lieferschein
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.LieferscheinFieldID); }
			set { this[TempPrintBelegKopfVKItem.LieferscheinFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string LieferscheinValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.LieferscheinFieldID); }
        }
		public string WkzEuro
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.WkzEuroFieldID); }
			set { this[TempPrintBelegKopfVKItem.WkzEuroFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string WkzEuroValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.WkzEuroFieldID); }
        }
		public decimal? BruttobetragEuro
		{
			get { return GetNullableDecimal(TempPrintBelegKopfVKItem.BruttobetragEuroFieldID); }
			set { this[TempPrintBelegKopfVKItem.BruttobetragEuroFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal BruttobetragEuroValue
		{
			get { return GetDecimal(TempPrintBelegKopfVKItem.BruttobetragEuroFieldID); }
        }
		public string EntsprichtText
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.EntsprichtTextFieldID); }
			set { this[TempPrintBelegKopfVKItem.EntsprichtTextFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string EntsprichtTextValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.EntsprichtTextFieldID); }
        }
		/// <summary>
		/// Vorgangsnummer is a string column separate from the nullable int VorID. This class does
		/// not tie one to the other.
		/// </summary>
		public string Vorgangsnummer
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.VorgangsnummerFieldID); }
			set { this[TempPrintBelegKopfVKItem.VorgangsnummerFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string VorgangsnummerValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.VorgangsnummerFieldID); }
        }
		public string Telefon
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.TelefonFieldID); }
			set { this[TempPrintBelegKopfVKItem.TelefonFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string TelefonValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.TelefonFieldID); }
        }
		public string Telefax
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.TelefaxFieldID); }
			set { this[TempPrintBelegKopfVKItem.TelefaxFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string TelefaxValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.TelefaxFieldID); }
        }
		public string Rechnungsempfaenger
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.RechnungsempfaengerFieldID); }
			set { this[TempPrintBelegKopfVKItem.RechnungsempfaengerFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string RechnungsempfaengerValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.RechnungsempfaengerFieldID); }
        }
		/// <summary>
		/// Rechnungsadresse is a nullable int, unlike the text column Rechnungsempfaenger. Its twin
		/// reads the same key via GetInt32.
		/// </summary>
		public int? Rechnungsadresse
		{
			get { return GetNullableInt32(TempPrintBelegKopfVKItem.RechnungsadresseFieldID); }
			set { this[TempPrintBelegKopfVKItem.RechnungsadresseFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public int RechnungsadresseValue
		{
			get { return GetInt32(TempPrintBelegKopfVKItem.RechnungsadresseFieldID); }
        }
		public string Archivtext
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.ArchivtextFieldID); }
			set { this[TempPrintBelegKopfVKItem.ArchivtextFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string ArchivtextValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.ArchivtextFieldID); }
        }
		/// <summary>
		/// RabattAbsolut1 to 3 are nullable shorts read with GetNullableInt16. Unlike
		/// KopftextIstRichtext, they are not converted to bool, so callers see the raw stored
		/// number.
		/// </summary>
		public short? RabattAbsolut1
		{
			get { return GetNullableInt16(TempPrintBelegKopfVKItem.RabattAbsolut1FieldID); }
			set { this[TempPrintBelegKopfVKItem.RabattAbsolut1FieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public short RabattAbsolut1Value
		{
			get { return GetInt16(TempPrintBelegKopfVKItem.RabattAbsolut1FieldID); }
        }
		public short? RabattAbsolut2
		{
			get { return GetNullableInt16(TempPrintBelegKopfVKItem.RabattAbsolut2FieldID); }
			set { this[TempPrintBelegKopfVKItem.RabattAbsolut2FieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public short RabattAbsolut2Value
		{
			get { return GetInt16(TempPrintBelegKopfVKItem.RabattAbsolut2FieldID); }
        }
		public short? RabattAbsolut3
		{
			get { return GetNullableInt16(TempPrintBelegKopfVKItem.RabattAbsolut3FieldID); }
			set { this[TempPrintBelegKopfVKItem.RabattAbsolut3FieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public short RabattAbsolut3Value
		{
			get { return GetInt16(TempPrintBelegKopfVKItem.RabattAbsolut3FieldID); }
        }
		public string Projektnummer
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.ProjektnummerFieldID); }
			set { this[TempPrintBelegKopfVKItem.ProjektnummerFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string ProjektnummerValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.ProjektnummerFieldID); }
        }
		/// <summary>
		/// Schlussrechnung is also a raw nullable short with no boolean conversion. Any meaning of
		/// its values lies with the caller.
		/// </summary>
		public short? Schlussrechnung
		{
			get { return GetNullableInt16(TempPrintBelegKopfVKItem.SchlussrechnungFieldID); }
			set { this[TempPrintBelegKopfVKItem.SchlussrechnungFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public short SchlussrechnungValue
		{
			get { return GetInt16(TempPrintBelegKopfVKItem.SchlussrechnungFieldID); }
        }
		/// <summary>
		/// ZwischensummeDiff and ZwischensummeDiffEuro are stored columns like the other amounts.
		/// They are not computed from Zwischensumme here.
		/// </summary>
		public decimal? ZwischensummeDiff
		{
			get { return GetNullableDecimal(TempPrintBelegKopfVKItem.ZwischensummeDiffFieldID); }
			set { this[TempPrintBelegKopfVKItem.ZwischensummeDiffFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal ZwischensummeDiffValue
		{
			get { return GetDecimal(TempPrintBelegKopfVKItem.ZwischensummeDiffFieldID); }
        }
		public decimal? ZwischensummeDiffEuro
		{
			get { return GetNullableDecimal(TempPrintBelegKopfVKItem.ZwischensummeDiffEuroFieldID); }
			set { this[TempPrintBelegKopfVKItem.ZwischensummeDiffEuroFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal ZwischensummeDiffEuroValue
		{
			get { return GetDecimal(TempPrintBelegKopfVKItem.ZwischensummeDiffEuroFieldID); }
        }
		public string Steuernummer
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.SteuernummerFieldID); }
			set { this[TempPrintBelegKopfVKItem.SteuernummerFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string SteuernummerValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.SteuernummerFieldID); }
        }
		public string KundenSteuerNr
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.KundenSteuerNrFieldID); }
			set { this[TempPrintBelegKopfVKItem.KundenSteuerNrFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string KundenSteuerNrValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.KundenSteuerNrFieldID); }
        }
		/// <summary>
		/// ZwischensumOhneAZR and its Diff counterpart follow the same decimal? pattern and are
		/// likewise never derived from the other sums.
		/// </summary>
		public decimal? ZwischensumOhneAZR
		{
			get { return GetNullableDecimal(TempPrintBelegKopfVKItem.ZwischensumOhneAZRFieldID); }
			set { this[TempPrintBelegKopfVKItem.ZwischensumOhneAZRFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal ZwischensumOhneAZRValue
		{
			get { return GetDecimal(TempPrintBelegKopfVKItem.ZwischensumOhneAZRFieldID); }
        }
		public decimal? ZwischensumOhneAZRDiff
		{
			get { return GetNullableDecimal(TempPrintBelegKopfVKItem.ZwischensumOhneAZRDiffFieldID); }
			set { this[TempPrintBelegKopfVKItem.ZwischensumOhneAZRDiffFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal ZwischensumOhneAZRDiffValue
		{
			get { return GetDecimal(TempPrintBelegKopfVKItem.ZwischensumOhneAZRDiffFieldID); }
        }
		/// <summary>
		/// The WS-prefixed columns are plain pass-through values. WSEmail, for example, is stored
		/// without any format check, and WSNettobetrag and WSBruttobetrag are not reconciled with
		/// each other.
		/// </summary>
		public string WSBestellNr
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.WSBestellNrFieldID); }
			set { this[TempPrintBelegKopfVKItem.WSBestellNrFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string WSBestellNrValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.WSBestellNrFieldID); }
        }
		public string WSKdNr
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.WSKdNrFieldID); }
			set { this[TempPrintBelegKopfVKItem.WSKdNrFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string WSKdNrValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.WSKdNrFieldID); }
        }
		public string WSEmail
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.WSEmailFieldID); }
			set { this[TempPrintBelegKopfVKItem.WSEmailFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string WSEmailValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.WSEmailFieldID); }
        }
		public decimal? WSNettobetrag
		{
			get { return GetNullableDecimal(TempPrintBelegKopfVKItem.WSNettobetragFieldID); }
			set { this[TempPrintBelegKopfVKItem.WSNettobetragFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal WSNettobetragValue
		{
			get { return GetDecimal(TempPrintBelegKopfVKItem.WSNettobetragFieldID); }
        }
		public decimal? WSBruttobetrag
		{
			get { return GetNullableDecimal(TempPrintBelegKopfVKItem.WSBruttobetragFieldID); }
			set { this[TempPrintBelegKopfVKItem.WSBruttobetragFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal WSBruttobetragValue
		{
			get { return GetDecimal(TempPrintBelegKopfVKItem.WSBruttobetragFieldID); }
        }
		/// <summary>
		/// Belegkennzeichen is a free string with a GetString twin. No allowed values are enforced.
		/// </summary>
		public string Belegkennzeichen
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.BelegkennzeichenFieldID); }
			set { this[TempPrintBelegKopfVKItem.BelegkennzeichenFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string BelegkennzeichenValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.BelegkennzeichenFieldID); }
        }
		/// <summary>
		/// EUSteuernummer is the last column with a nullable property and a ...Value twin.
		/// </summary>
		public string EUSteuernummer
		{
			get { return GetNullableString(TempPrintBelegKopfVKItem.EUSteuernummerFieldID); }
			set { this[TempPrintBelegKopfVKItem.EUSteuernummerFieldID] = value; }
		}
		
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string EUSteuernummerValue
		{
			get { return GetString(TempPrintBelegKopfVKItem.EUSteuernummerFieldID); }
        }
		
        /// <summary>
        /// Byte array read with GetBytes and written through the indexer. It is hidden from
        /// property grids, and it has a setter but no separate nullable form or twin. No null or
        /// length check is made before the array is handed to the indexer.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [HiddenForDataBindingAttribute]
        public byte[] Timestamp
        {
            get { return GetBytes(TempPrintBelegKopfVKItem.TimestampFieldID); }
            set { this[TempPrintBelegKopfVKItem.TimestampFieldID] = value; }
        }

        #endregion

        /// <summary>
        /// Retrieves the Entity Type that this class is a wrapper for.
        /// </summary>
        public override System.Type EntityType
        {
            // Returns this class's own type, so code working through the EntityItem base can find
            // the concrete entity. A subclass would still report TempPrintBelegKopfVKItem unless
            // it overrides this again.
            get { return typeof(TempPrintBelegKopfVKItem); }
		}
        
        #region Factory Methods

        /// <summary>
        /// Builds a key-only item and attaches the adapter. This method does not call the adapter,
        /// so the new item exists only in memory.
        /// </summary>
        public static TempPrintBelegKopfVKItem Create(IEntityAdapter adapter, int connID, int infodruckId, DateTime infodruckDatum)
        {
            var r = new TempPrintBelegKopfVKItem(connID, infodruckId, infodruckDatum);
			// Adapter is assigned after construction because the key constructor sets none. Delete
			// builds its item without this step.
			r.Adapter = adapter;
            return r;
        }

        /// <summary>
        /// Convenience overload that passes false for uncommittedSnapshot, so only the
        /// five-argument overload can request an uncommitted snapshot.
        /// </summary>
        public static TempPrintBelegKopfVKItem Fetch(IEntityAdapter adapter, int connID, int infodruckId, DateTime infodruckDatum)
        {
			return TempPrintBelegKopfVKItem.Fetch(adapter, connID, infodruckId, infodruckDatum, false);
        }
        
        
        /// <summary>
        /// Builds a QueryParameterList with one clause parameter per key column, keyed by the same
        /// FieldID strings the properties use, then delegates to the QueryParameterList overload.
        /// The uncommittedSnapshot flag is copied onto the list unchanged, and how it is honoured
        /// is up to the adapter.
        /// </summary>
        public static TempPrintBelegKopfVKItem Fetch(IEntityAdapter adapter, int connID, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
            
            // The clauses are added in key order. For example, Fetch(adapter, 5, 12, d) adds
            // ConnID = 5, InfodruckId = 12 and InfodruckDatum = d, with d passed exactly as given.
            parameters.AddClauseParameter(TempPrintBelegKopfVKItem.ConnIDFieldID, connID);
            parameters.AddClauseParameter(TempPrintBelegKopfVKItem.InfodruckIdFieldID, infodruckId);
            parameters.AddClauseParameter(TempPrintBelegKopfVKItem.InfodruckDatumFieldID, infodruckDatum);

			return TempPrintBelegKopfVKItem.Fetch(adapter, parameters);
        }
        
		/// <summary>
		/// Retrieves TempPrintBelegKopfVKItem objects from the database
		/// </summary>
		/// <param name="adapter">The EntityAdapter to be used to load the entity</param>
		/// <param name='parameters'>QueryParameterList</param>		
        public static TempPrintBelegKopfVKItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
			// Hands the parameters straight to the adapter's generic Fetch. What comes back when
			// no row matches is decided by the adapter.
			return adapter.Fetch<TempPrintBelegKopfVKItem>(parameters);
        }
        
		/// <summary>
		/// Deletes by key without loading the row first: a fresh item carrying only ConnID,
		/// InfodruckId and InfodruckDatum is passed to TryDelete. The item is not given the
		/// adapter; instead the adapter receives the item. Only the IsSucceeded flag of the result
		/// is returned, so any other detail the result carries is dropped here.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int connID, int infodruckId, DateTime infodruckDatum)
        {
            var item = new TempPrintBelegKopfVKItem(connID, infodruckId, infodruckDatum);
			return adapter.TryDelete(item).IsSucceeded;
        }
        #endregion Factory Methods

        #region Referential Integrity

		/// <summary>
		/// Empty override: the childEntity argument is ignored, and calling this leaves both this
		/// item and the child unchanged.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
		}

        #endregion
    }
}
