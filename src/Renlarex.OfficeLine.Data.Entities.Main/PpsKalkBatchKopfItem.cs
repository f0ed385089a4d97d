using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a single PpsKalkBatchKopfItem entity instance.
	/// </summary>
	[Serializable()]
	public class PpsKalkBatchKopfItem : EntityItem
	{

		#region FieldID constant definitions

		/// <summary>
		/// The unique identifier for the KalkulationsId field.
		/// </summary>
		public const string KalkulationsIdFieldID = "KalkulationsId";

		/// <summary>
		/// The unique identifier for the Mandant field.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// The unique identifier for the Datum field.
		/// </summary>
		public const string DatumFieldID = "Datum";

		/// <summary>
		/// The unique identifier for the Bearbeiter field.
		/// </summary>
		public const string BearbeiterFieldID = "Bearbeiter";

		/// <summary>
		/// The unique identifier for the Kalkulationsschema field.
		/// </summary>
		public const string KalkulationsschemaFieldID = "Kalkulationsschema";

		/// <summary>
		/// The unique identifier for the Preisbasis field.
		/// </summary>
		public const string PreisbasisFieldID = "Preisbasis";

		/// <summary>
		/// The unique identifier for the BGAufloesen field.
		/// </summary>
		public const string BGAufloesenFieldID = "BGAufloesen";

		/// <summary>
		/// The unique identifier for the MatGemeinkosten field.
		/// </summary>
		public const string MatGemeinkostenFieldID = "MatGemeinkosten";

		/// <summary>
		/// The unique identifier for the FertGemeinkosten field.
		/// </summary>
		public const string FertGemeinkostenFieldID = "FertGemeinkosten";

		/// <summary>
		/// The unique identifier for the MatGemeinkostenAufFertArtikel field.
		/// </summary>
		public const string MatGemeinkostenAufFertArtikelFieldID = "MatGemeinkostenAufFertArtikel";

		/// <summary>
		/// The unique identifier for the Preisliste field.
		/// </summary>
		public const string PreislisteFieldID = "Preisliste";

		/// <summary>
		/// The unique identifier for the Timestamp field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
                
		#endregion

		#region Constructors

		/// <summary>
		/// Initializes a new empty instance of the <see cref="PpsKalkBatchKopfItem"/> class.
		/// </summary>
		public PpsKalkBatchKopfItem()
		{}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKalkBatchKopfItem"/> class.
		/// </summary>
		/// <param name="kalkulationsId">An initial value for the KalkulationsId property.</param>
		/// <param name="mandant">An initial value for the Mandant property.</param>
		public PpsKalkBatchKopfItem(int kalkulationsId, short mandant)
		{
			// KalkulationsId and Mandant form the key of a batch head and are copied to each of
			// its lines.
			this.KalkulationsId = kalkulationsId;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKalkBatchKopfItem"/> class as a
		/// copy of the specified source instance.
		/// </summary>
		/// <param name="source">The source instance to copy.</param>
		public PpsKalkBatchKopfItem(PpsKalkBatchKopfItem source)
		{
			// Clone copies all field values, Mandant included.
			base.Clone(source); // Clone all standard EntityItem state
			// Resetting KalkulationsId keeps the copy from sharing the source's key; related lines
			// are not copied by this constructor.
			this.KalkulationsId = 0; // Force new primary key value
		}

		#endregion

		#region Data field properties

		/// <summary>
		/// Gets or sets the KalkulationsId field value.
		/// </summary>
		/// <value>The KalkulationsId value.</value>
		public int KalkulationsId
		{
			get { return this.GetInt32(KalkulationsIdFieldID); }
			
			set { this[KalkulationsIdFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the Mandant field value.
		/// </summary>
		/// <value>The Mandant value.</value>
		public short Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			
			set { this[MandantFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the Datum field value.
		/// </summary>
		/// <value>The Datum value.</value>
		public DateTime? Datum
		{
			get { return this.GetNullableDateTime(DatumFieldID); }
			
			set { this[DatumFieldID] = value; }
		}

		/// <summary>
		/// Gets the Datum field value, or a default value if null.
		/// </summary>
		/// <value>The Datum value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public DateTime DatumValue
		{
			get { return this.GetDateTime(DatumFieldID); }
		}

		/// <summary>
		/// Gets or sets the Bearbeiter field value.
		/// </summary>
		/// <value>The Bearbeiter value.</value>
		public string Bearbeiter
		{
			get { return this.GetNullableString(BearbeiterFieldID); }
			
			set { this[BearbeiterFieldID] = value; }
		}

		/// <summary>
		/// Gets the Bearbeiter field value, or a default value if null.
		/// </summary>
		/// <value>The Bearbeiter value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public string BearbeiterValue
		{
			get { return this.GetString(BearbeiterFieldID); }
		}

		/// <summary>
		/// Gets or sets the Kalkulationsschema field value.
		/// </summary>
		/// <value>The Kalkulationsschema value.</value>
		public string Kalkulationsschema
		{
			get { return this.GetNullableString(KalkulationsschemaFieldID); }
			
			set { this[KalkulationsschemaFieldID] = value; }
		}

		/// <summary>
		/// Gets the Kalkulationsschema field value, or a default value if null.
		/// </summary>
		/// <value>The Kalkulationsschema value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public string KalkulationsschemaValue
		{
			get { return this.GetString(KalkulationsschemaFieldID); }
		}

		/// <summary>
		/// Gets or sets the Preisbasis field value.
		/// </summary>
		/// <value>The Preisbasis value.</value>
		public string Preisbasis
		{
			get { return this.GetNullableString(PreisbasisFieldID); }
			
			set { this[PreisbasisFieldID] = value; }
		}

		/// <summary>
		/// Gets the Preisbasis field value, or a default value if null.
		/// </summary>
		/// <value>The Preisbasis value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public string PreisbasisValue
		{
			get { return this.GetString(PreisbasisFieldID); }
		}

		/// <summary>
		/// Gets or sets the BGAufloesen field value.
		/// </summary>
		/// <value>The BGAufloesen value.</value>
		public bool BGAufloesen
		{
			// The flag is stored as a short; any nonzero value reads as true.
			get { return Convert.ToBoolean(this.GetInt16(BGAufloesenFieldID)); }
			
			set 
			{
				// True is written as -1 and false as 0, so other readers of the column see -1
				// rather than 1 for true.
				if( value )        
					this[BGAufloesenFieldID] = (short) -1;
				else
					this[BGAufloesenFieldID] = (short) 0;
			}
		}

		/// <summary>
		/// Gets or sets the MatGemeinkosten field value.
		/// </summary>
		/// <value>The MatGemeinkosten value.</value>
		public short MatGemeinkosten
		{
			// MatGemeinkosten and FertGemeinkosten are plain shorts, not flags, so they keep
			// whatever number is set.
			get { return this.GetInt16(MatGemeinkostenFieldID); }
			
			set { this[MatGemeinkostenFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the FertGemeinkosten field value.
		/// </summary>
		/// <value>The FertGemeinkosten value.</value>
		public short FertGemeinkosten
		{
			get { return this.GetInt16(FertGemeinkostenFieldID); }
			
			set { this[FertGemeinkostenFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the MatGemeinkostenAufFertArtikel field value.
		/// </summary>
		/// <value>The MatGemeinkostenAufFertArtikel value.</value>
		public bool MatGemeinkostenAufFertArtikel
		{
			// Same short-as-flag rule as BGAufloesen: nonzero reads true, true writes -1.
			get { return Convert.ToBoolean(this.GetInt16(MatGemeinkostenAufFertArtikelFieldID)); }
			
			set 
			{
				if( value )        
					this[MatGemeinkostenAufFertArtikelFieldID] = (short) -1;
				else
					this[MatGemeinkostenAufFertArtikelFieldID] = (short) 0;
			}
		}

		/// <summary>
		/// Gets or sets the Preisliste field value.
		/// </summary>
		/// <value>The Preisliste value.</value>
		public short? Preisliste
		{
			// Preisliste may be null; PreislisteValue reads null as 0.
			get { return this.GetNullableInt16(PreislisteFieldID); }
			
			set { this[PreislisteFieldID] = value; }
		}

		/// <summary>
		/// Gets the Preisliste field value, or a default value if null.
		/// </summary>
		/// <value>The Preisliste value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public short PreislisteValue
		{
			get { return this.GetInt16(PreislisteFieldID); }
		}

		/// <summary>
		/// Gets or sets the Timestamp field value.
		/// </summary>
		/// <value>The Timestamp value.</value>
		[HiddenForDataBinding()] 
		[Browsable(false)]
		public Byte[] Timestamp
		{
			get { return this.GetBytes(TimestampFieldID); }
			    
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		#region IEntityItem Members

		/// <summary>
		/// Gets the <see cref="Type"/> of this <see cref="IEntityItem"/> implementation.
		/// </summary>
		/// <value>Always returns <see cref="Type"/> for the typeof(<see cref="PpsKalkBatchKopfItem"/>).</value>
		/// <remarks>Used internally to simplify type comparison during data population.</remarks>
		public override Type EntityType
		{
			get { return typeof(PpsKalkBatchKopfItem); }
		}

		#endregion

		#region Relationship properties

		/// <summary>
		/// Gets a <see cref="PpsKalkBatchPositionenSet"/> instance containing the child
		/// entity instances that are related to this instance through the
		/// specified relationship definition.
		/// </summary>
		/// <value>A <see cref="PpsKalkBatchPositionenSet"/> containing <see cref="PpsKalkBatchPositionenItem"/> child instances.</value>
		[TypeContainedAttribute(typeof(PpsKalkBatchPositionenItem))]
		public PpsKalkBatchPositionenSet RelatedPpsKalkBatchPositionen
		{
			// The lines are loaded at most once per head and then cached in the container, so
			// later changes in the database are not seen through this property.
			get
			{
				// Attempt to get the relationship from the entity container
				PpsKalkBatchPositionenSet relatedPpsKalkBatchPositionen = 
					(PpsKalkBatchPositionenSet) base.Container.GetChild("RelatedPpsKalkBatchPositionen");

				// Null means the lines have not been loaded or attached yet.
				if (relatedPpsKalkBatchPositionen == null) 
				{	// Relationship did not exist, so materialize the related entity instances
					// For a new head this yields an empty set with no database query.
					relatedPpsKalkBatchPositionen = GetRelatedPpsKalkBatchPositionen();
					// Setting the parent lets items added to the set get the head's key through
					// UpdateConstrainedData.
					relatedPpsKalkBatchPositionen.Parent = this;
					// Caching under this name makes the next read return the same set instance.
					base.Container.AddChild("RelatedPpsKalkBatchPositionen", relatedPpsKalkBatchPositionen);
				}

				// Return the related entity instances
				return relatedPpsKalkBatchPositionen;
			}
		}
		

		#endregion

		#region Static Fetch methods

		/// <summary>
		/// Creates a new PpsKalkBatchKopfItem instance and sets the Adapter reference
		/// of the instance to the specified adapter.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to use.</param>
		/// <param name="kalkulationsId">The KalkulationsId value.</param>
		/// <param name="mandant">The Mandant value.</param>
		/// <returns>A new <see cref="PpsKalkBatchKopfItem"/> instance.</returns>
		public static PpsKalkBatchKopfItem Create(IEntityAdapter adapter, int kalkulationsId, short mandant)
		{
			// Only the key is set; flags and other fields start with their defaults.
			PpsKalkBatchKopfItem item = new PpsKalkBatchKopfItem(kalkulationsId, mandant);
			item.Adapter = adapter; // Set context reference

			return item;
		}
		
		/// <summary>
		/// Fetches a PpsKalkBatchKopfItem instance from the database using the specified ID.
		/// </summary>
		/// <remarks>
		/// This method is typically used to compose client-side populate methods.
		/// </remarks>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to use.</param>
		/// <param name="kalkulationsId">The KalkulationsId value.</param>
		/// <param name="mandant">The Mandant value.</param>
		/// <returns>The <see cref="PpsKalkBatchKopfItem"/> instance if found, otherwise <see langword="null"/>.</returns>
		public static PpsKalkBatchKopfItem Fetch(IEntityAdapter adapter, int kalkulationsId, short mandant)
		{
			// Defaults to a normal read without the uncommitted snapshot.
			return PpsKalkBatchKopfItem.Fetch(adapter, kalkulationsId, mandant, false);
		}

		/// <summary>
		/// Fetches a PpsKalkBatchKopfItem instance from the database using the specified ID.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to use.</param>
		/// <param name="kalkulationsId">The KalkulationsId value.</param>
		/// <param name="mandant">The Mandant value.</param>
		/// <param name="uncommittedSnapshot">Use uncommitted snapshot isolation</param> 
		/// <returns>The <see cref="PpsKalkBatchKopfItem"/> instance if found, otherwise <see langword="null"/>.</returns>
		public static PpsKalkBatchKopfItem Fetch(IEntityAdapter adapter, int kalkulationsId, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// Both key fields are matched, so at most one head is expected.
			parameters.AddClauseParameter(KalkulationsIdFieldID, kalkulationsId);
			parameters.AddClauseParameter(MandantFieldID, mandant);

			return PpsKalkBatchKopfItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a PpsKalkBatchKopfItem instance from the database using the specified query parameters.
		/// </summary>
		/// <remarks>
		/// This method serves as a generic fetch method for all parameter-based fetches.
		/// </remarks>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to use.</param>
		/// <param name="parameters">The <see cref="QueryParameterList"/> used to fetch the entity.</param>
		/// <returns>The <see cref="PpsKalkBatchKopfItem"/> instance if found, otherwise <see langword="null"/>.</returns>
		public static PpsKalkBatchKopfItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns null when no head matches.
			return adapter.Fetch<PpsKalkBatchKopfItem>(parameters);
		}

		/// <summary>
		/// Deletes the PpsKalkBatchKopfItem entity from the database that has the specified ID.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to use.</param>
		/// <param name="kalkulationsId">The KalkulationsId value.</param>
		/// <param name="mandant">The Mandant value.</param>
		/// <returns><see langword="true"/> if a instance was found and deleted, otherwise <see langword="false"/>.</returns>
		public static bool Delete(IEntityAdapter adapter, int kalkulationsId, short mandant)
		{
			// Only the head row is named here; its lines are not deleted by this code.
			PpsKalkBatchKopfItem item = new PpsKalkBatchKopfItem(kalkulationsId, mandant);
			// False covers both a missing head and a failed delete.
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion

		#region Materialization methods

		/// <summary>
		/// Materializes the related PpsKalkBatchPositionen entities, or returns an empty
		/// set for a new entity.
		/// </summary>
		/// <returns>A <see cref="PpsKalkBatchPositionenSet"/> containing <see cref="PpsKalkBatchPositionenItem"/> child instances
		/// corresponding to the relationship.</returns>
		public PpsKalkBatchPositionenSet GetRelatedPpsKalkBatchPositionen()
		{
			// A head not yet saved cannot have saved lines, so the query is skipped.
			if (base.State == EntityDataState.New)
			{ // New parent entity cannot have any related entities, return empty entity set
				// An empty set, not null, so callers can iterate and add lines.
				return new PpsKalkBatchPositionenSet();
			}
			else
			{		
				// Always a committed read, whatever isolation the head itself was loaded with.
				return PpsKalkBatchPositionenSet.Fetch(
					base.Adapter, this.KalkulationsId, this.Mandant, false);
			}
		}
		
		#endregion

		#region Override methods
		/// <summary>
		/// Provides the custom data-binding implementation.
		/// </summary>
		/// <remarks>This method supports the infrastructure, and should not be called from source code.</remarks>
		/// <param name="childEntity">A <see cref="IEntityItem"/> in the domain to update.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// Copies the head key into a child line so the line stays tied to this head; other
			// child types are left unchanged.
			if (childEntity is PpsKalkBatchPositionenItem)
			{ // Update child constraint data for PpsKalkBatchPositionenItem entities
				((PpsKalkBatchPositionenItem)childEntity).KalkulationsId = this.KalkulationsId;
				((PpsKalkBatchPositionenItem)childEntity).Mandant = this.Mandant;
				// Returning here ends handling once the one known child type is updated.
				return;
			}
		}
		#endregion
	}
}
