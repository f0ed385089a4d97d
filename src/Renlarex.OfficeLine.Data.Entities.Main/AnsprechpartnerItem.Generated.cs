/*
 * Entity for a contact record keyed by Nummer and Mandant, linked to an Adresse number and
 * carrying text fields such as Vorname, Nachname, Telefon and EMail, a Geburtsdatum and a Memo.
 * Each nullable text or date field appears twice: as a property with a setter and as a read-only
 * Value property hidden from binding. Two related child sets are loaded lazily, cached in the
 * item's Container under fixed string keys, and parented to this item; an item in the New state
 * gets empty sets instead of a fetch. During child updates, UpdateConstrainedData writes this
 * item's Nummer and Mandant into each child. CustomizeUpdateConstrainedData additionally copies
 * Adresse into AnsprechpartnerZuordnung children.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System; 
	using System.ComponentModel; 
	using System.Security.Cryptography; 

	
	using Renlarex.Core.ComponentModel; 
	using Renlarex.OfficeLine.Data;
	
	[Serializable]
	public class AnsprechpartnerItem : EntityItem
	{
		#region Fieldnames

		/// <summary>
		/// These are the stored field names used by the accessors and the Fetch clauses; renaming
		/// one breaks every read, write and query that uses it.
		/// </summary>
		public const string NummerFieldID = "Nummer";
		public const string MandantFieldID = "Mandant";
		public const string AdresseFieldID = "Adresse";
		public const string AnsprechpartnerFieldID = "Ansprechpartner";
		public const string GruppeFieldID = "Gruppe";
		public const string TitelFieldID = "Titel";
		public const string VornameFieldID = "Vorname";
		public const string NachnameFieldID = "Nachname";
		public const string PositionFieldID = "Position";
		public const string AbteilungFieldID = "Abteilung";
		public const string AnredeFieldID = "Anrede";
		public const string BriefanredeFieldID = "Briefanrede";
		public const string ZuHaendenTextFieldID = "ZuHaendenText";
		public const string TelefonFieldID = "Telefon";
		public const string TelefaxFieldID = "Telefax";
		public const string MobilfunkFieldID = "Mobilfunk";
		public const string TelefonPrivatFieldID = "TelefonPrivat";
		public const string AutotelefonFieldID = "Autotelefon";
		public const string EMailFieldID = "EMail";
		public const string GeburtsdatumFieldID = "Geburtsdatum";
		public const string MemoFieldID = "Memo";
		public const string TransferadresseFieldID = "Transferadresse";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		/// <summary>
		/// Standardkonstruktor.
		/// </summary>
		public AnsprechpartnerItem()
		{

		}

		/// <summary>
		/// Konstruktor für einen Datensatz mit dem angegebenen Primärschlüsselwert.
		/// </summary>
		public AnsprechpartnerItem(int nummer, short mandant)
		{
			// Only the two key fields are assigned; Adresse and all text fields stay unset.
			Nummer = nummer;
			Mandant = mandant;
		}

		/// <summary>
		/// Kopierkonstruktor der einen die Werte eines vorhandenen Datensatz in eine neue Instanz kopiert.
		/// </summary>
		public AnsprechpartnerItem(AnsprechpartnerItem source)
		{
			// Only Nummer is reset below, so the copy keeps the source's Mandant along with
			// everything else Clone brought over.
			Clone(source);

			// Mark primary key values as new to make this entity a new item.
			Nummer = 0;
		}

		#region Properties

		public int Nummer
		{
			get
			{
				// Nummer is the value UpdateConstrainedData copies into each child's
				// Ansprechpartner field. Together with Mandant, it is the key used to fetch both
				// child sets.
				return GetInt32(NummerFieldID);
			}
			set
			{
				this[NummerFieldID] = value;
			}
		}
        
		public short Mandant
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

		public int Adresse
		{
			get
			{
				// Adresse is non-nullable and not part of the key; CustomizeUpdateConstrainedData
				// copies it into AnsprechpartnerZuordnung children.
				return GetInt32(AdresseFieldID);
			}
			set
			{
				this[AdresseFieldID] = value;
			}
		}

		public string Ansprechpartner
		{
			get
			{
				// Text fields are read by GetNullableString here and by GetString in the hidden
				// Value twin below. The same pair repeats for every text field through
				// Transferadresse.
				return GetNullableString(AnsprechpartnerFieldID);
			}
			set
			{
				this[AnsprechpartnerFieldID] = value;
			}
		}

		/// <summary>
		/// This read-only twin is hidden from binding and designers; it has no setter, so writes go
		/// through Ansprechpartner.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string AnsprechpartnerValue
		{
			get
			{
				return GetString(AnsprechpartnerFieldID);
			}
		}

		public string Gruppe
		{
			get
			{
				return GetNullableString(GruppeFieldID);
			}
			set
			{
				this[GruppeFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string GruppeValue
		{
			get
			{
				return GetString(GruppeFieldID);
			}
		}

		public string Titel
		{
			get
			{
				return GetNullableString(TitelFieldID);
			}
			set
			{
				this[TitelFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string TitelValue
		{
			get
			{
				return GetString(TitelFieldID);
			}
		}

		public string Vorname
		{
			get
			{
				return GetNullableString(VornameFieldID);
			}
			set
			{
				this[VornameFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string VornameValue
		{
			get
			{
				return GetString(VornameFieldID);
			}
		}

		public string Nachname
		{
			get
			{
				return GetNullableString(NachnameFieldID);
			}
			set
			{
				this[NachnameFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string NachnameValue
		{
			get
			{
				return GetString(NachnameFieldID);
			}
		}

		public string Position
		{
			get
			{
				return GetNullableString(PositionFieldID);
			}
			set
			{
				this[PositionFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string PositionValue
		{
			get
			{
				return GetString(PositionFieldID);
			}
		}

		public string Abteilung
		{
			get
			{
				return GetNullableString(AbteilungFieldID);
			}
			set
			{
				this[AbteilungFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string AbteilungValue
		{
			get
			{
				return GetString(AbteilungFieldID);
			}
		}

		public string Anrede
		{
			get
			{
				return GetNullableString(AnredeFieldID);
			}
			set
			{
				this[AnredeFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string AnredeValue
		{
			get
			{
				return GetString(AnredeFieldID);
			}
		}

		public string Briefanrede
		{
			get
			{
				return GetNullableString(BriefanredeFieldID);
			}
			set
			{
				this[BriefanredeFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string BriefanredeValue
		{
			get
			{
				return GetString(BriefanredeFieldID);
			}
		}

		public string ZuHaendenText
		{
			get
			{
				return GetNullableString(ZuHaendenTextFieldID);
			}
			set
			{
				this[ZuHaendenTextFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ZuHaendenTextValue
		{
			get
			{
				return GetString(ZuHaendenTextFieldID);
			}
		}

		public string Telefon
		{
			get
			{
				return GetNullableString(TelefonFieldID);
			}
			set
			{
				this[TelefonFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string TelefonValue
		{
			get
			{
				return GetString(TelefonFieldID);
			}
		}

		public string Telefax
		{
			get
			{
				return GetNullableString(TelefaxFieldID);
			}
			set
			{
				this[TelefaxFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string TelefaxValue
		{
			get
			{
				return GetString(TelefaxFieldID);
			}
		}

		public string Mobilfunk
		{
			get
			{
				return GetNullableString(MobilfunkFieldID);
			}
			set
			{
				this[MobilfunkFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string MobilfunkValue
		{
			get
			{
				return GetString(MobilfunkFieldID);
			}
		}

		public string TelefonPrivat
		{
			get
			{
				return GetNullableString(TelefonPrivatFieldID);
			}
			set
			{
				this[TelefonPrivatFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string TelefonPrivatValue
		{
			get
			{
				return GetString(TelefonPrivatFieldID);
			}
		}

		public string Autotelefon
		{
			get
			{
				return GetNullableString(AutotelefonFieldID);
			}
			set
			{
				this[AutotelefonFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string AutotelefonValue
		{
			get
			{
				return GetString(AutotelefonFieldID);
			}
		}

		public string EMail
		{
			get
			{
				return GetNullableString(EMailFieldID);
			}
			set
			{
				this[EMailFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string EMailValue
		{
			get
			{
				return GetString(EMailFieldID);
			}
		}

		public DateTime? Geburtsdatum
		{
			get
			{
				// Geburtsdatum is the only date field here; GeburtsdatumValue reads it through the
				// non-nullable GetDateTime.
				return GetNullableDateTime(GeburtsdatumFieldID);
			}
			set
			{
				this[GeburtsdatumFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public DateTime GeburtsdatumValue
		{
			get
			{
				return GetDateTime(GeburtsdatumFieldID);
			}
		}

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

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string MemoValue
		{
			get
			{
				return GetString(MemoFieldID);
			}
		}

		public string Transferadresse
		{
			get
			{
				return GetNullableString(TransferadresseFieldID);
			}
			set
			{
				this[TransferadresseFieldID] = value;
			}
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string TransferadresseValue
		{
			get
			{
				return GetString(TransferadresseFieldID);
			}
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				// Timestamp is settable but hidden from binding and designers, like the Value
				// twins.
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		#endregion

		/// <summary>
		/// gibt den System.Type des Entity zurück.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(AnsprechpartnerItem);
			}
		}

		#region Properties mit kindbasierenden Items

		/// <summary>
		/// Returns the related AdressenBelegartenEMailZuordnungSet for this item. 
		/// </summary>
		[TypeContained(typeof(AdressenBelegartenEMailZuordnungItem))]
		public Renlarex.OfficeLine.Data.Entities.Main.AdressenBelegartenEMailZuordnungSet RelatedAdressenBelegartenEMailZuordnung
		{
			get
			{
				// The cast expects an AdressenBelegartenEMailZuordnungSet under this key. The key
				// string must match the one passed to AddChild below, or the set would be rebuilt
				// on every access.
				var children = (Renlarex.OfficeLine.Data.Entities.Main.AdressenBelegartenEMailZuordnungSet)Container.GetChild("RelatedAdressenBelegartenEMailZuordnung");
				if (children == null)
				{
					// This runs on first access only. It loads or creates the set, sets its Parent
					// to this item, and caches it, so later reads return the same instance from
					// the Container.
					children = GetRelatedAdressenBelegartenEMailZuordnung();
					children.Parent = this;
					Container.AddChild("RelatedAdressenBelegartenEMailZuordnung", children);
				}

				return children;
			}
		}

		/// <summary>
		/// Returns the related AnsprechpartnerZuordnungSet for this item. 
		/// </summary>
		[TypeContained(typeof(AnsprechpartnerZuordnungItem))]
		public Renlarex.OfficeLine.Data.Entities.Main.AnsprechpartnerZuordnungSet RelatedAnsprechpartnerZuordnung
		{
			get
			{
				// Same lazy pattern as RelatedAdressenBelegartenEMailZuordnung, under its own key
				// string that must match the AddChild call below.
				var children = (Renlarex.OfficeLine.Data.Entities.Main.AnsprechpartnerZuordnungSet)Container.GetChild("RelatedAnsprechpartnerZuordnung");
				if (children == null)
				{
					children = GetRelatedAnsprechpartnerZuordnung();
					children.Parent = this;
					Container.AddChild("RelatedAnsprechpartnerZuordnung", children);
				}

				return children;
			}
		}

		#endregion

		#region Static methods

		public static AnsprechpartnerItem Create(IEntityAdapter adapter, int nummer, short mandant)
		{
			// Create sets the key and adapter without any fetch; the child sets on the result are
			// created or loaded on first access through the Related properties.
			return new AnsprechpartnerItem(nummer, mandant) { Adapter = adapter };
		}

		public static AnsprechpartnerItem Fetch(IEntityAdapter adapter, int nummer, short mandant)
		{
			// Defaults uncommittedSnapshot to false.
			return Fetch(adapter, nummer, mandant, false);
		}

		public static AnsprechpartnerItem Fetch(IEntityAdapter adapter, int nummer, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// Both key fields become clauses; for example, nummer 42 and mandant 1 give Nummer =
			// 42 and Mandant = 1.
			parameters.AddClauseParameter(NummerFieldID, nummer);
			parameters.AddClauseParameter(MandantFieldID, mandant);

			return Fetch(adapter, parameters);
		}

		public static AnsprechpartnerItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<AnsprechpartnerItem>(parameters);
		}

		public static bool Delete(IEntityAdapter adapter, int nummer, short mandant)
		{
			// A key-only item is passed to TryDelete and only IsSucceeded comes back; neither
			// child set is loaded or touched in this method.
			var item = new AnsprechpartnerItem(nummer, mandant);

			return adapter.TryDelete(item).IsSucceeded;
		}

		#endregion
		#region AdressenBelegartenEMailZuordnungSet

		/// <summary>
		/// Returns an empty (if not already associated with a persistent context) 
		///    or populated with values loaded from the persistent context.
		/// </summary>
		public AdressenBelegartenEMailZuordnungSet GetRelatedAdressenBelegartenEMailZuordnung()
		{
			// For an item in the New state no query is made and an empty set is returned. Any
			// other state fetches children by this item's Nummer and Mandant with
			// uncommittedSnapshot false.
			if (State == EntityDataState.New)
				return new AdressenBelegartenEMailZuordnungSet();

			// Calling this method directly bypasses the Container cache and returns a new set each
			// time; the Related property is the cached route.
			return AdressenBelegartenEMailZuordnungSet.Fetch(Adapter, Nummer, Mandant, false);
		}

		#endregion

		#region AnsprechpartnerZuordnungSet

		/// <summary>
		/// Returns an empty (if not already associated with a persistent context) 
		///    or populated with values loaded from the persistent context.
		/// </summary>
		public AnsprechpartnerZuordnungSet GetRelatedAnsprechpartnerZuordnung()
		{
			// Same rule as GetRelatedAdressenBelegartenEMailZuordnung: an empty set for a New
			// item, otherwise a fetch by Nummer and Mandant with uncommittedSnapshot false.
			if (State == EntityDataState.New)
				return new AnsprechpartnerZuordnungSet();

			return AnsprechpartnerZuordnungSet.Fetch(Adapter, Nummer, Mandant, false);
		}

		#endregion
		/// <summary>
		/// Aktualisiert alle mit diesem Item in Beziehung stehenden kindergeordneten Items.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// For example, with this item at Nummer 42 and Mandant 1, an
			// AdressenBelegartenEMailZuordnungItem child gets Ansprechpartner 42 and Mandant 1.
			// The return then skips the remaining type check.
			if (childEntity is AdressenBelegartenEMailZuordnungItem)
			{
				((AdressenBelegartenEMailZuordnungItem)childEntity).Ansprechpartner = Nummer;
				((AdressenBelegartenEMailZuordnungItem)childEntity).Mandant = Mandant;

				return;
			}

			// AnsprechpartnerZuordnung children get the same two values; a child of any other type
			// falls through unchanged.
			if (childEntity is AnsprechpartnerZuordnungItem)
			{
				((AnsprechpartnerZuordnungItem)childEntity).Ansprechpartner = Nummer;
				((AnsprechpartnerZuordnungItem)childEntity).Mandant = Mandant;

				return;
			}
		}

		/// <summary>
		/// Aktualisiert alle mit diesem Item in Beziehung stehenden kindergeordneten Items.
		/// </summary>
		protected override void CustomizeUpdateConstrainedData(IEntityItem childEntity)
		{
			// Only AnsprechpartnerZuordnung children also receive Adresse; for example, Adresse 7
			// on this item becomes Adresse 7 on the child. AdressenBelegartenEMailZuordnung
			// children are left unchanged by this method.
			if (childEntity is AnsprechpartnerZuordnungItem)
			{
				((AnsprechpartnerZuordnungItem)childEntity).Adresse = Adresse;

				return;
			}
		}
	}
}
