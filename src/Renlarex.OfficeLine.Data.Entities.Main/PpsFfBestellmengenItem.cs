using System;
using System.ComponentModel;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This component contains methods and properties for extending and improving adapter updates
	/// for the fully typed entity item PpsFfBestellmengen
	/// </summary>
	[Serializable]
	public class PpsFfBestellmengenItem : EntityItem
	{
		/// <summary>
		/// Defines the name of the VorPosID column as referenced in the database.
		/// Contains the value &quot;VorPosID&quot;.
		/// </summary>
		public const String VorPosIDFieldID = "VorPosID" ;

		/// <summary>
		/// Defines the name of the Mandant column as referenced in the database.
		/// Contains the value &quot;Mandant&quot;.
		/// </summary>
		public const String MandantFieldID = "Mandant" ;

		/// <summary>
		/// Defines the name of the BelIDFa column as referenced in the database.
		/// Contains the value &quot;BelIDFa&quot;.
		/// </summary>
		public const String BelIDFaFieldID = "BelIDFa" ;

		/// <summary>
		/// Defines the name of the VorID column as referenced in the database.
		/// Contains the value &quot;VorID&quot;.
		/// </summary>
		public const String VorIDFieldID = "VorID" ;

		/// <summary>
		/// Defines the name of the Artikelnummer column as referenced in the database.
		/// Contains the value &quot;Artikelnummer&quot;.
		/// </summary>
		public const String ArtikelnummerFieldID = "Artikelnummer" ;

		/// <summary>
		/// Defines the name of the AuspraegungID column as referenced in the database.
		/// Contains the value &quot;AuspraegungID&quot;.
		/// </summary>
		public const String AuspraegungIDFieldID = "AuspraegungID" ;

		/// <summary>
		/// Defines the name of the Ressourcenartikel column as referenced in the database.
		/// Contains the value &quot;Ressourcenartikel&quot;.
		/// </summary>
		public const String RessourcenartikelFieldID = "Ressourcenartikel" ;

		/// <summary>
		/// Defines the name of the RessAuspraegungId column as referenced in the database.
		/// Contains the value &quot;RessAuspraegungId&quot;.
		/// </summary>
		public const String RessAuspraegungIdFieldID = "RessAuspraegungId" ;

		/// <summary>
		/// Defines the name of the Bestellmenge column as referenced in the database.
		/// Contains the value &quot;Bestellmenge&quot;.
		/// </summary>
		public const String BestellmengeFieldID = "Bestellmenge" ;

		/// <summary>
		/// Defines the name of the Liefermenge column as referenced in the database.
		/// Contains the value &quot;Liefermenge&quot;.
		/// </summary>
		public const String LiefermengeFieldID = "Liefermenge" ;

		/// <summary>
		/// Defines the name of the Bestellpreis column as referenced in the database.
		/// Contains the value &quot;Bestellpreis&quot;.
		/// </summary>
		public const String BestellpreisFieldID = "Bestellpreis" ;

		/// <summary>
		/// Defines the name of the Retourmenge column as referenced in the database.
		/// Contains the value &quot;Retourmenge&quot;.
		/// </summary>
		public const String RetourmengeFieldID = "Retourmenge" ;

		/// <summary>
		/// Defines the name of the IstErledigt column as referenced in the database.
		/// Contains the value &quot;IstErledigt&quot;.
		/// </summary>
		public const String IstErledigtFieldID = "IstErledigt" ;

		/// <summary>
		/// Defines the name of the BelIdBestellung column as referenced in the database.
		/// Contains the value &quot;BelIdBestellung&quot;.
		/// </summary>
		public const String BelIdBestellungFieldID = "BelIdBestellung" ;

		/// <summary>
		/// Defines the name of the BelPosIdBestellung column as referenced in the database.
		/// Contains the value &quot;BelPosIdBestellung&quot;.
		/// </summary>
		public const String BelPosIdBestellungFieldID = "BelPosIdBestellung" ;

		/// <summary>
		/// Defines the name of the Chargenpflicht column as referenced in the database.
		/// Contains the value &quot;Chargenpflicht&quot;.
		/// </summary>
		public const String ChargenpflichtFieldID = "Chargenpflicht" ;

		/// <summary>
		/// Defines the name of the Nachweispflicht column as referenced in the database.
		/// Contains the value &quot;Nachweispflicht&quot;.
		/// </summary>
		public const String NachweispflichtFieldID = "Nachweispflicht" ;

		/// <summary>
		/// Defines the name of the Timestamp column as referenced in the database.
		/// Contains the value &quot;Timestamp&quot;.
		/// </summary>
		public const String TimestampFieldID = "Timestamp" ;
      
		/// <summary>
		/// Creates a new instance of the <see cref="PpsFfBestellmengenItem"/> from scratch
		/// </summary>
		public PpsFfBestellmengenItem()
		{
		}

		/// <summary>
		/// Creates a new instance of the <see cref="PpsFfBestellmengenItem"/>
		/// </summary>
		/// <param name="vorPosID">The VorPosID.</param>
		/// <param name="mandant">The Mandant.</param>
		public PpsFfBestellmengenItem(Int32 vorPosID, Int16 mandant)
		{
			// Setting both key columns lets Fetch, Delete and the related-set lookups find the row
			// by VorPosID and Mandant.
			this.VorPosID = vorPosID ;
			this.Mandant = mandant ;
		}

		/// <summary>
		/// Creates a new instance of the <see cref="PpsFfBestellmengenItem"/> with all property values copied from the source item
		/// </summary>
		/// <param name="source">The instance to be cloned</param>
		public PpsFfBestellmengenItem(PpsFfBestellmengenItem source)
		{
			// Copies every field value from the source, including the key columns and Timestamp.
			Clone(source);
		}

		/// <summary>
		/// VorPosID
		/// </summary>
		public Int32 VorPosID
		{
			get
			{
				// VorPosID is part of the key and is read as a non-nullable Int32.
				return GetInt32(VorPosIDFieldID) ;
			}
			set
			{
				this[VorPosIDFieldID] = value;
			}
		}

		/// <summary>
		/// Mandant
		/// </summary>
		public Int16 Mandant
		{
			get
			{
				return GetInt16(MandantFieldID) ;
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}

		/// <summary>
		/// BelIDFa
		/// </summary>
		public Nullable<Int32> BelIDFa
		{
			get
			{
				return GetNullableInt32(BelIDFaFieldID) ;
			}
			set
			{
				this[BelIDFaFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the value of the field <see cref="BelIDFa"/> as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int32 BelIDFaValue 
		{
			get
			{
				// Unlike BelIDFa, this getter reads the column through GetInt32, so callers use it
				// only where a value is expected; for a null column the result comes from
				// GetInt32, not from the nullable path.
				return GetInt32(BelIDFaFieldID) ;
			}
		}

		/// <summary>
		/// VorID
		/// </summary>
		public Nullable<Int32> VorID
		{
			get
			{
				return GetNullableInt32(VorIDFieldID) ;
			}
			set
			{
				this[VorIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the value of the field <see cref="VorID"/> as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int32 VorIDValue 
		{
			get
			{
				// Non-nullable view of VorID, read through GetInt32 rather than the nullable
				// getter.
				return GetInt32(VorIDFieldID) ;
			}
		}

		/// <summary>
		/// Artikelnummer
		/// </summary>
		public String Artikelnummer
		{
			get
			{
				// Artikelnummer may be null in the row, so the nullable getter is used here.
				return GetNullableString(ArtikelnummerFieldID) ;
			}
			set
			{
				this[ArtikelnummerFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the value of the field <see cref="Artikelnummer"/> as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String ArtikelnummerValue 
		{
			get
			{
				// Non-nullable view of Artikelnummer, read through GetString.
				return GetString(ArtikelnummerFieldID) ;
			}
		}

		/// <summary>
		/// AuspraegungID
		/// </summary>
		public Nullable<Int32> AuspraegungID
		{
			get
			{
				return GetNullableInt32(AuspraegungIDFieldID) ;
			}
			set
			{
				this[AuspraegungIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the value of the field <see cref="AuspraegungID"/> as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int32 AuspraegungIDValue 
		{
			get
			{
				return GetInt32(AuspraegungIDFieldID) ;
			}
		}

		/// <summary>
		/// Ressourcenartikel
		/// </summary>
		public String Ressourcenartikel
		{
			get
			{
				return GetNullableString(RessourcenartikelFieldID) ;
			}
			set
			{
				this[RessourcenartikelFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the value of the field <see cref="Ressourcenartikel"/> as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String RessourcenartikelValue 
		{
			get
			{
				return GetString(RessourcenartikelFieldID) ;
			}
		}

		/// <summary>
		/// RessAuspraegungId
		/// </summary>
		public Nullable<Int32> RessAuspraegungId
		{
			get
			{
				return GetNullableInt32(RessAuspraegungIdFieldID) ;
			}
			set
			{
				this[RessAuspraegungIdFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the value of the field <see cref="RessAuspraegungId"/> as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int32 RessAuspraegungIdValue 
		{
			get
			{
				return GetInt32(RessAuspraegungIdFieldID) ;
			}
		}

		/// <summary>
		/// Bestellmenge
		/// </summary>
		public Nullable<Decimal> Bestellmenge
		{
			get
			{
				// Quantities are decimal and nullable; a null Bestellmenge is distinct from zero.
				return GetNullableDecimal(BestellmengeFieldID) ;
			}
			set
			{
				this[BestellmengeFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the value of the field <see cref="Bestellmenge"/> as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal BestellmengeValue 
		{
			get
			{
				// Non-nullable view of Bestellmenge, read through GetDecimal.
				return GetDecimal(BestellmengeFieldID) ;
			}
		}

		/// <summary>
		/// Liefermenge
		/// </summary>
		public Nullable<Decimal> Liefermenge
		{
			get
			{
				return GetNullableDecimal(LiefermengeFieldID) ;
			}
			set
			{
				this[LiefermengeFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the value of the field <see cref="Liefermenge"/> as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal LiefermengeValue 
		{
			get
			{
				// Non-nullable view of Liefermenge, read through GetDecimal.
				return GetDecimal(LiefermengeFieldID) ;
			}
		}

		/// <summary>
		/// Bestellpreis
		/// </summary>
		public Nullable<Decimal> Bestellpreis
		{
			get
			{
				return GetNullableDecimal(BestellpreisFieldID) ;
			}
			set
			{
				this[BestellpreisFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the value of the field <see cref="Bestellpreis"/> as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal BestellpreisValue 
		{
			get
			{
				return GetDecimal(BestellpreisFieldID) ;
			}
		}

		/// <summary>
		/// Retourmenge
		/// </summary>
		public Nullable<Decimal> Retourmenge
		{
			get
			{
				return GetNullableDecimal(RetourmengeFieldID) ;
			}
			set
			{
				this[RetourmengeFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the value of the field <see cref="Retourmenge"/> as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal RetourmengeValue 
		{
			get
			{
				// Non-nullable view of Retourmenge, read through GetDecimal.
				return GetDecimal(RetourmengeFieldID) ;
			}
		}

		/// <summary>
		/// IstErledigt
		/// </summary>
		public Boolean IstErledigt
		{
			get
			{
				// The column is stored as Int16; any non-zero value reads as true, so both -1 and
				// 1 give true.
				return Convert.ToBoolean(GetInt16(IstErledigtFieldID)) ;
			}
			set
			{
				// True is written as -1 and false as 0, so rows written here always hold one of
				// these two values.
				if (value)
				{
					// The explicit Int16 cast keeps the stored value the same type as the column
					// the getter reads.
					this[IstErledigtFieldID] = (Int16) (-1);
				}
				else
				{
					this[IstErledigtFieldID] = (Int16) 0;
				};
			}
		}

		/// <summary>
		/// BelIdBestellung
		/// </summary>
		public Nullable<Int32> BelIdBestellung
		{
			get
			{
				return GetNullableInt32(BelIdBestellungFieldID) ;
			}
			set
			{
				this[BelIdBestellungFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the value of the field <see cref="BelIdBestellung"/> as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int32 BelIdBestellungValue 
		{
			get
			{
				return GetInt32(BelIdBestellungFieldID) ;
			}
		}

		/// <summary>
		/// BelPosIdBestellung
		/// </summary>
		public Nullable<Int32> BelPosIdBestellung
		{
			get
			{
				return GetNullableInt32(BelPosIdBestellungFieldID) ;
			}
			set
			{
				this[BelPosIdBestellungFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the value of the field <see cref="BelPosIdBestellung"/> as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int32 BelPosIdBestellungValue 
		{
			get
			{
				return GetInt32(BelPosIdBestellungFieldID) ;
			}
		}

		/// <summary>
		/// Chargenpflicht
		/// </summary>
		public Nullable<Int16> Chargenpflicht
		{
			get
			{
				// Chargenpflicht is held as a nullable Int16 flag and is not converted to Boolean
				// like IstErledigt.
				return GetNullableInt16(ChargenpflichtFieldID) ;
			}
			set
			{
				this[ChargenpflichtFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the value of the field <see cref="Chargenpflicht"/> as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int16 ChargenpflichtValue 
		{
			get
			{
				return GetInt16(ChargenpflichtFieldID) ;
			}
		}

		/// <summary>
		/// Nachweispflicht
		/// </summary>
		public Nullable<Int16> Nachweispflicht
		{
			get
			{
				// Nachweispflicht is likewise held as a nullable Int16 flag without conversion.
				return GetNullableInt16(NachweispflichtFieldID) ;
			}
			set
			{
				this[NachweispflichtFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the value of the field <see cref="Nachweispflicht"/> as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int16 NachweispflichtValue 
		{
			get
			{
				return GetInt16(NachweispflichtFieldID) ;
			}
		}

		/// <summary>
		/// Timestamp
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Byte[] Timestamp
		{
			get
			{
				// Timestamp holds the row version as raw bytes and is hidden from data binding.
				return GetBytes(TimestampFieldID) ;
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the type of the entity item.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(PpsFfBestellmengenItem) ;
			}
		}

		//============================================================================
		//  Start: Relations management
		//============================================================================
		/// <summary>
		/// Returns the set of related items through a one to many relation called PpsFfMatBeigestelltItem
		/// </summary>
		[TypeContained(typeof(PpsFfMatBeigestelltItem))]
		public PpsFfMatBeigestelltSet RelatedPpsFfMatBeigestellt
		{
			get
			{
				// The related set is cached in the container under a fixed name, so later reads
				// return the same instance instead of querying again.
				PpsFfMatBeigestelltSet result = (PpsFfMatBeigestelltSet) this.Container.GetChild("RelatedPpsFfMatBeigestellt") ;
				
				// Only on the first access is the set loaded and registered; after that, changes
				// made to the cached set stay visible through this property.
				if(result == null)
				{
					// For a new item this yields an empty set instead of a database query.
					result = this.GetRelatedPpsFfMatBeigestellt(); 

					// The parent link must be set before the set is cached, so expressions
					// evaluated with Related find this item.
					result.Parent = this; // required in order to be able to use expressions with Related  

					// The key string must match the one passed to GetChild above, or every read
					// would fetch again.
					this.Container.AddChild("RelatedPpsFfMatBeigestellt", result);
				}

				return result;
			}
		}
		

		/// <summary>
		/// Returns the set of related items through a one to many relation called PpsFfMaterialItem
		/// </summary>
		[TypeContained(typeof(PpsFfMaterialItem))]
		public PpsFfMaterialSet RelatedPpsFfMaterial
		{
			get
			{
				// Same caching pattern as RelatedPpsFfMatBeigestellt, under its own child name.
				PpsFfMaterialSet result = (PpsFfMaterialSet) this.Container.GetChild("RelatedPpsFfMaterial") ;
				
				if(result == null)
				{
					// For a new item this yields an empty set instead of a database query.
					result = this.GetRelatedPpsFfMaterial(); 

					result.Parent = this; // required in order to be able to use expressions with Related  

					// The key string must match the one passed to GetChild above, or every read
					// would fetch again.
					this.Container.AddChild("RelatedPpsFfMaterial", result);
				}

				return result;
			}
		}
		

		//============================================================================
		//  End: Relations management
		//============================================================================

		/// <summary>
		/// Creates a new instance of <see cref="PpsFfBestellmengenItem"/> by executing <see cref="IEntityAdapter.Fetch(QueryParameterList)"/> on an <see cref="PpsFfBestellmengenSet"/>,
		/// whereas this base method only creates a new instance so it can be used on derived methods.
		/// Use PpsFfBestellmengenItem.Fetch instead.
		/// </summary>
		/// <param name="adapter">The adapter the entity is created for.</param>
		/// <param name="vorPosID">The VorPosID.</param>
		/// <param name="mandant">The Mandant.</param>
		/// <returns>returns a new PpsFfBestellmengenItem object.</returns>
		public static PpsFfBestellmengenItem Create(IEntityAdapter adapter, Int32 vorPosID, Int16 mandant)
		{
			// Only builds the object in memory with its key and adapter; nothing is read from or
			// written to the database.
			return new PpsFfBestellmengenItem(vorPosID, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Forwards the call to IEntityAdapter.Fetch(QueryParameterList) on a PpsFfBestellmengenSet in order to fill a new instance of PpsFfBestellmengenItem 
		/// </summary>
		/// <param name="adapter">The adapter the entity is created for.</param>
		/// <param name="vorPosID">The VorPosID.</param>
		/// <param name="mandant">The Mandant.</param>
		/// <returns>returns a new PpsFfBestellmengenItem object</returns>
		public static PpsFfBestellmengenItem Fetch(IEntityAdapter adapter, Int32 vorPosID, Int16 mandant){ return Fetch(adapter, vorPosID, mandant, false) ;}

		/// <summary>
		/// Forwards the call to IEntityAdapter.Fetch(QueryParameterList) on a PpsFfBestellmengenSet in order to fill a new instance of PpsFfBestellmengenItem 
		/// </summary>
		/// <param name="adapter">The adapter the entity is created for.</param>
		/// <param name="vorPosID">The VorPosID.</param>
		/// <param name="mandant">The Mandant.</param>
		/// <param name="uncommittedSnapshot">set to true in order to read potentially non-committed rows</param>
		/// <returns>returns a new PpsFfBestellmengenItem object</returns>
		public static PpsFfBestellmengenItem Fetch(IEntityAdapter adapter, Int32 vorPosID, Int16 mandant, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList() ; 
			parameters.UncommittedSnapshot = uncommittedSnapshot ;
        
			// Both key columns go into the WHERE clause, so at most the row with this VorPosID
			// under this Mandant is matched.
			parameters.AddClauseParameter(VorPosIDFieldID, vorPosID);  
			parameters.AddClauseParameter(MandantFieldID, mandant);  
        
			return Fetch(adapter, parameters) ;
		}

		/// <summary>
		/// Forwards the call to IEntityAdapter.Fetch(QueryParameterList) on a PpsFfBestellmengenSet in order to fill a new instance of PpsFfBestellmengenItem
		/// </summary>
		/// <param name="adapter">The adapter the entity is created for.</param>
		/// <param name="parameters">Additional parameters that will be passed to the WHERE clause.</param>
		/// <returns>returns a new PpsFfBestellmengenItem object</returns>
		public static PpsFfBestellmengenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{
			// The adapter performs the query; what it returns when no row matches is decided
			// there.
			return adapter.Fetch<PpsFfBestellmengenItem>(parameters) ;
		}

		/// <summary>
		/// Forwards the call to <see cref="IEntityAdapter.TryDelete(IEntityItem)"/> to delete the entity.
		/// The item will only be deleted from the database if its informational state is <see cref="EntityDataState.Exists"/> or <see cref="EntityDataState.Stale"/>, otherwise the call to <see cref="IEntityAdapter.TryDelete(IEntityItem)"/> will fail silently.
		/// </summary>
		/// <param name="adapter">The adapter the entity will be deleted through.</param>
		/// <param name="vorPosID">The VorPosID.</param>
		/// <param name="mandant">The Mandant.</param>
		/// <returns>returns true if the deletion was successful; false otherwise</returns>
		public static Boolean Delete(IEntityAdapter adapter, Int32 vorPosID, Int16 mandant)
		{
			// A throwaway item carrying only the key is enough for the adapter to identify the
			// row.
			PpsFfBestellmengenItem entity = new PpsFfBestellmengenItem(vorPosID, mandant);
			// Failure is reported as false rather than thrown, so callers must check the result.
			return adapter.TryDelete(entity).IsSucceeded ;
		}

		/// <summary>
		/// Executes a fetch on a new instance of the related set PpsFfMatBeigestelltSet using the default behaviour defined in <see cref="PpsFfMatBeigestelltSet.GetRelatedSet"/>.
		/// </summary>
		/// <returns>returns a set of related items</returns>
		public PpsFfMatBeigestelltSet GetRelatedPpsFfMatBeigestellt()
		{
			// A new item has no stored rows yet, so an empty set is returned without touching the
			// adapter.
			if (this.State == EntityDataState.New)
				return new PpsFfMatBeigestelltSet() ;

			// Children are fetched by this item's VorPosID and Mandant, always with committed data
			// only.
			return PpsFfMatBeigestelltSet.Fetch(this.Adapter, this.VorPosID, this.Mandant, false) ;
		}
		
		/// <summary>
		/// Executes a fetch on a new instance of the related set PpsFfMaterialSet using the default behaviour defined in <see cref="PpsFfMaterialSet.GetRelatedSet"/>.
		/// </summary>
		/// <returns>returns a set of related items</returns>
		public PpsFfMaterialSet GetRelatedPpsFfMaterial()
		{
			// A new item has no stored rows yet, so an empty set is returned without touching the
			// adapter.
			if (this.State == EntityDataState.New)
				return new PpsFfMaterialSet() ;

			// Children are fetched by this item's VorPosID and Mandant, always with committed data
			// only.
			return PpsFfMaterialSet.Fetch(this.Adapter, this.VorPosID, this.Mandant, false) ;
		}
		
		/// <summary>
		/// Updates constraining data in a child entity.
		/// </summary>
		/// <param name="childEntity">The child entity which will be updated with constraining data.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{	
			// Copies the parent key into the child so that it keeps pointing at this item when the
			// parent key changes or the child is added.
			if (childEntity is PpsFfMatBeigestelltItem)
			{
				((PpsFfMatBeigestelltItem) childEntity).VorPosID = this.VorPosID;
				((PpsFfMatBeigestelltItem) childEntity).Mandant = this.Mandant;
				// Return early so that the type checks below are not evaluated for a child already
				// handled.
				return ;
			}
			
			// Material children receive the same two key columns as the supplied-material
			// children.
			if (childEntity is PpsFfMaterialItem)
			{
				((PpsFfMaterialItem) childEntity).VorPosID = this.VorPosID;
				((PpsFfMaterialItem) childEntity).Mandant = this.Mandant;
				return ;
			}
		}

	}
}
