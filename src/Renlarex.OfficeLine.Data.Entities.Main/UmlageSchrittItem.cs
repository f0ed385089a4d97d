using System;
using System.Text;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a specific record of the UmlageSchritt table within the database. Inherits from the <see cref="EntityItem"/> class and owns collections of its child tables:
	///  RelatedUmlageGemeinkosten
	///  RelatedUmlagePeriodenanteil
	///  RelatedUmlageSchluessel
	///  RelatedUmlageZielkosten
	/// </summary>	
	[Serializable]
	public class UmlageSchrittItem : EntityItem
	{
		/// <summary>
		/// Field identifiers for the UmlageSchritt database table.
		/// </summary>
		public const string SchrittIDFieldID = "SchrittID";
		/// <summary>
		/// These names are the keys for the base indexer and for query filters. Keep them identical
		/// to the adapter's field IDs.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// Reihenfolge is stored as a plain Int16. No code here orders steps by it. Any sorting has
		/// to be asked for explicitly.
		/// </summary>
		public const string ReihenfolgeFieldID = "Reihenfolge";
		public const string PlanIDFieldID = "PlanID";
		public const string BezeichnungFieldID = "Bezeichnung";
		public const string QuellkostenFieldID = "Quellkosten";
		public const string VerteilungsartFieldID = "Verteilungsart";
		public const string VerteilungsumfangFieldID = "Verteilungsumfang";
		/// <summary>
		/// The constants use the long names, while the columns are EntlKostenart and
		/// BelastKostenart. Mapping between them is done by the adapter.
		/// </summary>
		public const string EntlastungsKostenartFieldID = "EntlastungsKostenart";
		public const string BelastungsKostenartFieldID = "BelastungsKostenart";
		public const string PeriodengewichtungFieldID = "Periodengewichtung";
		public const string PeriodenaufteilungFieldID = "Periodenaufteilung";
		public const string VerrechnungspreisFieldID = "Verrechnungspreis";
		public const string VerrechnungsSchluesselFieldID = "VerrechnungsSchluessel";
		public const string MemoFieldID = "Memo";
		public const string BuchungstextFieldID = "Buchungstext";
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance of the UmlageSchrittItem class.
		/// </summary>	
		public UmlageSchrittItem() {}


		/// <summary>
		/// Initializes a new instance of the UmlageSchrittItem class.
		/// </summary>		
		public UmlageSchrittItem(System.Int16 schrittID, System.Int16 mandant)
		{
			// SchrittID and Mandant are the key. All four child fetches and Delete build their
			// filters from this pair.
			this.SchrittID = schrittID;
			this.Mandant = mandant;
		}
		
		/// <summary>
		/// Initializes a new instance of the UmlageSchrittItem class.
		/// </summary>
		/// <param name="source">Clones data values of a UmlageSchrittItem instance.</param>			
		public UmlageSchrittItem(UmlageSchrittItem source)
		{
			// Copies all values from the source, including PlanID and Reihenfolge. Child sets
			// cached in the source's container are not reloaded by this code.
			base.Clone(source);
			// Resetting SchrittID to zero keeps the copy from pointing at the source step's row.
			this.SchrittID = 0;
		}

		/// <summary>
		/// Gets or sets the SchrittID property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column SchrittID (type System.Int16 (DbType: Int16)).
		/// </summary>	

		public System.Int16 SchrittID
		{
			get { return base.GetInt16(SchrittIDFieldID); }
			set { base[SchrittIDFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the Mandant property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column Mandant (type System.Int16 (DbType: Int16)).
		/// </summary>	

		public System.Int16 Mandant
		{
			get { return base.GetInt16(MandantFieldID); }
			set { base[MandantFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the Reihenfolge property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column Reihenfolge (type System.Int16 (DbType: Int16)).
		/// </summary>	

		public System.Int16 Reihenfolge
		{
			get { return base.GetInt16(ReihenfolgeFieldID); }
			set { base[ReihenfolgeFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the PlanID property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column PlanID (type System.Int16 (DbType: Int16)).
		/// </summary>	

		public System.Int16 PlanID
		{
			get { return base.GetInt16(PlanIDFieldID); }
			set { base[PlanIDFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the Bezeichnung property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column Bezeichnung (type System.String (DbType: String)).
		/// </summary>	

		public System.String Bezeichnung
		{
			get { return base.GetString(BezeichnungFieldID); }
			set { base[BezeichnungFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the Quellkosten property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column Quellkosten (type System.String (DbType: String)).
		/// </summary>	

		public System.String Quellkosten
		{
			get { return base.GetString(QuellkostenFieldID); }
			set { base[QuellkostenFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the Verteilungsart property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column Verteilungsart (type System.Int16 (DbType: Int16)).
		/// </summary>	

		public System.Int16 Verteilungsart
		{
			get { return base.GetInt16(VerteilungsartFieldID); }
			set { base[VerteilungsartFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the Verteilungsumfang property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column Verteilungsumfang (type System.Decimal (DbType: Decimal)).
		/// </summary>	
		public System.Decimal? Verteilungsumfang
		{
			// Null means no amount is set. Use this property rather than VerteilungsumfangValue
			// when null matters.
			get { return base.GetNullableDecimal(VerteilungsumfangFieldID); }
			set { base[VerteilungsumfangFieldID] = value; }
		}
		
		/// <summary>
		/// This property should only be used for compatibility reasons with data binding, for normal purposes use <see cref="Verteilungsumfang"/> !
		/// Gets the Verteilungsumfang property, returns a value of <see cref="System.Decimal.MinValue">System.Decimal.MinValue</see> if Verteilungsumfang is null.
		/// </summary>	
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Decimal VerteilungsumfangValue
		{
			// A null amount comes back as Decimal.MinValue. Using it in arithmetic without a check
			// gives a huge negative number.
			get { return base.GetDecimal(VerteilungsumfangFieldID); }
		}
		/// <summary>
		/// Gets or sets the EntlastungsKostenart property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column EntlKostenart (type System.String (DbType: String)).
		/// </summary>	
		public System.String EntlastungsKostenart
		{
			// This getter can return null, while EntlastungsKostenartValue returns an empty string
			// for the same field.
			get { return base.GetNullableString(EntlastungsKostenartFieldID); }
			set { base[EntlastungsKostenartFieldID] = value; }
		}
		
		/// <summary>
		/// This property should only be used for compatibility reasons with data binding, for normal purposes use <see cref="EntlastungsKostenart"/> !
		/// Gets the EntlastungsKostenart property, returns a value of <see cref="System.String.Empty">System.String.Empty</see> if EntlastungsKostenart is null.
		/// </summary>	
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String EntlastungsKostenartValue
		{
			// A null field comes back as an empty string, so a null and an empty cost type cannot
			// be told apart here.
			get { return base.GetString(EntlastungsKostenartFieldID); }
		}
		/// <summary>
		/// Gets or sets the BelastungsKostenart property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column BelastKostenart (type System.String (DbType: String)).
		/// </summary>	
		public System.String BelastungsKostenart
		{
			get { return base.GetNullableString(BelastungsKostenartFieldID); }
			set { base[BelastungsKostenartFieldID] = value; }
		}
		
		/// <summary>
		/// This property should only be used for compatibility reasons with data binding, for normal purposes use <see cref="BelastungsKostenart"/> !
		/// Gets the BelastungsKostenart property, returns a value of <see cref="System.String.Empty">System.String.Empty</see> if BelastungsKostenart is null.
		/// </summary>	
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String BelastungsKostenartValue
		{
			get { return base.GetString(BelastungsKostenartFieldID); }
		}
		/// <summary>
		/// Gets or sets the Periodengewichtung property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column PeriodenGewicht (type System.Int16 (DbType: Int16)).
		/// </summary>	
		public System.Int16? Periodengewichtung
		{
			// Null means no period weighting is set. The Value accessor turns it into
			// Int16.MinValue.
			get { return base.GetNullableInt16(PeriodengewichtungFieldID); }
			set { base[PeriodengewichtungFieldID] = value; }
		}
		
		/// <summary>
		/// This property should only be used for compatibility reasons with data binding, for normal purposes use <see cref="Periodengewichtung"/> !
		/// Gets the Periodengewichtung property, returns a value of <see cref="System.Int16.MinValue">System.Int16.MinValue</see> if Periodengewichtung is null.
		/// </summary>	
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int16 PeriodengewichtungValue
		{
			// A null field comes back as Int16.MinValue. Check for it before using the number as a
			// weight.
			get { return base.GetInt16(PeriodengewichtungFieldID); }
		}
		/// <summary>
		/// Gets or sets the Periodenaufteilung property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column PeriodenAufteilung (type System.Int16 (DbType: Int16)).
		/// </summary>	
		public System.Int16? Periodenaufteilung
		{
			get { return base.GetNullableInt16(PeriodenaufteilungFieldID); }
			set { base[PeriodenaufteilungFieldID] = value; }
		}
		
		/// <summary>
		/// This property should only be used for compatibility reasons with data binding, for normal purposes use <see cref="Periodenaufteilung"/> !
		/// Gets the Periodenaufteilung property, returns a value of <see cref="System.Int16.MinValue">System.Int16.MinValue</see> if Periodenaufteilung is null.
		/// </summary>	
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int16 PeriodenaufteilungValue
		{
			// A null field comes back as Int16.MinValue, the same as PeriodengewichtungValue.
			get { return base.GetInt16(PeriodenaufteilungFieldID); }
		}
		/// <summary>
		/// Gets or sets the Verrechnungspreis property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column Verrechnungspreis (type System.Decimal (DbType: Decimal)).
		/// </summary>	
		public System.Decimal? Verrechnungspreis
		{
			get { return base.GetNullableDecimal(VerrechnungspreisFieldID); }
			set { base[VerrechnungspreisFieldID] = value; }
		}
		
		/// <summary>
		/// This property should only be used for compatibility reasons with data binding, for normal purposes use <see cref="Verrechnungspreis"/> !
		/// Gets the Verrechnungspreis property, returns a value of <see cref="System.Decimal.MinValue">System.Decimal.MinValue</see> if Verrechnungspreis is null.
		/// </summary>	
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Decimal VerrechnungspreisValue
		{
			// A null field comes back as Decimal.MinValue. Do not multiply by it without checking
			// first.
			get { return base.GetDecimal(VerrechnungspreisFieldID); }
		}
		/// <summary>
		/// Gets or sets the VerrechnungsSchluessel property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column VerrechnungsSchluessel (type System.String (DbType: String)).
		/// </summary>	
		public System.String VerrechnungsSchluessel
		{
			get { return base.GetNullableString(VerrechnungsSchluesselFieldID); }
			set { base[VerrechnungsSchluesselFieldID] = value; }
		}
		
		/// <summary>
		/// This property should only be used for compatibility reasons with data binding, for normal purposes use <see cref="VerrechnungsSchluessel"/> !
		/// Gets the VerrechnungsSchluessel property, returns a value of <see cref="System.String.Empty">System.String.Empty</see> if VerrechnungsSchluessel is null.
		/// </summary>	
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String VerrechnungsSchluesselValue
		{
			// A null field comes back as an empty string.
			get { return base.GetString(VerrechnungsSchluesselFieldID); }
		}
		/// <summary>
		/// Gets or sets the Memo property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column Memo (type System.String (DbType: String)).
		/// </summary>	
		public System.String Memo
		{
			get { return base.GetNullableString(MemoFieldID); }
			set { base[MemoFieldID] = value; }
		}
		
		/// <summary>
		/// This property should only be used for compatibility reasons with data binding, for normal purposes use <see cref="Memo"/> !
		/// Gets the Memo property, returns a value of <see cref="System.String.Empty">System.String.Empty</see> if Memo is null.
		/// </summary>	
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String MemoValue
		{
			get { return base.GetString(MemoFieldID); }
		}
		/// <summary>
		/// Gets or sets the Buchungstext property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column Buchungstext (type System.String (DbType: String)).
		/// </summary>	
		public System.String Buchungstext
		{
			get { return base.GetNullableString(BuchungstextFieldID); }
			set { base[BuchungstextFieldID] = value; }
		}
		
		/// <summary>
		/// This property should only be used for compatibility reasons with data binding, for normal purposes use <see cref="Buchungstext"/> !
		/// Gets the Buchungstext property, returns a value of <see cref="System.String.Empty">System.String.Empty</see> if Buchungstext is null.
		/// </summary>	
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String BuchungstextValue
		{
			get { return base.GetString(BuchungstextFieldID); }
		}
		/// <summary>
		/// Gets or sets the Timestamp property. Initial values for the property will be determined by the used <see cref="IEntityAdapter"/> object.
		/// Refers to the database column updtstamp (type System.Byte[] (DbType: Binary)).
		/// </summary>	
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			// The byte array holds the row version read from updtstamp, kept for optimistic
			// concurrency when the adapter writes the row back. Leave it untouched.
			get { return base.GetBytes(TimestampFieldID); }
			set { base[TimestampFieldID] = value; }
		}

		
		/// <summary>
		/// Gets the entityType property for the UmlageSchrittItem class.
		/// </summary>									
		/// <returns>Returns the Type object of the <see cref="UmlageSchrittItem"/>.</returns>
		public override System.Type EntityType
		{
			get {
				return typeof(UmlageSchrittItem);
			}
		}				
		
		/// <summary>
		/// Gets the RelatedUmlageGemeinkosten collection for the UmlageSchrittItem class. This Collection will be populated at the first access.
		/// </summary>
		[TypeContained(typeof(UmlageGemeinkostenItem))]
		public UmlageGemeinkostenSet RelatedUmlageGemeinkosten
		{
			get {
				// Each of the four child collections is cached under its own fixed name. The first
				// access loads it and every later access returns the same instance.
				UmlageGemeinkostenSet childSet = this.Container.GetChild("RelatedUmlageGemeinkosten") as UmlageGemeinkostenSet;	
			
				if (childSet == null)
				{				
					// Returns an empty set for a new step. Otherwise it fetches the rows by
					// SchrittID and Mandant.
					childSet = GetRelatedUmlageGemeinkosten();										
					
					// Parent must be set so children added later get this step's key through
					// UpdateConstrainedData.
					childSet.Parent = this;										
					// This key string must match the one passed to GetChild, or the collection is
					// fetched again on every access.
					this.Container.AddChild("RelatedUmlageGemeinkosten", childSet);
				}		
		
				//Return the collection.		
				return childSet;
			}
		}		
		
		/// <summary>
		/// Gets the RelatedUmlagePeriodenanteil collection for the UmlageSchrittItem class. This Collection will be populated at the first access.
		/// </summary>
		[TypeContained(typeof(UmlagePeriodenanteilItem))]
		public UmlagePeriodenanteilSet RelatedUmlagePeriodenanteil
		{
			get {
				// Works the same way as the other child collections: loaded once, cached in the
				// container, never refreshed.
				UmlagePeriodenanteilSet childSet = this.Container.GetChild("RelatedUmlagePeriodenanteil") as UmlagePeriodenanteilSet;	
			
				if (childSet == null)
				{				
					// Returns an empty set for a new step, otherwise the stored period shares of
					// this step and client.
					childSet = GetRelatedUmlagePeriodenanteil();										
					
					childSet.Parent = this;										
					this.Container.AddChild("RelatedUmlagePeriodenanteil", childSet);
				}		
		
				//Return the collection.		
				return childSet;
			}
		}		
		
		/// <summary>
		/// Gets the RelatedUmlageSchluessel collection for the UmlageSchrittItem class. This Collection will be populated at the first access.
		/// </summary>
		[TypeContained(typeof(UmlageSchluesselItem))]
		public UmlageSchluesselSet RelatedUmlageSchluessel
		{
			get {
				// Loaded once and cached. Edits to the keys stay in this instance until they are
				// saved.
				UmlageSchluesselSet childSet = this.Container.GetChild("RelatedUmlageSchluessel") as UmlageSchluesselSet;	
			
				if (childSet == null)
				{				
					// Uses the SchrittID plus Mandant overload of UmlageSchluesselSet.Fetch and
					// reads committed data only.
					childSet = GetRelatedUmlageSchluessel();										
					
					childSet.Parent = this;										
					this.Container.AddChild("RelatedUmlageSchluessel", childSet);
				}		
		
				//Return the collection.		
				return childSet;
			}
		}		
		
		/// <summary>
		/// Gets the RelatedUmlageZielkosten collection for the UmlageSchrittItem class. This Collection will be populated at the first access.
		/// </summary>
		[TypeContained(typeof(UmlageZielkostenItem))]
		public UmlageZielkostenSet RelatedUmlageZielkosten
		{
			get {
				// Same caching pattern. Keep the name identical in GetChild and AddChild.
				UmlageZielkostenSet childSet = this.Container.GetChild("RelatedUmlageZielkosten") as UmlageZielkostenSet;	
			
				if (childSet == null)
				{				
					// Returns an empty set for a new step, otherwise the stored target costs of
					// this step and client.
					childSet = GetRelatedUmlageZielkosten();										
					
					childSet.Parent = this;										
					this.Container.AddChild("RelatedUmlageZielkosten", childSet);
				}		
		
				//Return the collection.		
				return childSet;
			}
		}		

		/// <summary>
		/// Create an instance of the UmlageSchrittItem using the given parameters.
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="schrittID">The value of type System.Int16. Refers to the database column SchrittID.</param>
		/// <param name="mandant">The value of type System.Int16. Refers to the database column Mandant.</param>
		/// <returns>A new instance of the UmlageSchrittItem object.</returns>
		public static UmlageSchrittItem Create(IEntityAdapter adapter, System.Int16 schrittID, System.Int16 mandant)
		{	
			// Only the key and the adapter are set here. All other fields keep the defaults of the
			// base getters until they are assigned.
			return new UmlageSchrittItem(schrittID, mandant){Adapter = adapter};
		}
		
		/// <summary>
		/// Fetch a specific UmlageSchrittItem using the given parameters.
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="schrittID">The value of type System.Int16. Refers to the database column SchrittID.</param>
		/// <param name="mandant">The value of type System.Int16. Refers to the database column Mandant.</param>
		/// <returns>A specific instance of the UmlageSchrittItem object or <b>null</b> if it was not found.</returns>
		public static UmlageSchrittItem Fetch(IEntityAdapter adapter, System.Int16 schrittID, System.Int16 mandant)
		{					
			// Defaults to excluding uncommitted changes.
			return Fetch(adapter, schrittID, mandant, false);			
		}
		
		/// <summary>			
		/// Fetch a specific UmlageSchrittItem using the given parameters.
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="schrittID">The value of type System.Int16. Refers to the database column SchrittID.</param>
		/// <param name="mandant">The value of type System.Int16. Refers to the database column Mandant.</param>
		/// <param name="uncommittedSnapshot">A bool value. to specify whether records that were changed but not committed should be included in the snapshot (only valid for SyBase adapter).</param>
		/// <returns>A specific instance of the UmlageSchrittItem object or <b>null</b> if it was not found.</returns>
		public static UmlageSchrittItem Fetch(IEntityAdapter adapter, System.Int16 schrittID, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList filter = new QueryParameterList();	
			filter.UncommittedSnapshot = uncommittedSnapshot;
			// Both key columns must be in the filter. Leaving out Mandant could return another
			// client's step with the same SchrittID.
			filter.AddClauseParameter(SchrittIDFieldID, schrittID);
			filter.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, filter);
		}
		
		/// <summary>
		/// Use this method to get a UmlageSchrittItem content. Depending on the "parameters" you pass in, the <see cref="IEntityAdapter"/> will		/// fetch the requested data.	
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="parameters">The parameters object for the access to the database.</param> 
		/// <returns>UmlageSchrittItem.</returns>
		public static UmlageSchrittItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns null when no row matches the filter.
			return adapter.Fetch<UmlageSchrittItem>(parameters);			
		}
		
		/// <summary>
		/// Delete a specific UmlageSchrittItem using the given parameters.	
		/// </summary>	
		/// <param name="adapter">The adapter object for the access to the database.</param> 
		/// <param name="schrittID">The value of type System.Int16. Refers to the database column SchrittID.</param>
		/// <param name="mandant">The value of type System.Int16. Refers to the database column Mandant.</param>
		/// <returns>True if deletion process succeeded.</returns>
		public static bool Delete(IEntityAdapter adapter, System.Int16 schrittID, System.Int16 mandant)
		{
			// The entity holds only key values. The adapter deletes by key without loading the row
			// first.
			UmlageSchrittItem entity = new UmlageSchrittItem( schrittID, mandant);
			
			// Failure comes back as false and not as an exception.
			return adapter.TryDelete(entity).IsSucceeded;		
		}
		
		
	
		/// <summary>
		/// Get the RelatedUmlageGemeinkosten collection for the UmlageSchrittItem class.
		/// </summary>	
		/// <returns>RelatedUmlageGemeinkosten child collection.</returns>	
		public UmlageGemeinkostenSet GetRelatedUmlageGemeinkosten()
		{
			// A new step has no stored children, so an empty set is returned without querying.
			if (this.State == EntityDataState.New)
				return new UmlageGemeinkostenSet();

			// Always reads committed rows only, whatever snapshot setting loaded the parent.
			return UmlageGemeinkostenSet.Fetch(this.Adapter, this.SchrittID, this.Mandant, false);
		}		
		/// <summary>
		/// Get the RelatedUmlagePeriodenanteil collection for the UmlageSchrittItem class.
		/// </summary>	
		/// <returns>RelatedUmlagePeriodenanteil child collection.</returns>	
		public UmlagePeriodenanteilSet GetRelatedUmlagePeriodenanteil()
		{
			// An unsaved step gets an empty set and no database call.
			if (this.State == EntityDataState.New)
				return new UmlagePeriodenanteilSet();

			// Filters by this step's SchrittID and Mandant, read at the moment of the first
			// access.
			return UmlagePeriodenanteilSet.Fetch(this.Adapter, this.SchrittID, this.Mandant, false);
		}		
		/// <summary>
		/// Get the RelatedUmlageSchluessel collection for the UmlageSchrittItem class.
		/// </summary>	
		/// <returns>RelatedUmlageSchluessel child collection.</returns>	
		public UmlageSchluesselSet GetRelatedUmlageSchluessel()
		{
			// An unsaved step gets an empty key set.
			if (this.State == EntityDataState.New)
				return new UmlageSchluesselSet();

			// The keys loaded here match exactly the SchrittID and Mandant overload of
			// UmlageSchluesselSet.Fetch.
			return UmlageSchluesselSet.Fetch(this.Adapter, this.SchrittID, this.Mandant, false);
		}		
		/// <summary>
		/// Get the RelatedUmlageZielkosten collection for the UmlageSchrittItem class.
		/// </summary>	
		/// <returns>RelatedUmlageZielkosten child collection.</returns>	
		public UmlageZielkostenSet GetRelatedUmlageZielkosten()
		{
			// An unsaved step gets an empty target cost set.
			if (this.State == EntityDataState.New)
				return new UmlageZielkostenSet();

			// Reads committed rows only.
			return UmlageZielkostenSet.Fetch(this.Adapter, this.SchrittID, this.Mandant, false);
		}		
		
		/// <summary>
		/// Updates the constrained data for the specified child entity item.
		/// </summary>
		/// <param name="childEntity">The to be updated child entity item.</param>		
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// Each child type receives the step's key pair, so its foreign key follows this step,
			// for example once SchrittID is assigned.
			if (childEntity is UmlageGemeinkostenItem)
			{	
				UmlageGemeinkostenItem child = (UmlageGemeinkostenItem) childEntity;								 	
				// This child's SchrittID and Mandant are exactly the columns
				// GetRelatedUmlageGemeinkosten filters on.
				child.SchrittID = this.SchrittID;
				child.Mandant = this.Mandant;
				return;
			}			
			// Same key propagation for period shares.
			if (childEntity is UmlagePeriodenanteilItem)
			{	
				UmlagePeriodenanteilItem child = (UmlagePeriodenanteilItem) childEntity;								 	
				child.SchrittID = this.SchrittID;
				child.Mandant = this.Mandant;
				return;
			}			
			// Sets only SchrittID and Mandant. Von, the third key part, is left as it is.
			if (childEntity is UmlageSchluesselItem)
			{	
				UmlageSchluesselItem child = (UmlageSchluesselItem) childEntity;								 	
				child.SchrittID = this.SchrittID;
				child.Mandant = this.Mandant;
				return;
			}			
			// Same key propagation for target costs. Any other child type is ignored.
			if (childEntity is UmlageZielkostenItem)
			{	
				UmlageZielkostenItem child = (UmlageZielkostenItem) childEntity;								 	
				child.SchrittID = this.SchrittID;
				child.Mandant = this.Mandant;
				return;
			}			
		}				
	}
}
