/*
 * Holds one VKBelegeStuecklisten row as a field-keyed entity. Every property reads and writes a
 * named value through the EntityItem base, using the string constants as keys. Nullable properties
 * are paired with read-only Value properties that read the same field through the non-nullable
 * getters and are hidden from binding. Three flag properties map Boolean to the Int16 values -1
 * and 0. The static Create, Fetch and Delete methods take an IEntityAdapter and identify a row by
 * the pair BelPosStID and Mandant.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Data;
	using System.ComponentModel;
	using Renlarex.OfficeLine.Data;
	
	#pragma warning disable 1591
	
	
	/// <summary>
	/// Every field value lives in the base entity's storage rather than in C# fields, and the
	/// properties below only wrap it. Adding a column therefore means adding a name constant and a
	/// property that uses it. The row key is the combination BelPosStID plus Mandant, as used by
	/// the key constructor, Create, Fetch, Delete and VKBelegeStuecklistenSet.FindItem.
	/// </summary>
	[Serializable()]
	public class VKBelegeStuecklistenItem : EntityItem
	{
		#region Field Constants
		
		/// <summary>
		/// Each constant is the exact field name passed to the indexer, to the typed getters and to
		/// query clause parameters. Changing a value here changes which stored field every accessor
		/// and query touches, while the constant names stay the same.
		/// </summary>
		public const string BelPosStIDFieldID = "BelPosStID";
		public const string MandantFieldID = "Mandant";
		public const string BelPosIDFieldID = "BelPosID";
		public const string BelIDFieldID = "BelID";
		public const string VorPosStIDFieldID = "VorPosStID";
		public const string ReferenzFieldID = "Referenz";
		public const string ArtikelnummerFieldID = "Artikelnummer";
		public const string AuspraegungIDFieldID = "AuspraegungID";
		public const string StuecklistenTypFieldID = "StuecklistenTyp";
		public const string NachweispflichtFieldID = "Nachweispflicht";
		public const string ArtikelgruppeFieldID = "Artikelgruppe";
		public const string HauptartikelgruppeFieldID = "Hauptartikelgruppe";
		public const string VaterartikelgruppeFieldID = "Vaterartikelgruppe";
		public const string Bezeichnung1FieldID = "Bezeichnung1";
		public const string Bezeichnung2FieldID = "Bezeichnung2";
		public const string SteuercodeFieldID = "Steuercode";
		public const string SteuerklasseFieldID = "Steuerklasse";
		public const string ErloescodeFieldID = "Erloescode";
		public const string WareneinsatzcodeFieldID = "Wareneinsatzcode";
		public const string WarenbestandcodeFieldID = "Warenbestandcode";
		public const string SachkontoFieldID = "Sachkonto";
		public const string SachkontoWZFieldID = "SachkontoWZ";
		public const string SachkontoWBFieldID = "SachkontoWB";
		public const string EinzelpreisFieldID = "Einzelpreis";
		public const string EinzelpreisManuellFieldID = "EinzelpreisManuell";
		public const string EinzelpreisNksFieldID = "EinzelpreisNks";
		public const string GesamtpreisFieldID = "Gesamtpreis";
		public const string GesamtpreisInternEWFieldID = "GesamtpreisInternEW";
		public const string MittlererEKFieldID = "MittlererEK";
		public const string RoherloesFieldID = "Roherloes";
		public const string MengeFaktorFieldID = "MengeFaktor";
		public const string MengeBasisFieldID = "MengeBasis";
		public const string MengeBasiseinheitFieldID = "MengeBasiseinheit";
		public const string MengeBasisNKSFieldID = "MengeBasisNKS";
		public const string PreiseinheitFieldID = "Preiseinheit";
		public const string StatistikkennzeichenFieldID = "Statistikkennzeichen";
		public const string ChargenpflichtFieldID = "Chargenpflicht";
		public const string EinzelgewichtFieldID = "Einzelgewicht";
		public const string SortierungFieldID = "Sortierung";
		public const string ArtikelartFieldID = "Artikelart";
		public const string RessourcenRefFieldID = "RessourcenRef";
		public const string LagerplatzzuordnungFieldID = "Lagerplatzzuordnung";
		public const string SaveStatusFieldID = "SaveStatus";
		public const string ProjektEKBelPosIDFieldID = "ProjektEKBelPosID";
		public const string MittlererEKManuellFieldID = "MittlererEKManuell";
		public const string EinzeleigenmasseFieldID = "Einzeleigenmasse";
		public const string TimestampFieldID = "Timestamp";
		
		#endregion
		
		#region Constructors
		
		/// <summary>
		/// Leaves every field unassigned and attaches no adapter; Create is the shown path that
		/// also sets Adapter.
		/// </summary>
		public VKBelegeStuecklistenItem()
		{
		}
		
		/// <summary>
		/// Fills only the two key fields, which is all Delete needs to describe the row to remove;
		/// all other fields stay unassigned.
		/// </summary>
		public VKBelegeStuecklistenItem(int belPosStID, Int16 mandant)
		{
			this.BelPosStID = belPosStID;
			this.Mandant = mandant;
		}
		
		/// <summary>
		/// Builds a copy of source whose key BelPosStID is set to 0 after cloning, so the copy does
		/// not carry the source's row identifier; Mandant and the other cloned values are kept.
		/// </summary>
		public VKBelegeStuecklistenItem(VKBelegeStuecklistenItem source)
		{
			this.Clone(source);
			// This must run after Clone, otherwise Clone would write the source's key back over
			// it; with source.BelPosStID = 57 the copy ends with BelPosStID 0.
			this.BelPosStID = 0;
		}
		
		#endregion
		#region Field Accessors
		
		/// <summary>
		/// First key part, exposed as a plain Int32 with no nullable variant and read through
		/// GetInt32.
		/// </summary>
		public Int32 BelPosStID
		{
			get
			{
				return this.GetInt32(BelPosStIDFieldID);
			}
			set
			{
				// Writes through the base indexer, so the value is stored under the field name
				// exactly like any other field.
				this[BelPosStIDFieldID] = value;
			}
		}
		
		
		/// <summary>
		/// Second key part, read as Int16; every Fetch, Delete and FindItem passes it together with
		/// BelPosStID.
		/// </summary>
		public Int16 Mandant
		{
			get
			{
				return this.GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}
		
		
		/// <summary>
		/// From here on most fields follow one pattern: a nullable property that reads through a
		/// nullable getter and accepts null on set, plus a read-only companion ending in Value.
		/// </summary>
		public Nullable<Int32> BelPosID
		{
			get
			{
				return this.GetNullableInt32(BelPosIDFieldID);
			}
			set
			{
				this[BelPosIDFieldID] = value;
			}
		}
		
		/// <summary>
		/// The Value companion reads the same field through GetInt32 and has no setter, so what it
		/// returns for a null field is decided by that getter. Browsable(false) keeps it out of
		/// property grids, and HiddenForDataBinding marks it for binding code to skip.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 BelPosIDValue
		{
			get
			{
				return this.GetInt32(BelPosIDFieldID);
			}
		}
		
		
		/// <summary>
		/// BelID is a nullable Int32 in the same pair pattern; nothing in this class keeps it in
		/// step with BelPosID.
		/// </summary>
		public Nullable<Int32> BelID
		{
			get
			{
				return this.GetNullableInt32(BelIDFieldID);
			}
			set
			{
				this[BelIDFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 BelIDValue
		{
			get
			{
				return this.GetInt32(BelIDFieldID);
			}
		}
		
		
		/// <summary>
		/// VorPosStID is a nullable Int32, and its Value companion below reads it as a plain
		/// integer.
		/// </summary>
		public Nullable<Int32> VorPosStID
		{
			get
			{
				return this.GetNullableInt32(VorPosStIDFieldID);
			}
			set
			{
				this[VorPosStIDFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 VorPosStIDValue
		{
			get
			{
				return this.GetInt32(VorPosStIDFieldID);
			}
		}
		
		
		/// <summary>
		/// Referenz uses the same nullable Int32 pair.
		/// </summary>
		public Nullable<Int32> Referenz
		{
			get
			{
				return this.GetNullableInt32(ReferenzFieldID);
			}
			set
			{
				this[ReferenzFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 ReferenzValue
		{
			get
			{
				return this.GetInt32(ReferenzFieldID);
			}
		}
		
		
		/// <summary>
		/// String fields read through GetNullableString, while their Value companion reads through
		/// GetString. The setter stores whatever reference is passed, null included.
		/// </summary>
		public String Artikelnummer
		{
			get
			{
				return this.GetNullableString(ArtikelnummerFieldID);
			}
			set
			{
				this[ArtikelnummerFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String ArtikelnummerValue
		{
			get
			{
				return this.GetString(ArtikelnummerFieldID);
			}
		}
		
		
		/// <summary>
		/// AuspraegungID is a nullable Int32 with a read-only Value companion.
		/// </summary>
		public Nullable<Int32> AuspraegungID
		{
			get
			{
				return this.GetNullableInt32(AuspraegungIDFieldID);
			}
			set
			{
				this[AuspraegungIDFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 AuspraegungIDValue
		{
			get
			{
				return this.GetInt32(AuspraegungIDFieldID);
			}
		}
		
		
		/// <summary>
		/// StuecklistenTyp is stored as Int16, so assigning it needs an Int16 or a nullable Int16,
		/// and StuecklistenTypValue gives the plain Int16 reading.
		/// </summary>
		public Nullable<Int16> StuecklistenTyp
		{
			get
			{
				return this.GetNullableInt16(StuecklistenTypFieldID);
			}
			set
			{
				this[StuecklistenTypFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int16 StuecklistenTypValue
		{
			get
			{
				return this.GetInt16(StuecklistenTypFieldID);
			}
		}
		
		
		/// <summary>
		/// Nachweispflicht is a nullable Int16 rather than a Boolean, so unlike EinzelpreisManuell
		/// it keeps its raw number with no -1/0 mapping.
		/// </summary>
		public Nullable<Int16> Nachweispflicht
		{
			get
			{
				return this.GetNullableInt16(NachweispflichtFieldID);
			}
			set
			{
				this[NachweispflichtFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int16 NachweispflichtValue
		{
			get
			{
				return this.GetInt16(NachweispflichtFieldID);
			}
		}
		
		
		/// <summary>
		/// Artikelgruppe, Hauptartikelgruppe and Vaterartikelgruppe are independent string fields;
		/// no setter here checks one against another.
		/// </summary>
		public String Artikelgruppe
		{
			get
			{
				return this.GetNullableString(ArtikelgruppeFieldID);
			}
			set
			{
				this[ArtikelgruppeFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String ArtikelgruppeValue
		{
			get
			{
				return this.GetString(ArtikelgruppeFieldID);
			}
		}
		
		
		public String Hauptartikelgruppe
		{
			get
			{
				return this.GetNullableString(HauptartikelgruppeFieldID);
			}
			set
			{
				this[HauptartikelgruppeFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String HauptartikelgruppeValue
		{
			get
			{
				return this.GetString(HauptartikelgruppeFieldID);
			}
		}
		
		
		public String Vaterartikelgruppe
		{
			get
			{
				return this.GetNullableString(VaterartikelgruppeFieldID);
			}
			set
			{
				this[VaterartikelgruppeFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String VaterartikelgruppeValue
		{
			get
			{
				return this.GetString(VaterartikelgruppeFieldID);
			}
		}
		
		
		/// <summary>
		/// Bezeichnung1 and Bezeichnung2 are separate string fields with the same nullable and
		/// Value readers.
		/// </summary>
		public String Bezeichnung1
		{
			get
			{
				return this.GetNullableString(Bezeichnung1FieldID);
			}
			set
			{
				this[Bezeichnung1FieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String Bezeichnung1Value
		{
			get
			{
				return this.GetString(Bezeichnung1FieldID);
			}
		}
		
		
		public String Bezeichnung2
		{
			get
			{
				return this.GetNullableString(Bezeichnung2FieldID);
			}
			set
			{
				this[Bezeichnung2FieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String Bezeichnung2Value
		{
			get
			{
				return this.GetString(Bezeichnung2FieldID);
			}
		}
		
		
		/// <summary>
		/// Steuercode through Warenbestandcode are five nullable Int16 fields in the same pattern,
		/// and each Value companion reads through GetInt16.
		/// </summary>
		public Nullable<Int16> Steuercode
		{
			get
			{
				return this.GetNullableInt16(SteuercodeFieldID);
			}
			set
			{
				this[SteuercodeFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int16 SteuercodeValue
		{
			get
			{
				return this.GetInt16(SteuercodeFieldID);
			}
		}
		
		
		public Nullable<Int16> Steuerklasse
		{
			get
			{
				return this.GetNullableInt16(SteuerklasseFieldID);
			}
			set
			{
				this[SteuerklasseFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int16 SteuerklasseValue
		{
			get
			{
				return this.GetInt16(SteuerklasseFieldID);
			}
		}
		
		
		public Nullable<Int16> Erloescode
		{
			get
			{
				return this.GetNullableInt16(ErloescodeFieldID);
			}
			set
			{
				this[ErloescodeFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int16 ErloescodeValue
		{
			get
			{
				return this.GetInt16(ErloescodeFieldID);
			}
		}
		
		
		public Nullable<Int16> Wareneinsatzcode
		{
			get
			{
				return this.GetNullableInt16(WareneinsatzcodeFieldID);
			}
			set
			{
				this[WareneinsatzcodeFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int16 WareneinsatzcodeValue
		{
			get
			{
				return this.GetInt16(WareneinsatzcodeFieldID);
			}
		}
		
		
		public Nullable<Int16> Warenbestandcode
		{
			get
			{
				return this.GetNullableInt16(WarenbestandcodeFieldID);
			}
			set
			{
				this[WarenbestandcodeFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int16 WarenbestandcodeValue
		{
			get
			{
				return this.GetInt16(WarenbestandcodeFieldID);
			}
		}
		
		
		/// <summary>
		/// Sachkonto, SachkontoWZ and SachkontoWB are stored as strings, not numbers, and no format
		/// is checked on set.
		/// </summary>
		public String Sachkonto
		{
			get
			{
				return this.GetNullableString(SachkontoFieldID);
			}
			set
			{
				this[SachkontoFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String SachkontoValue
		{
			get
			{
				return this.GetString(SachkontoFieldID);
			}
		}
		
		
		public String SachkontoWZ
		{
			get
			{
				return this.GetNullableString(SachkontoWZFieldID);
			}
			set
			{
				this[SachkontoWZFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String SachkontoWZValue
		{
			get
			{
				return this.GetString(SachkontoWZFieldID);
			}
		}
		
		
		public String SachkontoWB
		{
			get
			{
				return this.GetNullableString(SachkontoWBFieldID);
			}
			set
			{
				this[SachkontoWBFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String SachkontoWBValue
		{
			get
			{
				return this.GetString(SachkontoWBFieldID);
			}
		}
		
		
		/// <summary>
		/// Money and quantity fields from here on use Decimal. The setter stores the nullable
		/// Decimal as given, with no rounding here, even though EinzelpreisNks exists as a separate
		/// field.
		/// </summary>
		public Nullable<Decimal> Einzelpreis
		{
			get
			{
				return this.GetNullableDecimal(EinzelpreisFieldID);
			}
			set
			{
				this[EinzelpreisFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Decimal EinzelpreisValue
		{
			get
			{
				return this.GetDecimal(EinzelpreisFieldID);
			}
		}
		
		
		/// <summary>
		/// Boolean view over an Int16 field. The getter converts with Convert.ToBoolean, so any
		/// nonzero stored value reads as true, and the setter writes -1 for true and 0 for false.
		/// For example, a stored 1 reads as true, and setting true then stores -1.
		/// </summary>
		public Boolean EinzelpreisManuell
		{
			get
			{
				// The field is read through GetInt16 first, so the result for a null field depends
				// on that getter.
				return Convert.ToBoolean(this.GetInt16(EinzelpreisManuellFieldID));
			}
			set
			{
				// The explicit Int16 casts matter: a bare int literal here would box an Int32
				// rather than an Int16 into the indexer.
				if (value)
				{
					this[EinzelpreisManuellFieldID] = (Int16)(-1);
				} else
				{
					this[EinzelpreisManuellFieldID] = (Int16)0;
				}
			}
		}
		
		
		/// <summary>
		/// EinzelpreisNks is kept as a nullable Int16 beside Einzelpreis; nothing here applies it
		/// to the price.
		/// </summary>
		public Nullable<Int16> EinzelpreisNks
		{
			get
			{
				return this.GetNullableInt16(EinzelpreisNksFieldID);
			}
			set
			{
				this[EinzelpreisNksFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int16 EinzelpreisNksValue
		{
			get
			{
				return this.GetInt16(EinzelpreisNksFieldID);
			}
		}
		
		
		/// <summary>
		/// Gesamtpreis is stored separately as a Decimal; no property recomputes it from
		/// Einzelpreis and the quantity fields.
		/// </summary>
		public Nullable<Decimal> Gesamtpreis
		{
			get
			{
				return this.GetNullableDecimal(GesamtpreisFieldID);
			}
			set
			{
				this[GesamtpreisFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Decimal GesamtpreisValue
		{
			get
			{
				return this.GetDecimal(GesamtpreisFieldID);
			}
		}
		
		
		/// <summary>
		/// GesamtpreisInternEW is another independently stored nullable Decimal.
		/// </summary>
		public Nullable<Decimal> GesamtpreisInternEW
		{
			get
			{
				return this.GetNullableDecimal(GesamtpreisInternEWFieldID);
			}
			set
			{
				this[GesamtpreisInternEWFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Decimal GesamtpreisInternEWValue
		{
			get
			{
				return this.GetDecimal(GesamtpreisInternEWFieldID);
			}
		}
		
		
		/// <summary>
		/// MittlererEK is paired with the MittlererEKManuell flag further down, but this setter
		/// does not touch that flag.
		/// </summary>
		public Nullable<Decimal> MittlererEK
		{
			get
			{
				return this.GetNullableDecimal(MittlererEKFieldID);
			}
			set
			{
				this[MittlererEKFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Decimal MittlererEKValue
		{
			get
			{
				return this.GetDecimal(MittlererEKFieldID);
			}
		}
		
		
		/// <summary>
		/// Roherloes is a nullable Decimal that, like the other amounts, is only stored and never
		/// derived here.
		/// </summary>
		public Nullable<Decimal> Roherloes
		{
			get
			{
				return this.GetNullableDecimal(RoherloesFieldID);
			}
			set
			{
				this[RoherloesFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Decimal RoherloesValue
		{
			get
			{
				return this.GetDecimal(RoherloesFieldID);
			}
		}
		
		
		/// <summary>
		/// MengeFaktor, MengeBasis and the unit and NKS fields below are separate values; setting
		/// one does not update another.
		/// </summary>
		public Nullable<Decimal> MengeFaktor
		{
			get
			{
				return this.GetNullableDecimal(MengeFaktorFieldID);
			}
			set
			{
				this[MengeFaktorFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Decimal MengeFaktorValue
		{
			get
			{
				return this.GetDecimal(MengeFaktorFieldID);
			}
		}
		
		
		public Nullable<Decimal> MengeBasis
		{
			get
			{
				return this.GetNullableDecimal(MengeBasisFieldID);
			}
			set
			{
				this[MengeBasisFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Decimal MengeBasisValue
		{
			get
			{
				return this.GetDecimal(MengeBasisFieldID);
			}
		}
		
		
		/// <summary>
		/// MengeBasiseinheit is a string unit field in the nullable and Value pattern.
		/// </summary>
		public String MengeBasiseinheit
		{
			get
			{
				return this.GetNullableString(MengeBasiseinheitFieldID);
			}
			set
			{
				this[MengeBasiseinheitFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String MengeBasiseinheitValue
		{
			get
			{
				return this.GetString(MengeBasiseinheitFieldID);
			}
		}
		
		
		/// <summary>
		/// MengeBasisNKS is a nullable Int16 beside MengeBasis, in the same shape as
		/// EinzelpreisNks.
		/// </summary>
		public Nullable<Int16> MengeBasisNKS
		{
			get
			{
				return this.GetNullableInt16(MengeBasisNKSFieldID);
			}
			set
			{
				this[MengeBasisNKSFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int16 MengeBasisNKSValue
		{
			get
			{
				return this.GetInt16(MengeBasisNKSFieldID);
			}
		}
		
		
		/// <summary>
		/// Preiseinheit is a nullable Int32, wider than the Int16 code fields, and its Value
		/// companion reads through GetInt32.
		/// </summary>
		public Nullable<Int32> Preiseinheit
		{
			get
			{
				return this.GetNullableInt32(PreiseinheitFieldID);
			}
			set
			{
				this[PreiseinheitFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 PreiseinheitValue
		{
			get
			{
				return this.GetInt32(PreiseinheitFieldID);
			}
		}
		
		
		/// <summary>
		/// Statistikkennzeichen and the following Chargenpflicht are nullable Int16 fields kept as
		/// raw numbers.
		/// </summary>
		public Nullable<Int16> Statistikkennzeichen
		{
			get
			{
				return this.GetNullableInt16(StatistikkennzeichenFieldID);
			}
			set
			{
				this[StatistikkennzeichenFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int16 StatistikkennzeichenValue
		{
			get
			{
				return this.GetInt16(StatistikkennzeichenFieldID);
			}
		}
		
		
		public Nullable<Int16> Chargenpflicht
		{
			get
			{
				return this.GetNullableInt16(ChargenpflichtFieldID);
			}
			set
			{
				this[ChargenpflichtFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int16 ChargenpflichtValue
		{
			get
			{
				return this.GetInt16(ChargenpflichtFieldID);
			}
		}
		
		
		/// <summary>
		/// Einzelgewicht is a nullable Decimal.
		/// </summary>
		public Nullable<Decimal> Einzelgewicht
		{
			get
			{
				return this.GetNullableDecimal(EinzelgewichtFieldID);
			}
			set
			{
				this[EinzelgewichtFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Decimal EinzelgewichtValue
		{
			get
			{
				return this.GetDecimal(EinzelgewichtFieldID);
			}
		}
		
		
		/// <summary>
		/// Sortierung is a nullable Int32 read through GetNullableInt32, and its Value companion
		/// gives a plain Int32.
		/// </summary>
		public Nullable<Int32> Sortierung
		{
			get
			{
				return this.GetNullableInt32(SortierungFieldID);
			}
			set
			{
				this[SortierungFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 SortierungValue
		{
			get
			{
				return this.GetInt32(SortierungFieldID);
			}
		}
		
		
		/// <summary>
		/// Artikelart is a nullable Int16.
		/// </summary>
		public Nullable<Int16> Artikelart
		{
			get
			{
				return this.GetNullableInt16(ArtikelartFieldID);
			}
			set
			{
				this[ArtikelartFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int16 ArtikelartValue
		{
			get
			{
				return this.GetInt16(ArtikelartFieldID);
			}
		}
		
		
		/// <summary>
		/// RessourcenRef is a string field in the usual pair.
		/// </summary>
		public String RessourcenRef
		{
			get
			{
				return this.GetNullableString(RessourcenRefFieldID);
			}
			set
			{
				this[RessourcenRefFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String RessourcenRefValue
		{
			get
			{
				return this.GetString(RessourcenRefFieldID);
			}
		}
		
		
		/// <summary>
		/// Uses the same Boolean-over-Int16 mapping as EinzelpreisManuell: nonzero reads as true,
		/// and writes store -1 or 0.
		/// </summary>
		public Boolean Lagerplatzzuordnung
		{
			get
			{
				return Convert.ToBoolean(this.GetInt16(LagerplatzzuordnungFieldID));
			}
			set
			{
				if (value)
				{
					this[LagerplatzzuordnungFieldID] = (Int16)(-1);
				} else
				{
					this[LagerplatzzuordnungFieldID] = (Int16)0;
				}
			}
		}
		
		
		/// <summary>
		/// SaveStatus is a nullable Int32; nothing in this class sets it other than this setter.
		/// </summary>
		public Nullable<Int32> SaveStatus
		{
			get
			{
				return this.GetNullableInt32(SaveStatusFieldID);
			}
			set
			{
				this[SaveStatusFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 SaveStatusValue
		{
			get
			{
				return this.GetInt32(SaveStatusFieldID);
			}
		}
		
		
		/// <summary>
		/// ProjektEKBelPosID is a nullable Int32 with its Value companion.
		/// </summary>
		public Nullable<Int32> ProjektEKBelPosID
		{
			get
			{
				return this.GetNullableInt32(ProjektEKBelPosIDFieldID);
			}
			set
			{
				this[ProjektEKBelPosIDFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int32 ProjektEKBelPosIDValue
		{
			get
			{
				return this.GetInt32(ProjektEKBelPosIDFieldID);
			}
		}
		
		
		/// <summary>
		/// This is the third Boolean field in the -1/0 convention. Writing true and then false
		/// stores -1 and then 0, and a raw 1 written through the indexer still reads as true.
		/// </summary>
		public Boolean MittlererEKManuell
		{
			get
			{
				return Convert.ToBoolean(this.GetInt16(MittlererEKManuellFieldID));
			}
			set
			{
				if (value)
				{
					this[MittlererEKManuellFieldID] = (Int16)(-1);
				} else
				{
					this[MittlererEKManuellFieldID] = (Int16)0;
				}
			}
		}
		
		
		/// <summary>
		/// Einzeleigenmasse is a nullable Decimal and the last field in the pair pattern.
		/// </summary>
		public Nullable<Decimal> Einzeleigenmasse
		{
			get
			{
				return this.GetNullableDecimal(EinzeleigenmasseFieldID);
			}
			set
			{
				this[EinzeleigenmasseFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Decimal EinzeleigenmasseValue
		{
			get
			{
				return this.GetDecimal(EinzeleigenmasseFieldID);
			}
		}
		
		
		/// <summary>
		/// Timestamp is a byte array read through GetBytes and hidden from binding; neither the
		/// constructors nor Create set it.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Byte[] Timestamp
		{
			get
			{
				return this.GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}
		#endregion
		
		/// <summary>
		/// Reports the item type to the base class; VKBelegeStuecklistenSet returns this same type.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(VKBelegeStuecklistenItem);
			}
		}
		
		/// <summary>
		/// Builds a key-only item and attaches the adapter; it reads and writes nothing through the
		/// adapter.
		/// </summary>
		public static VKBelegeStuecklistenItem Create(IEntityAdapter adapter, int belPosStID, Int16 mandant)
		{
			VKBelegeStuecklistenItem newItem = new VKBelegeStuecklistenItem(belPosStID, mandant);
			newItem.Adapter = adapter;
			return newItem;
		}
		
		/// <summary>
		/// Key-based fetch that passes uncommittedSnapshot as false.
		/// </summary>
		public static VKBelegeStuecklistenItem Fetch(IEntityAdapter adapter, int belPosStID, Int16 mandant)
		{
			return Fetch(adapter, belPosStID, mandant, false);
		}
		
		/// <summary>
		/// Turns the key into clause parameters and goes through the parameter overload, so every
		/// key fetch ends in adapter.Fetch&lt;VKBelegeStuecklistenItem&gt;.
		/// </summary>
		public static VKBelegeStuecklistenItem Fetch(IEntityAdapter adapter, int belPosStID, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			// The flag is set on the parameter list before the clauses are added, and the adapter
			// receives it together with them.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(VKBelegeStuecklistenItem.BelPosStIDFieldID, belPosStID);
			parameters.AddClauseParameter(VKBelegeStuecklistenItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// This is the lowest overload: any filter the caller builds goes straight to the adapter,
		/// so the keyed overloads differ only in how they fill the parameters.
		/// </summary>
		public static VKBelegeStuecklistenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<VKBelegeStuecklistenItem>(parameters);
		}
		
		/// <summary>
		/// Deletes by key without loading the row first. A key-only item is handed to TryDelete,
		/// and only the IsSucceeded flag of the result is returned.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int belPosStID, Int16 mandant)
		{
			VKBelegeStuecklistenItem item = new VKBelegeStuecklistenItem(belPosStID, mandant);
			return adapter.TryDelete(item).IsSucceeded;
		}
		
		#region Child Cascading Updates
		
		/// <summary>
		/// Empty override of the base hook, so changes to this item push no values into any child
		/// entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		
		#endregion
	}
}
