using System;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents the entity object 'LagerorteItem'.
	/// </summary>
	[Serializable]
	public class LagerorteItem : EntityItem
	{
		#region Public Constants

		/// <summary>
		/// Defines the name of the 'Lagerkennung' field.
		/// </summary>
		public const String LagerkennungFieldID = "Lagerkennung";
		/// <summary>
		/// Defines the name of the 'Mandant' field.
		/// </summary>
		public const String MandantFieldID = "Mandant";
		/// <summary>
		/// Defines the name of the 'Bezeichnung' field.
		/// </summary>
		public const String BezeichnungFieldID = "Bezeichnung";
		/// <summary>
		/// Defines the name of the 'IstSperrlager' field.
		/// </summary>
		public const String IstSperrlagerFieldID = "IstSperrlager";
		/// <summary>
		/// Defines the name of the 'Lagertechnik' field.
		/// </summary>
		public const String LagertechnikFieldID = "Lagertechnik";
		/// <summary>
		/// Defines the name of the 'IstDispoLager' field.
		/// </summary>
		public const String IstDispoLagerFieldID = "IstDispoLager";
		/// <summary>
		/// Defines the name of the 'IstFremdlager' field.
		/// </summary>
		public const String IstFremdlagerFieldID = "IstFremdlager";
		/// <summary>
		/// Defines the name of the 'IstKommissionslager' field.
		/// </summary>
		public const String IstKommissionslagerFieldID = "IstKommissionslager";
		/// <summary>
		/// Defines the name of the 'AnzahlDimension1' field.
		/// </summary>
		public const String AnzahlDimension1FieldID = "AnzahlDimension1";
		/// <summary>
		/// Defines the name of the 'AnzahlDimension2' field.
		/// </summary>
		public const String AnzahlDimension2FieldID = "AnzahlDimension2";
		/// <summary>
		/// Defines the name of the 'AnzahlDimension3' field.
		/// </summary>
		public const String AnzahlDimension3FieldID = "AnzahlDimension3";
		/// <summary>
		/// Defines the name of the 'AnzahlLagerplaetze' field.
		/// </summary>
		public const String AnzahlLagerplaetzeFieldID = "AnzahlLagerplaetze";
		/// <summary>
		/// Defines the name of the 'IstWELager' field.
		/// </summary>
		public const String IstWELagerFieldID = "IstWELager";
		/// <summary>
		/// Defines the name of the 'IstHauptWELager' field.
		/// </summary>
		public const String IstHauptWELagerFieldID = "IstHauptWELager";
		/// <summary>
		/// Defines the name of the 'IstWALager' field.
		/// </summary>
		public const String IstWALagerFieldID = "IstWALager";
		/// <summary>
		/// Defines the name of the 'IstHauptWALager' field.
		/// </summary>
		public const String IstHauptWALagerFieldID = "IstHauptWALager";
		/// <summary>
		/// Defines the name of the 'WarenflussKZ' field.
		/// </summary>
		public const String WarenflussKZFieldID = "WarenflussKZ";
		/// <summary>
		/// Defines the name of the 'MitArtikelzuordnung' field.
		/// </summary>
		public const String MitArtikelzuordnungFieldID = "MitArtikelzuordnung";
		/// <summary>
		/// Defines the name of the 'Einlagerungsregel' field.
		/// </summary>
		public const String EinlagerungsregelFieldID = "Einlagerungsregel";
		/// <summary>
		/// Defines the name of the 'Einlagerungsprioritaet' field.
		/// </summary>
		public const String EinlagerungsprioritaetFieldID = "Einlagerungsprioritaet";
		/// <summary>
		/// Defines the name of the 'Auslagerungsregel' field.
		/// </summary>
		public const String AuslagerungsregelFieldID = "Auslagerungsregel";
		/// <summary>
		/// Defines the name of the 'Auslagerungsprioritaet' field.
		/// </summary>
		public const String AuslagerungsprioritaetFieldID = "Auslagerungsprioritaet";
		/// <summary>
		/// Defines the name of the 'IstPlatzverwaltet' field.
		/// </summary>
		public const String IstPlatzverwaltetFieldID = "IstPlatzverwaltet";
		/// <summary>
		/// Defines the name of the 'Memo' field.
		/// </summary>
		public const String MemoFieldID = "Memo";
		/// <summary>
		/// Defines the name of the 'Aktiv' field.
		/// </summary>
		public const String AktivFieldID = "Aktiv";
		/// <summary>
		/// Defines the name of the 'Timestamp' field.
		/// </summary>
		public const String TimestampFieldID = "Timestamp";
		#endregion

		/// <summary>
		/// Initializes a new instance of the LagerorteItem class.
		/// </summary>
		public LagerorteItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the LagerorteItem class.
		/// </summary>
		public LagerorteItem(Int16 mandant, String lagerkennung)
		{
			// Company and location code together form the key; child bins and reorder levels
			// inherit both.
			this.Mandant = mandant;
			this.Lagerkennung = lagerkennung;
		}

		/// <summary>
		/// Initializes a new instance of the LagerorteItem class 
		/// by cloning an existing item.
		/// </summary>
		/// <param name="source">The entity item to clone.</param>
		public LagerorteItem(LagerorteItem source)
		{
			// Clone data
			this.Clone(source);
		}

		#region Public Properties

		/// <summary>
		/// Gets or sets the entity field 'Lagerkennung'.
		/// </summary>
		public String Lagerkennung
		{
			get { return this.GetString(LagerkennungFieldID); }
			set { this[LagerkennungFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the entity field 'Mandant'.
		/// </summary>
		public Int16 Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the entity field 'Bezeichnung'.
		/// </summary>
		public String Bezeichnung
		{
			get { return this.GetNullableString(BezeichnungFieldID); }
			set { this[BezeichnungFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String BezeichnungValue
		{
			get { return this.GetString(BezeichnungFieldID); }
		}
		/// <summary>
		/// Gets or sets the entity field 'IstSperrlager'.
		/// </summary>
		public Boolean IstSperrlager
		{
			// The stored short maps to bool as any non-zero value giving true; the setter always
			// writes -1 or 0.
			get { return Convert.ToBoolean(this.GetInt16(IstSperrlagerFieldID)); }
			set 
			{ 
				if (value)
				{
					// -1 for true and 0 for false; all Boolean flags of this entity use the same
					// encoding.
					this[IstSperrlagerFieldID] = (short) -1;
				}
				else
				{
					this[IstSperrlagerFieldID] = (short) 0;
				}
			}
		}
		/// <summary>
		/// Gets or sets the entity field 'Lagertechnik'.
		/// </summary>
		public String Lagertechnik
		{
			get { return this.GetNullableString(LagertechnikFieldID); }
			set { this[LagertechnikFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String LagertechnikValue
		{
			get { return this.GetString(LagertechnikFieldID); }
		}
		/// <summary>
		/// Gets or sets the entity field 'IstDispoLager'.
		/// </summary>
		public Boolean IstDispoLager
		{
			get { return Convert.ToBoolean(this.GetInt16(IstDispoLagerFieldID)); }
			set 
			{ 
				if (value)
				{
					this[IstDispoLagerFieldID] = (short) -1;
				}
				else
				{
					this[IstDispoLagerFieldID] = (short) 0;
				}
			}
		}
		/// <summary>
		/// Gets or sets the entity field 'IstFremdlager'.
		/// </summary>
		public Boolean IstFremdlager
		{
			get { return Convert.ToBoolean(this.GetInt16(IstFremdlagerFieldID)); }
			set 
			{ 
				if (value)
				{
					this[IstFremdlagerFieldID] = (short) -1;
				}
				else
				{
					this[IstFremdlagerFieldID] = (short) 0;
				}
			}
		}
		/// <summary>
		/// Gets or sets the entity field 'IstKommissionslager'.
		/// </summary>
		public Boolean IstKommissionslager
		{
			get { return Convert.ToBoolean(this.GetInt16(IstKommissionslagerFieldID)); }
			set 
			{ 
				if (value)
				{
					this[IstKommissionslagerFieldID] = (short) -1;
				}
				else
				{
					this[IstKommissionslagerFieldID] = (short) 0;
				}
			}
		}
		/// <summary>
		/// Gets or sets the entity field 'AnzahlDimension1'.
		/// </summary>
		public Int32? AnzahlDimension1
		{
			// Null means the dimension count is not set; AnzahlDimension1Value reads the same
			// field through GetInt32 without a null check.
			get { return this.GetNullableInt32(AnzahlDimension1FieldID); }
			set { this[AnzahlDimension1FieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int32 AnzahlDimension1Value
		{
			get { return this.GetInt32(AnzahlDimension1FieldID); }
		}
		/// <summary>
		/// Gets or sets the entity field 'AnzahlDimension2'.
		/// </summary>
		public Int32? AnzahlDimension2
		{
			get { return this.GetNullableInt32(AnzahlDimension2FieldID); }
			set { this[AnzahlDimension2FieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int32 AnzahlDimension2Value
		{
			get { return this.GetInt32(AnzahlDimension2FieldID); }
		}
		/// <summary>
		/// Gets or sets the entity field 'AnzahlDimension3'.
		/// </summary>
		public Int32? AnzahlDimension3
		{
			get { return this.GetNullableInt32(AnzahlDimension3FieldID); }
			set { this[AnzahlDimension3FieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int32 AnzahlDimension3Value
		{
			get { return this.GetInt32(AnzahlDimension3FieldID); }
		}
		/// <summary>
		/// Gets or sets the entity field 'AnzahlLagerplaetze'.
		/// </summary>
		public Int32? AnzahlLagerplaetze
		{
			get { return this.GetNullableInt32(AnzahlLagerplaetzeFieldID); }
			set { this[AnzahlLagerplaetzeFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int32 AnzahlLagerplaetzeValue
		{
			get { return this.GetInt32(AnzahlLagerplaetzeFieldID); }
		}
		/// <summary>
		/// Gets or sets the entity field 'IstWELager'.
		/// </summary>
		public Boolean IstWELager
		{
			get { return Convert.ToBoolean(this.GetInt16(IstWELagerFieldID)); }
			set 
			{ 
				if (value)
				{
					this[IstWELagerFieldID] = (short) -1;
				}
				else
				{
					this[IstWELagerFieldID] = (short) 0;
				}
			}
		}
		/// <summary>
		/// Gets or sets the entity field 'IstHauptWELager'.
		/// </summary>
		public Boolean IstHauptWELager
		{
			get { return Convert.ToBoolean(this.GetInt16(IstHauptWELagerFieldID)); }
			set 
			{ 
				if (value)
				{
					this[IstHauptWELagerFieldID] = (short) -1;
				}
				else
				{
					this[IstHauptWELagerFieldID] = (short) 0;
				}
			}
		}
		/// <summary>
		/// Gets or sets the entity field 'IstWALager'.
		/// </summary>
		public Boolean IstWALager
		{
			get { return Convert.ToBoolean(this.GetInt16(IstWALagerFieldID)); }
			set 
			{ 
				if (value)
				{
					this[IstWALagerFieldID] = (short) -1;
				}
				else
				{
					this[IstWALagerFieldID] = (short) 0;
				}
			}
		}
		/// <summary>
		/// Gets or sets the entity field 'IstHauptWALager'.
		/// </summary>
		public Boolean IstHauptWALager
		{
			get { return Convert.ToBoolean(this.GetInt16(IstHauptWALagerFieldID)); }
			set 
			{ 
				if (value)
				{
					this[IstHauptWALagerFieldID] = (short) -1;
				}
				else
				{
					this[IstHauptWALagerFieldID] = (short) 0;
				}
			}
		}
		/// <summary>
		/// Gets or sets the entity field 'WarenflussKZ'.
		/// </summary>
		public String WarenflussKZ
		{
			// Flow indicator kept as free text; its allowed values are not enforced in this class.
			get { return this.GetNullableString(WarenflussKZFieldID); }
			set { this[WarenflussKZFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String WarenflussKZValue
		{
			get { return this.GetString(WarenflussKZFieldID); }
		}
		/// <summary>
		/// Gets or sets the entity field 'MitArtikelzuordnung'.
		/// </summary>
		public Boolean MitArtikelzuordnung
		{
			get { return Convert.ToBoolean(this.GetInt16(MitArtikelzuordnungFieldID)); }
			set 
			{ 
				if (value)
				{
					this[MitArtikelzuordnungFieldID] = (short) -1;
				}
				else
				{
					this[MitArtikelzuordnungFieldID] = (short) 0;
				}
			}
		}
		/// <summary>
		/// Gets or sets the entity field 'Einlagerungsregel'.
		/// </summary>
		public String Einlagerungsregel
		{
			get { return this.GetNullableString(EinlagerungsregelFieldID); }
			set { this[EinlagerungsregelFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String EinlagerungsregelValue
		{
			get { return this.GetString(EinlagerungsregelFieldID); }
		}
		/// <summary>
		/// Gets or sets the entity field 'Einlagerungsprioritaet'.
		/// </summary>
		public Int16? Einlagerungsprioritaet
		{
			// Nullable priority; a null is returned as null, while the matching Value property
			// reads the field through GetInt16.
			get { return this.GetNullableInt16(EinlagerungsprioritaetFieldID); }
			set { this[EinlagerungsprioritaetFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int16 EinlagerungsprioritaetValue
		{
			get { return this.GetInt16(EinlagerungsprioritaetFieldID); }
		}
		/// <summary>
		/// Gets or sets the entity field 'Auslagerungsregel'.
		/// </summary>
		public String Auslagerungsregel
		{
			get { return this.GetNullableString(AuslagerungsregelFieldID); }
			set { this[AuslagerungsregelFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String AuslagerungsregelValue
		{
			get { return this.GetString(AuslagerungsregelFieldID); }
		}
		/// <summary>
		/// Gets or sets the entity field 'Auslagerungsprioritaet'.
		/// </summary>
		public Int16? Auslagerungsprioritaet
		{
			get { return this.GetNullableInt16(AuslagerungsprioritaetFieldID); }
			set { this[AuslagerungsprioritaetFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int16 AuslagerungsprioritaetValue
		{
			get { return this.GetInt16(AuslagerungsprioritaetFieldID); }
		}
		/// <summary>
		/// Gets or sets the entity field 'IstPlatzverwaltet'.
		/// </summary>
		public Boolean IstPlatzverwaltet
		{
			get { return Convert.ToBoolean(this.GetInt16(IstPlatzverwaltetFieldID)); }
			set 
			{ 
				if (value)
				{
					this[IstPlatzverwaltetFieldID] = (short) -1;
				}
				else
				{
					this[IstPlatzverwaltetFieldID] = (short) 0;
				}
			}
		}
		/// <summary>
		/// Gets or sets the entity field 'Memo'.
		/// </summary>
		public String Memo
		{
			get { return this.GetNullableString(MemoFieldID); }
			set { this[MemoFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String MemoValue
		{
			get { return this.GetString(MemoFieldID); }
		}
		/// <summary>
		/// Gets or sets the entity field 'Aktiv'.
		/// </summary>
		public Boolean Aktiv
		{
			// Active flag; a location counts as active for any non-zero stored value.
			get { return Convert.ToBoolean(this.GetInt16(AktivFieldID)); }
			set 
			{ 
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
		/// <summary>
		/// Gets or sets the entity field 'Timestamp'.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Byte[] Timestamp
		{
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		#endregion

		public override Type EntityType
		{
			get { return typeof(LagerorteItem); }
		}

		#region Public Child Lists

		/// <summary>
		/// Gets the items related to entity LagerplaetzeItem.
		/// </summary>
		[TypeContainedAttribute(typeof(LagerplaetzeItem))]
		public LagerplaetzeSet RelatedLagerplaetze
		{
			get 
			{ 
				// Child sets are cached in the container under this name, so the database is read
				// only on first access per item.
				LagerplaetzeSet childSet = (LagerplaetzeSet) Container.GetChild("RelatedLagerplaetze");

				if (childSet == null)
				{
					// For an item still in the New state this yields an empty set, and that empty
					// set stays cached even after the item is saved.
					childSet = GetRelatedLagerplaetze();

					// Parent is set before the set is cached so new children can take their key
					// fields from this location through UpdateConstrainedData.
					childSet.Parent = this;
					// The key string must be the same one used in GetChild above, or every access
					// reloads from the database.
					Container.AddChild("RelatedLagerplaetze", childSet);
				}

				return childSet;
			}
		}
		/// <summary>
		/// Gets the items related to entity PpsFfMeldebestandItem.
		/// </summary>
		[TypeContainedAttribute(typeof(PpsFfMeldebestandItem))]
		public PpsFfMeldebestandSet RelatedPpsFfMeldebestand
		{
			get 
			{ 
				// Cached under its own name, independent of the bins cache; the same load-once
				// rule applies.
				PpsFfMeldebestandSet childSet = (PpsFfMeldebestandSet) Container.GetChild("RelatedPpsFfMeldebestand");

				if (childSet == null)
				{
					// A New item gets an empty set here, which stays cached as long as this
					// container lives.
					childSet = GetRelatedPpsFfMeldebestand();

					childSet.Parent = this;
					Container.AddChild("RelatedPpsFfMeldebestand", childSet);
				}

				return childSet;
			}
		}
		#endregion

		#region Public Static Methods

		/// <summary>
		/// Creates a new initialized LagerorteItem.
		/// </summary>
		public static LagerorteItem Create(IEntityAdapter adapter, Int16 mandant, String lagerkennung)
		{
			// The adapter is attached so the new location can be saved and its child lists loaded
			// through it.
			LagerorteItem newEntity = new LagerorteItem(mandant, lagerkennung);
			newEntity.Adapter = adapter;

			return newEntity;
		}

		/// <summary>
		/// Fetches a specific LagerorteItem.
		/// </summary>
		public static LagerorteItem Fetch(IEntityAdapter adapter, Int16 mandant, String lagerkennung)
		{
			return LagerorteItem.Fetch(adapter, mandant, lagerkennung, false);
		}

		/// <summary>
		/// Fetches a specific LagerorteItem.
		/// </summary>
		public static LagerorteItem Fetch(IEntityAdapter adapter, Int16 mandant, String lagerkennung, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The company clause is added first, matching the key order in the constructor and in
			// the child fetches.
			parameters.AddClauseParameter(LagerorteItem.MandantFieldID, mandant);
			parameters.AddClauseParameter(LagerorteItem.LagerkennungFieldID, lagerkennung);

			return LagerorteItem.Fetch(adapter, parameters);			
		}

		/// <summary>
		/// Fetches a LagerorteItem with the specified query.
		/// </summary>
		public static LagerorteItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<LagerorteItem>(parameters);
		}

		/// <summary>
		/// Deletes a specific LagerorteItem.
		/// This is an easy way to delete an entity without fetching it first.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, Int16 mandant, String lagerkennung)
		{
			// Deletes by key without reading the row first; returns false if the delete does not
			// succeed.
			LagerorteItem entity = new LagerorteItem(mandant, lagerkennung);

			return (adapter.TryDelete(entity).IsSucceeded);
		}
		#endregion

		public LagerplaetzeSet GetRelatedLagerplaetze()
		{
			// An item not yet saved has no rows in the database to relate to, so the query is
			// skipped.
			if (this.State == EntityDataState.New)
			{
				// Related Items can not be fetch from an entity that is still new.
				return new LagerplaetzeSet();
			}
		
			// Bins are fetched by the same company and location code that make up this item's key.
			return LagerplaetzeSet.Fetch(this.Adapter, Mandant, Lagerkennung, false);
		}
		public PpsFfMeldebestandSet GetRelatedPpsFfMeldebestand()
		{
			if (this.State == EntityDataState.New)
			{
				// Related Items can not be fetch from an entity that is still new.
				return new PpsFfMeldebestandSet();
			}
		
			// Reorder levels use a dedicated fetch keyed by location, since their own key differs
			// from this one.
			return PpsFfMeldebestandSet.FetchByLagerorte(this.Adapter, Mandant, Lagerkennung, false);
		}
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// Copies this location's key into a child so the child stays attached after its
			// parent's key fields change; types not listed are ignored.
			if (childEntity is LagerplaetzeItem)
			{
				((LagerplaetzeItem) childEntity).Mandant = this.Mandant;
				((LagerplaetzeItem) childEntity).Lagerkennung = this.Lagerkennung;
			}
			else if (childEntity is PpsFfMeldebestandItem)
			{
				((PpsFfMeldebestandItem) childEntity).Mandant = this.Mandant;
				((PpsFfMeldebestandItem) childEntity).Lagerkennung = this.Lagerkennung;
			}
		}
	}
}
