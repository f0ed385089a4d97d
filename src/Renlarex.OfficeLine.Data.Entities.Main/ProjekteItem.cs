/*
 * Represents one project record whose values live as named fields in the EntityItem base, keyed by
 * Mandant plus Projektnummer. Every property reads through a typed getter and writes through the
 * base indexer, with the field ID constants as keys. The static Create, Fetch and Delete helpers
 * hand their work to an IEntityAdapter, and the adapter attached to an item is the one later used
 * to load its related sets. Four related child sets are loaded on first access and cached in the
 * base Container. UpdateConstrainedData copies this project's two key fields into child items of
 * those four types.
 */
using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class ProjekteItem : EntityItem
	{
		#region Field Constants
		/// <summary>
		/// These strings are the keys for the base indexer and the typed getters, and also the
		/// clause parameter names that Fetch builds. Renaming one therefore changes both which
		/// stored value a property touches and which field a query filters on.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		public const string ProjektnummerFieldID = "Projektnummer";
		public const string MatchcodeFieldID = "Matchcode";
		public const string ProjektstatusFieldID = "Projektstatus";
		public const string ProjektgruppeFieldID = "Projektgruppe";
		public const string VerantwortlichFieldID = "Verantwortlich";
		public const string ProjektbeginnFieldID = "Projektbeginn";
		public const string ProjektendeFieldID = "Projektende";
		public const string AuftraggeberFieldID = "Auftraggeber";
		public const string RechnungsempfaengerFieldID = "Rechnungsempfaenger";
		public const string KostenstelleFieldID = "Kostenstelle";
		public const string KostentraegerFieldID = "Kostentraeger";
		public const string AktivFieldID = "Aktiv";
		public const string AenderungFieldID = "Aenderung";
		public const string PlanBudgetFieldID = "PlanBudget";
		public const string MemoFieldID = "Memo";
		public const string ZusatzinfoFieldID = "Zusatzinfo";
		public const string SchlussrechnungFieldID = "Schlussrechnung";
		public const string StatusRechnungFieldID = "StatusRechnung";
		public const string ProjektEKFieldID = "ProjektEK";
		public const string ZeiterfassungArtFieldID = "ZeiterfassungArt";
		public const string TimestampFieldID = "Timestamp";
		#endregion
		
		#region Constructors
		public ProjekteItem()
		{
		}
		
		/// <summary>
		/// Sets only the two key fields and leaves every other field as the base class holds it for
		/// a new item. That is enough for Create and for the key-only item that Delete builds.
		/// </summary>
		public ProjekteItem(short mandant, string projektnummer)
		{
			this.Mandant = mandant;
			this.Projektnummer = projektnummer;
		}
		
		/// <summary>
		/// Clone fills this item from the source and no key field is reset afterwards.
		/// ProjekteMaterialplanungItem's copy constructor, by contrast, clears its ID.
		/// </summary>
		public ProjekteItem(ProjekteItem source)
		{
			this.Clone(source);
		}
		#endregion
		
		
		
		#region Custom Validation and Calculation Code
		//Use this region to add custom code for validation or calculations.
		#endregion
		
		#region Delete and Fetch Methods
		public static ProjekteItem Create(IEntityAdapter adapter, short mandant, string projektnummer)
		{
			// No adapter call is made here. The adapter is only attached so that the related-set
			// loaders, which pass this.Adapter to Fetch, have one.
			return new ProjekteItem(mandant, projektnummer) {Adapter = adapter};
		}
		
		public static ProjekteItem Fetch(IEntityAdapter adapter, short mandant, string projektnummer)
		{
			// Delegates with uncommittedSnapshot set to false, so the plain lookup never asks for
			// an uncommitted snapshot.
			return ProjekteItem.Fetch(adapter, mandant, projektnummer, false);
		}

		public static ProjekteItem Fetch(IEntityAdapter adapter, short mandant, string projektnummer, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Both key fields become clause parameters, in the same order as the key constructor's
			// arguments. The last overload passes them on to the adapter unchanged.
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(ProjektnummerFieldID, projektnummer);
			return ProjekteItem.Fetch(adapter, parameters);
		}

		public static ProjekteItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Accepts any QueryParameterList, so callers may filter on fields other than the key.
			// What comes back for no match or several matches is decided by the adapter.
			return adapter.Fetch<ProjekteItem>(parameters);
		}

		public static bool Delete(IEntityAdapter adapter, short mandant, string projektnummer)
		{
			// The item is built from the key alone and never fetched, so TryDelete receives an
			// item with no Timestamp or other field set. The adapter's result object is reduced to
			// its IsSucceeded flag.
			ProjekteItem deleteItem = new ProjekteItem(mandant, projektnummer);
			return adapter.TryDelete(deleteItem).IsSucceeded;
		}

		#endregion
		
		#region Public Properties
		//Mandant
		public short Mandant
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

		//Projektnummer
		public string Projektnummer
		{
			get
			{
				return this.GetString(ProjektnummerFieldID);
			}
			set
			{
				this[ProjektnummerFieldID] = value;
			}
		}

		//Matchcode
		public string Matchcode
		{
			get
			{
				// Each nullable string field has two readers: this one, through GetNullableString,
				// and a read-only Value companion that reads the same field ID through GetString.
				// What each returns for a missing value is decided by EntityItem.
				return this.GetNullableString(MatchcodeFieldID);
			}
			set
			{
				this[MatchcodeFieldID] = value;
			}
		}

		/// <summary>
		/// Browsable(false) keeps the Value companions out of property grids, and they also carry
		/// HiddenForDataBindingAttribute. Having no setter, they leave writes to the paired
		/// nullable property.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string MatchcodeValue
		{
			get
			{
				return this.GetString(MatchcodeFieldID);
			}
		}

		//Projektstatus
		public string Projektstatus
		{
			get
			{
				return this.GetNullableString(ProjektstatusFieldID);
			}
			set
			{
				this[ProjektstatusFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string ProjektstatusValue
		{
			get
			{
				return this.GetString(ProjektstatusFieldID);
			}
		}

		//Projektgruppe
		public string Projektgruppe
		{
			get
			{
				return this.GetNullableString(ProjektgruppeFieldID);
			}
			set
			{
				this[ProjektgruppeFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string ProjektgruppeValue
		{
			get
			{
				return this.GetString(ProjektgruppeFieldID);
			}
		}

		//Verantwortlich
		public string Verantwortlich
		{
			get
			{
				return this.GetNullableString(VerantwortlichFieldID);
			}
			set
			{
				this[VerantwortlichFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string VerantwortlichValue
		{
			get
			{
				return this.GetString(VerantwortlichFieldID);
			}
		}

		//Projektbeginn
		public Nullable<DateTime> Projektbeginn
		{
			get
			{
				// Date fields follow the same pair pattern: Nullable<DateTime> comes from
				// GetNullableDateTime here, and ProjektbeginnValue returns a plain DateTime from
				// GetDateTime.
				return this.GetNullableDateTime(ProjektbeginnFieldID);
			}
			set
			{
				this[ProjektbeginnFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public DateTime ProjektbeginnValue
		{
			get
			{
				return this.GetDateTime(ProjektbeginnFieldID);
			}
		}

		//Projektende
		public Nullable<DateTime> Projektende
		{
			get
			{
				return this.GetNullableDateTime(ProjektendeFieldID);
			}
			set
			{
				this[ProjektendeFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public DateTime ProjektendeValue
		{
			get
			{
				return this.GetDateTime(ProjektendeFieldID);
			}
		}

		//Auftraggeber
		public string Auftraggeber
		{
			get
			{
				return this.GetNullableString(AuftraggeberFieldID);
			}
			set
			{
				this[AuftraggeberFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string AuftraggeberValue
		{
			get
			{
				return this.GetString(AuftraggeberFieldID);
			}
		}

		//Rechnungsempfaenger
		public string Rechnungsempfaenger
		{
			get
			{
				return this.GetNullableString(RechnungsempfaengerFieldID);
			}
			set
			{
				this[RechnungsempfaengerFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string RechnungsempfaengerValue
		{
			get
			{
				return this.GetString(RechnungsempfaengerFieldID);
			}
		}

		//Kostenstelle
		public string Kostenstelle
		{
			get
			{
				return this.GetNullableString(KostenstelleFieldID);
			}
			set
			{
				this[KostenstelleFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string KostenstelleValue
		{
			get
			{
				return this.GetString(KostenstelleFieldID);
			}
		}

		//Kostentraeger
		public string Kostentraeger
		{
			get
			{
				return this.GetNullableString(KostentraegerFieldID);
			}
			set
			{
				this[KostentraegerFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string KostentraegerValue
		{
			get
			{
				return this.GetString(KostentraegerFieldID);
			}
		}

		//Aktiv
		public Boolean Aktiv
		{
			get
			{
				// The flag is stored as a short, and Convert.ToBoolean maps 0 to false and any
				// other value to true. For example, a stored 0 reads false, while a stored -1 or 1
				// reads true; after assigning true, the stored value becomes -1 either way.
				return Convert.ToBoolean(this.GetInt16(AktivFieldID));
			}
			set
			{
				// True is written as -1 and false as 0. Both are cast to short so the stored type
				// matches what GetInt16 reads back.
				if (value)
				{
					this[AktivFieldID] = (short) -1;
				}
				else
				{
					this[AktivFieldID] = (short) 0;
				}
			}
		}

		//Aenderung
		public Nullable<DateTime> Aenderung
		{
			get
			{
				return this.GetNullableDateTime(AenderungFieldID);
			}
			set
			{
				this[AenderungFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public DateTime AenderungValue
		{
			get
			{
				return this.GetDateTime(AenderungFieldID);
			}
		}

		//PlanBudget
		public Nullable<decimal> PlanBudget
		{
			get
			{
				return this.GetNullableDecimal(PlanBudgetFieldID);
			}
			set
			{
				this[PlanBudgetFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public decimal PlanBudgetValue
		{
			get
			{
				return this.GetDecimal(PlanBudgetFieldID);
			}
		}

		//Memo
		public string Memo
		{
			get
			{
				return this.GetNullableString(MemoFieldID);
			}
			set
			{
				this[MemoFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public string MemoValue
		{
			get
			{
				return this.GetString(MemoFieldID);
			}
		}

		//Zusatzinfo
		public Boolean Zusatzinfo
		{
			get
			{
				// Same short-backed flag encoding as Aktiv: any nonzero value reads true, and the
				// setter writes -1 or 0.
				return Convert.ToBoolean(this.GetInt16(ZusatzinfoFieldID));
			}
			set
			{
				if (value)
				{
					this[ZusatzinfoFieldID] = (short) -1;
				}
				else
				{
					this[ZusatzinfoFieldID] = (short) 0;
				}
			}
		}

		//Schlussrechnung
		public Boolean Schlussrechnung
		{
			get
			{
				// Another short-backed flag: 0 reads false, any other stored value reads true, and
				// true is always written as -1.
				return Convert.ToBoolean(this.GetInt16(SchlussrechnungFieldID));
			}
			set
			{
				if (value)
				{
					this[SchlussrechnungFieldID] = (short) -1;
				}
				else
				{
					this[SchlussrechnungFieldID] = (short) 0;
				}
			}
		}

		//StatusRechnung
		public Nullable<short> StatusRechnung
		{
			get
			{
				return this.GetNullableInt16(StatusRechnungFieldID);
			}
			set
			{
				this[StatusRechnungFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public short StatusRechnungValue
		{
			get
			{
				return this.GetInt16(StatusRechnungFieldID);
			}
		}

		//ProjektEK
		public Nullable<int> ProjektEK
		{
			get
			{
				return this.GetNullableInt32(ProjektEKFieldID);
			}
			set
			{
				this[ProjektEKFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public int ProjektEKValue
		{
			get
			{
				return this.GetInt32(ProjektEKFieldID);
			}
		}

		//ZeiterfassungArt
		public Nullable<short> ZeiterfassungArt
		{
			get
			{
				return this.GetNullableInt16(ZeiterfassungArtFieldID);
			}
			set
			{
				this[ZeiterfassungArtFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public short ZeiterfassungArtValue
		{
			get
			{
				return this.GetInt16(ZeiterfassungArtFieldID);
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBindingAttribute]
		public byte[] Timestamp
		{
			get
			{
				// The timestamp is passed through as a raw byte array with no conversion. It is
				// hidden like the Value companions but, unlike them, it also has a setter.
				return this.GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		#endregion
		
		#region Public Methods
		public override Type EntityType
		{
			get
			{
				// Returns the concrete type through the EntityItem override, just as
				// ProjekteMaterialplanungItem does for its own type.
				return typeof(ProjekteItem);
			}
		}

		[TypeContained(typeof(ProjekteMaterialplanungItem))]
		public ProjekteMaterialplanungSet RelatedProjekteMaterialplanung
		{
			get
			{
				// The set is cached in the base Container under a name that must match the
				// AddChild call below. On a miss it is loaded once through
				// GetRelatedProjekteMaterialplanung, given this item as Parent and stored. Later
				// reads return that same cached instance even if Mandant or Projektnummer has
				// changed since.
				ProjekteMaterialplanungSet set = (ProjekteMaterialplanungSet)this.Container.GetChild("RelatedProjekteMaterialplanung");
				if (set == null)
				{
					set = this.GetRelatedProjekteMaterialplanung();
					set.Parent = this;
					this.Container.AddChild("RelatedProjekteMaterialplanung", set);
				}
				return set;
			}
		}

		[TypeContained(typeof(ProjekteMitarbeiterItem))]
		public ProjekteMitarbeiterSet RelatedProjekteMitarbeiter
		{
			get
			{
				// Same load-once-and-cache pattern as RelatedProjekteMaterialplanung, under its
				// own child name.
				ProjekteMitarbeiterSet set = (ProjekteMitarbeiterSet)this.Container.GetChild("RelatedProjekteMitarbeiter");
				if (set == null)
				{
					set = this.GetRelatedProjekteMitarbeiter();
					set.Parent = this;
					this.Container.AddChild("RelatedProjekteMitarbeiter", set);
				}
				return set;
			}
		}

		[TypeContained(typeof(ProjekteSchritteItem))]
		public ProjekteSchritteSet RelatedProjekteSchritte
		{
			get
			{
				ProjekteSchritteSet set = (ProjekteSchritteSet)this.Container.GetChild("RelatedProjekteSchritte");
				if (set == null)
				{
					set = this.GetRelatedProjekteSchritte();
					set.Parent = this;
					this.Container.AddChild("RelatedProjekteSchritte", set);
				}
				return set;
			}
		}

		[TypeContained(typeof(ProjekteZeiterfassungItem))]
		public ProjekteZeiterfassungSet RelatedProjekteZeiterfassung
		{
			get
			{
				// Same pattern again; the GetChild and AddChild names must stay identical or every
				// read reloads the set.
				ProjekteZeiterfassungSet set = (ProjekteZeiterfassungSet)this.Container.GetChild("RelatedProjekteZeiterfassung");
				if (set == null)
				{
					set = this.GetRelatedProjekteZeiterfassung();
					set.Parent = this;
					this.Container.AddChild("RelatedProjekteZeiterfassung", set);
				}
				return set;
			}
		}

		public ProjekteMaterialplanungSet GetRelatedProjekteMaterialplanung()
		{
			// A new item has no stored children, so it gets an empty set without any adapter call.
			// Otherwise the set is fetched by this item's Mandant and Projektnummer with
			// uncommittedSnapshot set to false, and the three methods below follow the same rule.
			// Calling this directly skips the Container cache and returns a fresh set each time.
			if (this.State == EntityDataState.New)
				return new ProjekteMaterialplanungSet();
				
			return ProjekteMaterialplanungSet.Fetch(this.Adapter, this.Mandant, this.Projektnummer, false);
		}

		public ProjekteMitarbeiterSet GetRelatedProjekteMitarbeiter()
		{
			if (this.State == EntityDataState.New)
				return new ProjekteMitarbeiterSet();
				
			return ProjekteMitarbeiterSet.Fetch(this.Adapter, this.Mandant, this.Projektnummer, false);
		}

		public ProjekteSchritteSet GetRelatedProjekteSchritte()
		{
			if (this.State == EntityDataState.New)
				return new ProjekteSchritteSet();
				
			return ProjekteSchritteSet.Fetch(this.Adapter, this.Mandant, this.Projektnummer, false);
		}

		public ProjekteZeiterfassungSet GetRelatedProjekteZeiterfassung()
		{
			if (this.State == EntityDataState.New)
				return new ProjekteZeiterfassungSet();
				
			return ProjekteZeiterfassungSet.Fetch(this.Adapter, this.Mandant, this.Projektnummer, false);
		}

		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// The four checks are independent ifs rather than else-if, so each child is tested
			// against every type, and a child of any other type is left untouched. A matching
			// child has its Mandant and Projektnummer overwritten: for example, a
			// ProjekteSchritteItem with Mandant 2 under a project with Mandant 1 ends up with
			// Mandant 1.
			if (childEntity is ProjekteMaterialplanungItem)
			{
				((ProjekteMaterialplanungItem)childEntity).Mandant = this.Mandant;
				((ProjekteMaterialplanungItem)childEntity).Projektnummer = this.Projektnummer;
			}
			if (childEntity is ProjekteMitarbeiterItem)
			{
				((ProjekteMitarbeiterItem)childEntity).Mandant = this.Mandant;
				((ProjekteMitarbeiterItem)childEntity).Projektnummer = this.Projektnummer;
			}
			if (childEntity is ProjekteSchritteItem)
			{
				((ProjekteSchritteItem)childEntity).Mandant = this.Mandant;
				((ProjekteSchritteItem)childEntity).Projektnummer = this.Projektnummer;
			}
			if (childEntity is ProjekteZeiterfassungItem)
			{
				((ProjekteZeiterfassungItem)childEntity).Mandant = this.Mandant;
				((ProjekteZeiterfassungItem)childEntity).Projektnummer = this.Projektnummer;
			}
		}
		#endregion
	}
}
