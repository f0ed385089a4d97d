using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{

	/// <summary>
	/// Represents a record in the table NaKaErfassung.<br/>
	/// Stopweg und sonstige Leistungen
	/// </summary>
	[Serializable()]
	public class NakaErfassungItem : EntityItem
	{
		#region Field Identifiers

		/// <summary>
		/// Field identifier for the database field NaKaID.
		/// </summary>
		public const string NaKaIDFieldID = "NaKaID";

		/// <summary>
		/// Field identifier for the database field Mandant.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Field identifier for the database field Projektnummer.
		/// </summary>
		public const string ProjektnummerFieldID = "Projektnummer";

		/// <summary>
		/// Field identifier for the database field VorPosID.
		/// </summary>
		public const string VorPosIDFieldID = "VorPosID";

		/// <summary>
		/// Field identifier for the database field Bearbeiter.
		/// </summary>
		public const string BearbeiterFieldID = "Bearbeiter";

		/// <summary>
		/// Field identifier for the database field Mitarbeiter.
		/// </summary>
		public const string MitarbeiterFieldID = "Mitarbeiter";

		/// <summary>
		/// Field identifier for the database field Ressource.
		/// </summary>
		public const string RessourceFieldID = "Ressource";

		/// <summary>
		/// Field identifier for the database field Erfassungsdatum.
		/// </summary>
		public const string ErfassungsdatumFieldID = "Erfassungsdatum";

		/// <summary>
		/// Field identifier for the database field Verbrauchsdatum.
		/// </summary>
		public const string VerbrauchsdatumFieldID = "Verbrauchsdatum";

		/// <summary>
		/// Field identifier for the database field Artikelnummer.
		/// </summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";

		/// <summary>
		/// Field identifier for the database field AuspraegungID.
		/// </summary>
		public const string AuspraegungIDFieldID = "AuspraegungID";

		/// <summary>
		/// Field identifier for the database field METyp.
		/// </summary>
		public const string METypFieldID = "METyp";

		/// <summary>
		/// Field identifier for the database field MengeBasis.
		/// </summary>
		public const string MengeBasisFieldID = "MengeBasis";

		/// <summary>
		/// Field identifier for the database field MengeVK.
		/// </summary>
		public const string MengeVKFieldID = "MengeVK";

		/// <summary>
		/// Field identifier for the database field MengeLager.
		/// </summary>
		public const string MengeLagerFieldID = "MengeLager";

		/// <summary>
		/// Field identifier for the database field Mengeneinheit.
		/// </summary>
		public const string MengeneinheitFieldID = "Mengeneinheit";

		/// <summary>
		/// Field identifier for the database field IstStckElement.
		/// </summary>
		public const string IstStckElementFieldID = "IstStckElement";

		/// <summary>
		/// Field identifier for the database field Memo.
		/// </summary>
		public const string MemoFieldID = "Memo";

		/// <summary>
		/// Field identifier for the database field EinzelpreisVK.
		/// </summary>
		public const string EinzelpreisVKFieldID = "EinzelpreisVK";

		/// <summary>
		/// Field identifier for the database field EinzelpreisEK.
		/// </summary>
		public const string EinzelpreisEKFieldID = "EinzelpreisEK";

		/// <summary>
		/// Field identifier for the database field Verknuepfung.
		/// </summary>
		public const string VerknuepfungFieldID = "Verknuepfung";

		/// <summary>
		/// Field identifier for the database field Status.
		/// </summary>
		public const string StatusFieldID = "Status";

		/// <summary>
		/// Field identifier for the database field RueckmeldungId.
		/// </summary>
		public const string RueckmeldungIdFieldID = "RueckmeldungId";

		/// <summary>
		/// Field identifier for the database field Lohnartennummer.
		/// </summary>
		public const string LohnartennummerFieldID = "Lohnartennummer";

		/// <summary>
		/// Field identifier for the database field Lohnuebergabe.
		/// </summary>
		public const string LohnuebergabeFieldID = "Lohnuebergabe";

		/// <summary>
		/// Field identifier for the database field BuchungsdatumLohn.
		/// </summary>
		public const string BuchungsdatumLohnFieldID = "BuchungsdatumLohn";

		/// <summary>
		/// Field identifier for the database field Lohnzuschlag.
		/// </summary>
		public const string LohnzuschlagFieldID = "Lohnzuschlag";

		/// <summary>
		/// Field identifier for the database field Lohnverrechnungssatz.
		/// </summary>
		public const string LohnverrechnungssatzFieldID = "Lohnverrechnungssatz";

		/// <summary>
		/// Field identifier for the database field UmrechnungsfaktorVK.
		/// </summary>
		public const string UmrechnungsfaktorVKFieldID = "UmrechnungsfaktorVK";

		/// <summary>
		/// Field identifier for the database field Timestamp.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";


		#endregion


		/// <summary>
		/// Number of record in NaKaErfassung
		/// </summary>
		public int NaKaID
		{
			get { return GetInt32(NaKaIDFieldID); }
			set { this[NaKaIDFieldID] = value; }
		}

		/// <summary>
		/// Mandant to whom this data record belongs to
		/// </summary>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Projektnummer
		/// </summary>
		public string Projektnummer
		{
			get { return GetString(ProjektnummerFieldID); }
			set { this[ProjektnummerFieldID] = value; }
		}

		/// <summary>
		/// Referenz von NaKaErfassung auf VorPos
		/// </summary>
		public int? VorPosID
		{
			get { return GetNullableInt32(VorPosIDFieldID); }
			set { this[VorPosIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the constrained field VorPosID.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public int VorPosIDValue
		{
			get { return GetInt32(VorPosIDFieldID); }
		}

		/// <summary>
		/// User account of the office automation user who created the current record
		/// </summary>
		public string Bearbeiter
		{
			get { return GetString(BearbeiterFieldID); }
			set { this[BearbeiterFieldID] = value; }
		}

		/// <summary>
		/// Mitarbeiter
		/// </summary>
		public string Mitarbeiter
		{
			get { return GetNullableString(MitarbeiterFieldID); }
			set { this[MitarbeiterFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the constrained field Mitarbeiter.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string MitarbeiterValue
		{
			get { return GetString(MitarbeiterFieldID); }
		}

		/// <summary>
		/// Ressource
		/// </summary>
		public string Ressource
		{
			get { return GetNullableString(RessourceFieldID); }
			set { this[RessourceFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the constrained field Ressource.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string RessourceValue
		{
			get { return GetString(RessourceFieldID); }
		}

		/// <summary>
		/// Erfassungsdatum
		/// </summary>
		public DateTime? Erfassungsdatum
		{
			get { return GetNullableDateTime(ErfassungsdatumFieldID); }
			set { this[ErfassungsdatumFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the constrained field Erfassungsdatum.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public DateTime ErfassungsdatumValue
		{
			get { return GetDateTime(ErfassungsdatumFieldID); }
		}

		/// <summary>
		/// miscellaneous date field, usually used to save the material issue date
		/// </summary>
		public DateTime? Verbrauchsdatum
		{
			get { return GetNullableDateTime(VerbrauchsdatumFieldID); }
			set { this[VerbrauchsdatumFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the constrained field Verbrauchsdatum.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public DateTime VerbrauchsdatumValue
		{
			get { return GetDateTime(VerbrauchsdatumFieldID); }
		}

		/// <summary>
		/// Artikelnummer
		/// </summary>
		public string Artikelnummer
		{
			get { return GetString(ArtikelnummerFieldID); }
			set { this[ArtikelnummerFieldID] = value; }
		}

		/// <summary>
		/// AuspraegungID
		/// </summary>
		public int AuspraegungID
		{
			get { return GetInt32(AuspraegungIDFieldID); }
			set { this[AuspraegungIDFieldID] = value; }
		}

		/// <summary>
		/// Mengeneinheitentyp
		/// </summary>
		public short METyp
		{
			get { return GetInt16(METypFieldID); }
			set { this[METypFieldID] = value; }
		}

		/// <summary>
		/// MengeBasis
		/// </summary>
		public decimal MengeBasis
		{
			get { return GetDecimal(MengeBasisFieldID); }
			set { this[MengeBasisFieldID] = value; }
		}

		/// <summary>
		/// MengeVK
		/// </summary>
		public decimal MengeVK
		{
			get { return GetDecimal(MengeVKFieldID); }
			set { this[MengeVKFieldID] = value; }
		}

		/// <summary>
		/// MengeLager
		/// </summary>
		public decimal MengeLager
		{
			get { return GetDecimal(MengeLagerFieldID); }
			set { this[MengeLagerFieldID] = value; }
		}

		/// <summary>
		/// Mengeneinheit
		/// </summary>
		public string Mengeneinheit
		{
			get { return GetString(MengeneinheitFieldID); }
			set { this[MengeneinheitFieldID] = value; }
		}

		/// <summary>
		/// Ist StückElement
		/// </summary>
		public bool IstStckElement
		{
			// Any non-zero stored value reads as true, but the setter below only ever writes -1
			// for true and 0 for false.
			get { return Convert.ToBoolean(GetInt16(IstStckElementFieldID)); }
			set
			{
				// The flag is stored as a short using -1 for true and 0 for false, not 1, so other
				// readers of the column see the same encoding.
				if (value)
					this[IstStckElementFieldID] = (short)-1;
				else
					this[IstStckElementFieldID] = (short)0;
			}
		}

		/// <summary>
		/// Memofeld
		/// </summary>
		public string Memo
		{
			get { return GetNullableString(MemoFieldID); }
			set { this[MemoFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the constrained field Memo.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string MemoValue
		{
			get { return GetString(MemoFieldID); }
		}

		/// <summary>
		/// Einzelpreis des Positionsaufrufs (VK)
		/// </summary>
		public decimal? EinzelpreisVK
		{
			get { return GetNullableDecimal(EinzelpreisVKFieldID); }
			set { this[EinzelpreisVKFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the constrained field EinzelpreisVK.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public decimal EinzelpreisVKValue
		{
			get { return GetDecimal(EinzelpreisVKFieldID); }
		}

		/// <summary>
		/// Einzelpreis des Positionsaufrufs (EK)
		/// </summary>
		public decimal? EinzelpreisEK
		{
			get { return GetNullableDecimal(EinzelpreisEKFieldID); }
			set { this[EinzelpreisEKFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the constrained field EinzelpreisEK.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public decimal EinzelpreisEKValue
		{
			get { return GetDecimal(EinzelpreisEKFieldID); }
		}

		/// <summary>
		/// Verknuepfung
		/// </summary>
		public string Verknuepfung
		{
			get { return GetNullableString(VerknuepfungFieldID); }
			set { this[VerknuepfungFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the constrained field Verknuepfung.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string VerknuepfungValue
		{
			get { return GetString(VerknuepfungFieldID); }
		}

		/// <summary>
		/// Status
		/// </summary>
		public string Status
		{
			get { return GetNullableString(StatusFieldID); }
			set { this[StatusFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the constrained field Status.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string StatusValue
		{
			get { return GetString(StatusFieldID); }
		}

		/// <summary>
		/// Rückmeldungs-Id (Tätigkeitszuweisung)
		/// </summary>
		public int? RueckmeldungId
		{
			get { return GetNullableInt32(RueckmeldungIdFieldID); }
			set { this[RueckmeldungIdFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the constrained field RueckmeldungId.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public int RueckmeldungIdValue
		{
			get { return GetInt32(RueckmeldungIdFieldID); }
		}

		/// <summary>
		/// Lohnartennummer
		/// </summary>
		public string Lohnartennummer
		{
			get { return GetNullableString(LohnartennummerFieldID); }
			set { this[LohnartennummerFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the constrained field Lohnartennummer.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string LohnartennummerValue
		{
			get { return GetString(LohnartennummerFieldID); }
		}

		/// <summary>
		/// Wurde der Datensatz an die Lohnabrechnung übergeben (0=nein,-1=ja)
		/// </summary>
		public bool Lohnuebergabe
		{
			// Any non-zero stored value reads as true, matching the documented encoding of 0 for
			// no and -1 for yes.
			get { return Convert.ToBoolean(GetInt16(LohnuebergabeFieldID)); }
			set
			{
				// Writes -1 for true and 0 for false, as the column description requires.
				if (value)
					this[LohnuebergabeFieldID] = (short)-1;
				else
					this[LohnuebergabeFieldID] = (short)0;
			}
		}

		/// <summary>
		/// Buchungsdatum des Datensatzes
		/// </summary>
		public DateTime? BuchungsdatumLohn
		{
			get { return GetNullableDateTime(BuchungsdatumLohnFieldID); }
			set { this[BuchungsdatumLohnFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the constrained field BuchungsdatumLohn.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public DateTime BuchungsdatumLohnValue
		{
			get { return GetDateTime(BuchungsdatumLohnFieldID); }
		}

		/// <summary>
		/// Zuschlag, der für diese Leistung an den Lohnempfänger ausgezahlt werden soll (in Prozent)
		/// </summary>
		public decimal? Lohnzuschlag
		{
			get { return GetNullableDecimal(LohnzuschlagFieldID); }
			set { this[LohnzuschlagFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the constrained field Lohnzuschlag.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public decimal LohnzuschlagValue
		{
			get { return GetDecimal(LohnzuschlagFieldID); }
		}

		/// <summary>
		/// Verrechnungssatz für die Abrechnung der Leistung an den Auftraggeber
		/// </summary>
		public decimal? Lohnverrechnungssatz
		{
			get { return GetNullableDecimal(LohnverrechnungssatzFieldID); }
			set { this[LohnverrechnungssatzFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the constrained field Lohnverrechnungssatz.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public decimal LohnverrechnungssatzValue
		{
			get { return GetDecimal(LohnverrechnungssatzFieldID); }
		}

		/// <summary>
		/// Umrechnungsfaktor zwischen Verkaufseinheit und Basiseinheit
		/// </summary>
		public decimal? UmrechnungsfaktorVK
		{
			get { return GetNullableDecimal(UmrechnungsfaktorVKFieldID); }
			set { this[UmrechnungsfaktorVKFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the constrained field UmrechnungsfaktorVK.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public decimal UmrechnungsfaktorVKValue
		{
			get { return GetDecimal(UmrechnungsfaktorVKFieldID); }
		}

		/// <summary>
		/// Gets or sets the Timestamp of the record.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}


		/// <summary>
		/// Returns the type of the current element.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(NakaErfassungItem);
			}
		}
		/// <summary>
		/// Initializes a new instance of the class using default values.
		/// <param name="adapter">Instance of a valid persistence adapter</param>
		/// </summary>
		public static NakaErfassungItem Create(IEntityAdapter adapter, int naKaID, short mandant)
		{
			// The adapter is attached to the new item so it can later be saved through the same
			// persistence layer; only the key fields are set here.
			return new NakaErfassungItem(naKaID, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches an instance of NakaErfassungItem using an equals comparison in the current transaction snapshot.
		/// </summary>
		public static NakaErfassungItem Fetch(IEntityAdapter adapter, int naKaID, short mandant)
		{
			// The default reads within the current transaction snapshot; pass true to the overload
			// below to use an uncommitted snapshot.
			return Fetch(adapter, naKaID, mandant, false);
		}

		/// <summary>
		/// Fetches an instance of NakaErfassungItem using an equals comparison.
		/// </summary>
		public static NakaErfassungItem Fetch(IEntityAdapter adapter, int naKaID, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// Both key fields are required because NaKaID is only unique together with Mandant.
			parameters.AddClauseParameter(NaKaIDFieldID, naKaID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		///  Fetches an instance of NakaErfassungItem using the given match criteria.
		/// </summary>
		/// <returns>Could be null if no object was found.</returns>
		public static NakaErfassungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns null when no record matches, so callers must check the result before using
			// it.
			return adapter.Fetch<NakaErfassungItem>(parameters);
		}

		/// <summary>
		/// Deletes an instance of NakaErfassungItem using an equals match in the primary key fields.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int naKaID, short mandant)
		{
			// This item carries only the key fields, so the delete is matched on NaKaID and
			// Mandant alone and needs no other field values.
			NakaErfassungItem item = new NakaErfassungItem(naKaID, mandant);
			// The outcome is reported as a bool from IsSucceeded, so callers must check the return
			// value to know whether the delete took effect.
			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// Constructor.
		/// </summary>
		public NakaErfassungItem() { }

		/// <summary>
		/// Creates an instance with the specified data.
		/// </summary>
		public NakaErfassungItem(int naKaID, short mandant)
		{
			NaKaID = naKaID;
			Mandant = mandant;
		}

		/// <summary>
		/// Constructor used for internal purposes only.
		/// </summary>
		public NakaErfassungItem(NakaErfassungItem source)
        {
			// The copy gets every field of the source, including Mandant.
			Clone(source);
			// NaKaID is reset to 0 so the copy is not saved under the source's key and does not
			// address the source record.
			NaKaID = 0;
		}


		/// <summary>
		/// This method is called by an associated DataSet to notify
		/// the element that some of its data has changed.
		/// </summary>
		/// <param name="childEntity">Related data element which has been changed</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
	
}
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	
	/// <summary>
	/// Operates on a set of NakaErfassungItems.
	/// </summary>
	[Serializable()]
	public class NakaErfassungSet : EntitySet<NakaErfassungItem>
	{
		/// <summary>
		/// Returns the contained element type.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(NakaErfassungItem);
			}
		}

		/// <summary>
		/// Fetches an instance of NakaErfassungItem using an equals comparison in the current transaction snapshot.
		/// </summary>
		public static NakaErfassungSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// The default reads within the current transaction snapshot, not an uncommitted one.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches a set of NakaErfassungItems using an equals comparison.
		/// </summary>
		/// <returns>Returns an empty set if no matches were found.</returns>
		public static NakaErfassungSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// Mandant is the only filter, so this returns every record of that client company.
			parameters.AddClauseParameter(NakaErfassungItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetches an instance of NakaErfassungItem using the given match criteria.
		/// </summary>
		/// <returns>Could be null if no object was found.</returns>
		public static NakaErfassungSet  Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The filter is entirely up to the caller, so an empty parameter list is not limited
			// to one client company.
			return adapter.Fetch<NakaErfassungSet>(parameters);
		}


		/// <summary>
		/// Gets the first item matching the supplied criteria using an equals comparisons.
		/// </summary>
		public NakaErfassungItem FindItem(int naKaID, short mandant)
		{
			PredicatePropertyCollection pdc = new PredicatePropertyCollection();

			// Both key fields are matched because NaKaID alone may occur under more than one
			// Mandant.
			pdc.AddEquals(NakaErfassungItem.NaKaIDFieldID, naKaID);
			pdc.AddEquals(NakaErfassungItem.MandantFieldID, mandant);

			// Returns the first match only; with the full key given there is at most one.
			return FindFirst(pdc);
		}
	}
	
}
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	
	/// <summary>
	/// Represents a record in the table Nummernkreise.<br/>
	/// Nummernkreise von Artikeln und Anweisungen
	/// </summary>
	[Serializable()]
	public class NummernkreiseItem : EntityItem
	{
		#region Field Identifiers

		/// <summary>
		/// Field identifier for the database field Nummernkreis.
		/// </summary>
		public const string NummernkreisFieldID = "Nummernkreis";

		/// <summary>
		/// Field identifier for the database field Belegjahr.
		/// </summary>
		public const string BelegjahrFieldID = "Belegjahr";

		/// <summary>
		/// Field identifier for the database field Mandant.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Field identifier for the database field NummerMin.
		/// </summary>
		public const string NummerMinFieldID = "NummerMin";

		/// <summary>
		/// Field identifier for the database field NummerMax.
		/// </summary>
		public const string NummerMaxFieldID = "NummerMax";

		/// <summary>
		/// Field identifier for the database field NummerZuvor.
		/// </summary>
		public const string NummerZuvorFieldID = "NummerZuvor";

		/// <summary>
		/// Field identifier for the database field Timestamp.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";


		#endregion


		/// <summary>
		/// Nummernkreis
		/// </summary>
		public string Nummernkreis
		{
			get { return GetString(NummernkreisFieldID); }
			set { this[NummernkreisFieldID] = value; }
		}

		/// <summary>
		/// Belegjahr
		/// </summary>
		public short Belegjahr
		{
			get { return GetInt16(BelegjahrFieldID); }
			set { this[BelegjahrFieldID] = value; }
		}

		/// <summary>
		/// Mandant to whom this data record belongs to
		/// </summary>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// NummerMin
		/// </summary>
		public int? NummerMin
		{
			get { return GetNullableInt32(NummerMinFieldID); }
			set { this[NummerMinFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the constrained field NummerMin.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public int NummerMinValue
		{
			get { return GetInt32(NummerMinFieldID); }
		}

		/// <summary>
		/// NummerMax
		/// </summary>
		public int? NummerMax
		{
			get { return GetNullableInt32(NummerMaxFieldID); }
			set { this[NummerMaxFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the constrained field NummerMax.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public int NummerMaxValue
		{
			get { return GetInt32(NummerMaxFieldID); }
		}

		/// <summary>
		/// NummerZuvor
		/// </summary>
		public int? NummerZuvor
		{
			get { return GetNullableInt32(NummerZuvorFieldID); }
			set { this[NummerZuvorFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the constrained field NummerZuvor.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public int NummerZuvorValue
		{
			get { return GetInt32(NummerZuvorFieldID); }
		}

		/// <summary>
		/// Gets or sets the Timestamp of the record.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}


		/// <summary>
		/// Returns the type of the current element.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(NummernkreiseItem);
			}
		}
		/// <summary>
		/// Initializes a new instance of the class using default values.
		/// <param name="adapter">Instance of a valid persistence adapter</param>
		/// </summary>
		public static NummernkreiseItem Create(IEntityAdapter adapter, short mandant, string nummernkreis, short belegjahr)
		{
			// The key is made up of Mandant, Nummernkreis and Belegjahr, so each year of a number
			// range is its own record.
			return new NummernkreiseItem(mandant, nummernkreis, belegjahr) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches an instance of NummernkreiseItem using an equals comparison in the current transaction snapshot.
		/// </summary>
		public static NummernkreiseItem Fetch(IEntityAdapter adapter, short mandant, string nummernkreis, short belegjahr)
		{
			return Fetch(adapter, mandant, nummernkreis, belegjahr, false);
		}

		/// <summary>
		/// Fetches an instance of NummernkreiseItem using an equals comparison.
		/// </summary>
		public static NummernkreiseItem Fetch(IEntityAdapter adapter, short mandant, string nummernkreis, short belegjahr, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// All three key fields are needed; leaving out Belegjahr could match the same range
			// for another year.
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(NummernkreisFieldID, nummernkreis);
			parameters.AddClauseParameter(BelegjahrFieldID, belegjahr);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		///  Fetches an instance of NummernkreiseItem using the given match criteria.
		/// </summary>
		/// <returns>Could be null if no object was found.</returns>
		public static NummernkreiseItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<NummernkreiseItem>(parameters);
		}

		/// <summary>
		/// Deletes an instance of NummernkreiseItem using an equals match in the primary key fields.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, short mandant, string nummernkreis, short belegjahr)
		{
			NummernkreiseItem item = new NummernkreiseItem(mandant, nummernkreis, belegjahr);
			// The item carries only the key fields, so the delete is matched on Mandant,
			// Nummernkreis and Belegjahr alone.
			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// Constructor.
		/// </summary>
		public NummernkreiseItem() { }

		/// <summary>
		/// Creates an instance with the specified data.
		/// </summary>
		public NummernkreiseItem(short mandant, string nummernkreis, short belegjahr)
		{
			Mandant = mandant;
			Nummernkreis = nummernkreis;
			Belegjahr = belegjahr;
		}

		/// <summary>
		/// Constructor used for internal purposes only.
		/// </summary>
		public NummernkreiseItem(NummernkreiseItem source)
        {
			// Unlike NakaErfassungItem, the copy keeps the source's key fields, so saving it
			// addresses the same number range unless the key is changed first.
			Clone(source);
		}


		/// <summary>
		/// This method is called by an associated DataSet to notify
		/// the element that some of its data has changed.
		/// </summary>
		/// <param name="childEntity">Related data element which has been changed</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
	
}
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	
	/// <summary>
	/// Represents a record in the table NummernkreiseProtokoll.<br/>
	/// Protokoll der Nummernkreise
	/// </summary>
	[Serializable()]
	public class NummernkreiseProtokollItem : EntityItem
	{
		#region Field Identifiers

		/// <summary>
		/// Field identifier for the database field Nummernkreis.
		/// </summary>
		public const string NummernkreisFieldID = "Nummernkreis";

		/// <summary>
		/// Field identifier for the database field Belegnummer.
		/// </summary>
		public const string BelegnummerFieldID = "Belegnummer";

		/// <summary>
		/// Field identifier for the database field Mandant.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Field identifier for the database field Belegjahr.
		/// </summary>
		public const string BelegjahrFieldID = "Belegjahr";

		/// <summary>
		/// Field identifier for the database field AenderungsNr.
		/// </summary>
		public const string AenderungsNrFieldID = "AenderungsNr";

		/// <summary>
		/// Field identifier for the database field Belegdatum.
		/// </summary>
		public const string BelegdatumFieldID = "Belegdatum";

		/// <summary>
		/// Field identifier for the database field Belegart.
		/// </summary>
		public const string BelegartFieldID = "Belegart";

		/// <summary>
		/// Field identifier for the database field Datum.
		/// </summary>
		public const string DatumFieldID = "Datum";

		/// <summary>
		/// Field identifier for the database field Bearbeiter.
		/// </summary>
		public const string BearbeiterFieldID = "Bearbeiter";

		/// <summary>
		/// Field identifier for the database field Status.
		/// </summary>
		public const string StatusFieldID = "Status";

		/// <summary>
		/// Field identifier for the database field Memo.
		/// </summary>
		public const string MemoFieldID = "Memo";

		/// <summary>
		/// Field identifier for the database field Timestamp.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";


		#endregion


		/// <summary>
		/// Nummernkreis
		/// </summary>
		public string Nummernkreis
		{
			get { return GetString(NummernkreisFieldID); }
			set { this[NummernkreisFieldID] = value; }
		}

		/// <summary>
		/// Belegnummer
		/// </summary>
		public int Belegnummer
		{
			get { return GetInt32(BelegnummerFieldID); }
			set { this[BelegnummerFieldID] = value; }
		}

		/// <summary>
		/// Mandant to whom this data record belongs to
		/// </summary>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Belegjahr
		/// </summary>
		public short Belegjahr
		{
			get { return GetInt16(BelegjahrFieldID); }
			set { this[BelegjahrFieldID] = value; }
		}

		/// <summary>
		/// AenderungsNr
		/// </summary>
		public int AenderungsNr
		{
			get { return GetInt32(AenderungsNrFieldID); }
			set { this[AenderungsNrFieldID] = value; }
		}

		/// <summary>
		/// Belegdatum
		/// </summary>
		public DateTime? Belegdatum
		{
			get { return GetNullableDateTime(BelegdatumFieldID); }
			set { this[BelegdatumFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the constrained field Belegdatum.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public DateTime BelegdatumValue
		{
			get { return GetDateTime(BelegdatumFieldID); }
		}

		/// <summary>
		/// Belegart
		/// </summary>
		public string Belegart
		{
			get { return GetNullableString(BelegartFieldID); }
			set { this[BelegartFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the constrained field Belegart.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string BelegartValue
		{
			get { return GetString(BelegartFieldID); }
		}

		/// <summary>
		/// Datum
		/// </summary>
		public DateTime? Datum
		{
			get { return GetNullableDateTime(DatumFieldID); }
			set { this[DatumFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the constrained field Datum.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public DateTime DatumValue
		{
			get { return GetDateTime(DatumFieldID); }
		}

		/// <summary>
		/// User account of the office automation user who created the current record
		/// </summary>
		public string Bearbeiter
		{
			get { return GetNullableString(BearbeiterFieldID); }
			set { this[BearbeiterFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the constrained field Bearbeiter.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string BearbeiterValue
		{
			get { return GetString(BearbeiterFieldID); }
		}

		/// <summary>
		/// Status
		/// </summary>
		public short? Status
		{
			get { return GetNullableInt16(StatusFieldID); }
			set { this[StatusFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the constrained field Status.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public short StatusValue
		{
			get { return GetInt16(StatusFieldID); }
		}

		/// <summary>
		/// Hinweis
		/// </summary>
		public string Memo
		{
			get { return GetNullableString(MemoFieldID); }
			set { this[MemoFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the constrained field Memo.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public string MemoValue
		{
			get { return GetString(MemoFieldID); }
		}

		/// <summary>
		/// Gets or sets the Timestamp of the record.
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}


		/// <summary>
		/// Returns the type of the current element.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(NummernkreiseProtokollItem);
			}
		}
		/// <summary>
		/// Initializes a new instance of the class using default values.
		/// <param name="adapter">Instance of a valid persistence adapter</param>
		/// </summary>
		public static NummernkreiseProtokollItem Create(IEntityAdapter adapter, string nummernkreis, int belegnummer, short mandant, short belegjahr, int aenderungsNr)
		{
			// The change log key has five parts, so several entries for one Belegnummer are told
			// apart by AenderungsNr.
			return new NummernkreiseProtokollItem(nummernkreis, belegnummer, mandant, belegjahr, aenderungsNr) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches an instance of NummernkreiseProtokollItem using an equals comparison in the current transaction snapshot.
		/// </summary>
		public static NummernkreiseProtokollItem Fetch(IEntityAdapter adapter, string nummernkreis, int belegnummer, short mandant, short belegjahr, int aenderungsNr)
		{
			return Fetch(adapter, nummernkreis, belegnummer, mandant, belegjahr, aenderungsNr, false);
		}

		/// <summary>
		/// Fetches an instance of NummernkreiseProtokollItem using an equals comparison.
		/// </summary>
		public static NummernkreiseProtokollItem Fetch(IEntityAdapter adapter, string nummernkreis, int belegnummer, short mandant, short belegjahr, int aenderungsNr, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// All five key fields are matched; without AenderungsNr, more than one change log
			// entry could qualify.
			parameters.AddClauseParameter(NummernkreisFieldID, nummernkreis);
			parameters.AddClauseParameter(BelegnummerFieldID, belegnummer);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(BelegjahrFieldID, belegjahr);
			parameters.AddClauseParameter(AenderungsNrFieldID, aenderungsNr);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		///  Fetches an instance of NummernkreiseProtokollItem using the given match criteria.
		/// </summary>
		/// <returns>Could be null if no object was found.</returns>
		public static NummernkreiseProtokollItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<NummernkreiseProtokollItem>(parameters);
		}

		/// <summary>
		/// Deletes an instance of NummernkreiseProtokollItem using an equals match in the primary key fields.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, string nummernkreis, int belegnummer, short mandant, short belegjahr, int aenderungsNr)
		{
			NummernkreiseProtokollItem item = new NummernkreiseProtokollItem(nummernkreis, belegnummer, mandant, belegjahr, aenderungsNr);
			// The item carries only the five key fields, so exactly one change log entry is
			// targeted.
			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// Constructor.
		/// </summary>
		public NummernkreiseProtokollItem() { }

		/// <summary>
		/// Creates an instance with the specified data.
		/// </summary>
		public NummernkreiseProtokollItem(string nummernkreis, int belegnummer, short mandant, short belegjahr, int aenderungsNr)
		{
			Nummernkreis = nummernkreis;
			Belegnummer = belegnummer;
			Mandant = mandant;
			Belegjahr = belegjahr;
			AenderungsNr = aenderungsNr;
		}

		/// <summary>
		/// Constructor used for internal purposes only.
		/// </summary>
		public NummernkreiseProtokollItem(NummernkreiseProtokollItem source)
        {
			// The copy keeps all five key fields of the source; AenderungsNr must be changed
			// before saving it as a new log entry.
			Clone(source);
		}


		/// <summary>
		/// This method is called by an associated DataSet to notify
		/// the element that some of its data has changed.
		/// </summary>
		/// <param name="childEntity">Related data element which has been changed</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
	
}
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	
	/// <summary>
	/// Operates on a set of NummernkreiseProtokollItems.
	/// </summary>
	[Serializable()]
	public class NummernkreiseProtokollSet : EntitySet<NummernkreiseProtokollItem>
	{
		/// <summary>
		/// Returns the contained element type.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(NummernkreiseProtokollItem);
			}
		}

		/// <summary>
		/// Fetches an instance of NummernkreiseProtokollItem using an equals comparison in the current transaction snapshot.
		/// </summary>
		public static NummernkreiseProtokollSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches a set of NummernkreiseProtokollItems using an equals comparison.
		/// </summary>
		/// <returns>Returns an empty set if no matches were found.</returns>
		public static NummernkreiseProtokollSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// Mandant is the only filter, so this loads the whole change log of one client company
			// across all ranges and years.
			parameters.AddClauseParameter(NummernkreiseProtokollItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetches an instance of NummernkreiseProtokollItem using the given match criteria.
		/// </summary>
		/// <returns>Could be null if no object was found.</returns>
		public static NummernkreiseProtokollSet  Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<NummernkreiseProtokollSet>(parameters);
		}


		/// <summary>
		/// Gets the first item matching the supplied criteria using an equals comparisons.
		/// </summary>
		public NummernkreiseProtokollItem FindItem(string nummernkreis, int belegnummer, short mandant, short belegjahr, int aenderungsNr)
		{
			PredicatePropertyCollection pdc = new PredicatePropertyCollection();

			// All five key fields are matched, so the result is a single change log entry rather
			// than the history of a number.
			pdc.AddEquals(NummernkreiseProtokollItem.NummernkreisFieldID, nummernkreis);
			pdc.AddEquals(NummernkreiseProtokollItem.BelegnummerFieldID, belegnummer);
			pdc.AddEquals(NummernkreiseProtokollItem.MandantFieldID, mandant);
			pdc.AddEquals(NummernkreiseProtokollItem.BelegjahrFieldID, belegjahr);
			pdc.AddEquals(NummernkreiseProtokollItem.AenderungsNrFieldID, aenderungsNr);

			return FindFirst(pdc);
		}
	}
	
}
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	
	/// <summary>
	/// Operates on a set of NummernkreiseItems.
	/// </summary>
	[Serializable()]
	public class NummernkreiseSet : EntitySet<NummernkreiseItem>
	{
		/// <summary>
		/// Returns the contained element type.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(NummernkreiseItem);
			}
		}

		/// <summary>
		/// Fetches an instance of NummernkreiseItem using an equals comparison in the current transaction snapshot.
		/// </summary>
		public static NummernkreiseSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches a set of NummernkreiseItems using an equals comparison.
		/// </summary>
		/// <returns>Returns an empty set if no matches were found.</returns>
		public static NummernkreiseSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// Mandant is the only filter, so this returns every number range and year of one
			// client company.
			parameters.AddClauseParameter(NummernkreiseItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetches an instance of NummernkreiseItem using the given match criteria.
		/// </summary>
		/// <returns>Could be null if no object was found.</returns>
		public static NummernkreiseSet  Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<NummernkreiseSet>(parameters);
		}


		/// <summary>
		/// Gets the first item matching the supplied criteria using an equals comparisons.
		/// </summary>
		public NummernkreiseItem FindItem(short mandant, string nummernkreis, short belegjahr)
		{
			PredicatePropertyCollection pdc = new PredicatePropertyCollection();

			// All three key fields are matched; without Belegjahr, the first year found for that
			// range would be returned.
			pdc.AddEquals(NummernkreiseItem.MandantFieldID, mandant);
			pdc.AddEquals(NummernkreiseItem.NummernkreisFieldID, nummernkreis);
			pdc.AddEquals(NummernkreiseItem.BelegjahrFieldID, belegjahr);

			return FindFirst(pdc);
		}
	}
	
}
