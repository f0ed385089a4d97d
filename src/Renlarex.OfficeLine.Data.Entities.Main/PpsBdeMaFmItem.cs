using System;
using System.Text;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data.Sql;
using Renlarex.OfficeLine.Data;
using System.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class implements the item of the ebene1.PpsBdeMaFm table.
	/// </summary>
	[Serializable]
	public class PpsBdeMaFmItem : EntityItem
	{
		
		/// <summary>
		/// This const represents the BuchungsId field.
		/// </summary>
		public const string BuchungsIdFieldID = "BuchungsId";

		/// <summary>
		/// This const represents the Mandant field.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// This const represents the Typ field.
		/// </summary>
		public const string TypFieldID = "Typ";

		/// <summary>
		/// This const represents the Mitarbeiternummer field.
		/// </summary>
		public const string MitarbeiternummerFieldID = "Mitarbeiternummer";

		/// <summary>
		/// This const represents the BelID field.
		/// </summary>
		public const string BelIDFieldID = "BelID";

		/// <summary>
		/// This const represents the BelPosID field.
		/// </summary>
		public const string BelPosIDFieldID = "BelPosID";

		/// <summary>
		/// This const represents the BelAgPosId field.
		/// </summary>
		public const string BelAgPosIdFieldID = "BelAgPosId";

		/// <summary>
		/// This const represents the DatumZeit field.
		/// </summary>
		public const string DatumZeitFieldID = "DatumZeit";

		/// <summary>
		/// This const represents the Periode field.
		/// </summary>
		public const string PeriodeFieldID = "Periode";

		/// <summary>
		/// This const represents the Menge field.
		/// </summary>
		public const string MengeFieldID = "Menge";

		/// <summary>
		/// This const represents the Dimensionstext field.
		/// </summary>
		public const string DimensionstextFieldID = "Dimensionstext";

		/// <summary>
		/// This const represents the IstGebucht field.
		/// </summary>
		public const string IstGebuchtFieldID = "IstGebucht";

		/// <summary>
		/// This const represents the Fehler field.
		/// </summary>
		public const string FehlerFieldID = "Fehler";

		/// <summary>
		/// This const represents the Fehlertext field.
		/// </summary>
		public const string FehlertextFieldID = "Fehlertext";

		/// <summary>
		/// This const represents the IstEnde field.
		/// </summary>
		public const string IstEndeFieldID = "IstEnde";

		/// <summary>
		/// This const represents the Timestamp field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		
		/// <summary>
		/// This default constructor class creates a new blank record.
		/// </summary>
		public PpsBdeMaFmItem()
		{
		}
		
		/// <summary>
		/// This constructor class creates a new class but based on field values.
		/// </summary>
		public PpsBdeMaFmItem ( int buchungsId, short mandant )
		{
			// BuchungsId and Mandant are the whole key, so they are enough for Fetch, Delete and
			// child lookups.
			this.BuchungsId = buchungsId;
			this.Mandant = mandant;
		}
		
		/// <summary>
		/// This copy constructor class creates a new class by cloning the source instance.
		/// </summary>
		public PpsBdeMaFmItem ( PpsBdeMaFmItem source ) 
		{
			// Clone copies the source's field values into this instance rather than sharing its
			// property accessors.
			this.Clone( source );
		}

		/// <summary>
		/// This property provides access to the BuchungsId field.
		/// </summary>
		public int BuchungsId
		{
			get
			{
				return this.GetInt32( BuchungsIdFieldID );
			}

			set
			{
				this[BuchungsIdFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property provides access to the Mandant field.
		/// </summary>
		public short Mandant
		{
			get
			{
				return this.GetInt16( MandantFieldID );
			}

			set
			{
				this[MandantFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property provides access to the Typ field.
		/// </summary>
		public string Typ
		{
			get
			{
				// Returns null for a database null; TypValue below gives a non-null value for the
				// same column.
				return this.GetNullableString( TypFieldID );
			}

			set
			{
				this[TypFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property provides access to the Typ field returning always a not null value.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]	
		public string TypValue
		{
			get
			{
				return this.GetString( TypFieldID );
			}
		}
				
		/// <summary>
		/// This property provides access to the Mitarbeiternummer field.
		/// </summary>
		public string Mitarbeiternummer
		{
			get
			{
				return this.GetNullableString( MitarbeiternummerFieldID );
			}

			set
			{
				this[MitarbeiternummerFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property provides access to the Mitarbeiternummer field returning always a not null value.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]	
		public string MitarbeiternummerValue
		{
			get
			{
				return this.GetString( MitarbeiternummerFieldID );
			}
		}
				
		/// <summary>
		/// This property provides access to the BelID field.
		/// </summary>
		public int? BelID
		{
			get
			{
				return this.GetNullableInt32( BelIDFieldID );
			}

			set
			{
				this[BelIDFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property provides access to the BelID field returning always a not null value.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]	
		public int BelIDValue 
		{
			get
			{
				// Unlike BelID this never yields null, so a missing document reads the same as
				// whatever GetInt32 returns for null; use BelID to tell them apart.
				return this.GetInt32( BelIDFieldID );
			}
		}		
		/// <summary>
		/// This property provides access to the BelPosID field.
		/// </summary>
		public int? BelPosID
		{
			get
			{
				return this.GetNullableInt32( BelPosIDFieldID );
			}

			set
			{
				this[BelPosIDFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property provides access to the BelPosID field returning always a not null value.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]	
		public int BelPosIDValue 
		{
			get
			{
				return this.GetInt32( BelPosIDFieldID );
			}
		}		
		/// <summary>
		/// This property provides access to the BelAgPosId field.
		/// </summary>
		public int? BelAgPosId
		{
			get
			{
				return this.GetNullableInt32( BelAgPosIdFieldID );
			}

			set
			{
				this[BelAgPosIdFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property provides access to the BelAgPosId field returning always a not null value.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]	
		public int BelAgPosIdValue 
		{
			get
			{
				return this.GetInt32( BelAgPosIdFieldID );
			}
		}		
		/// <summary>
		/// This property provides access to the DatumZeit field.
		/// </summary>
		public System.DateTime? DatumZeit
		{
			get
			{
				return this.GetNullableDateTime( DatumZeitFieldID );
			}

			set
			{
				this[DatumZeitFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property provides access to the DatumZeit field returning always a not null value.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]	
		public System.DateTime DatumZeitValue 
		{
			get
			{
				return this.GetDateTime( DatumZeitFieldID );
			}
		}		
		/// <summary>
		/// This property provides access to the Periode field.
		/// </summary>
		public int? Periode
		{
			get
			{
				return this.GetNullableInt32( PeriodeFieldID );
			}

			set
			{
				this[PeriodeFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property provides access to the Periode field returning always a not null value.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]	
		public int PeriodeValue 
		{
			get
			{
				return this.GetInt32( PeriodeFieldID );
			}
		}		
		/// <summary>
		/// This property provides access to the Menge field.
		/// </summary>
		public decimal? Menge
		{
			get
			{
				return this.GetNullableDecimal( MengeFieldID );
			}

			set
			{
				this[MengeFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property provides access to the Menge field returning always a not null value.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]	
		public decimal MengeValue 
		{
			get
			{
				return this.GetDecimal( MengeFieldID );
			}
		}		
		/// <summary>
		/// This property provides access to the Dimensionstext field.
		/// </summary>
		public string Dimensionstext
		{
			get
			{
				return this.GetNullableString( DimensionstextFieldID );
			}

			set
			{
				this[DimensionstextFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property provides access to the Dimensionstext field returning always a not null value.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]	
		public string DimensionstextValue
		{
			get
			{
				return this.GetString( DimensionstextFieldID );
			}
		}
				
		/// <summary>
		/// This property provides access to the IstGebucht field.
		/// </summary>
		public bool IstGebucht
		{
			get
			{
				// The column is stored as a short; any non-zero value, including -1, reads as
				// true.
				return System.Convert.ToBoolean( this.GetInt16( IstGebuchtFieldID ) );
			}

			set
			{
				if ( value )
				{
					// True is written as -1 rather than 1, so code reading the raw column must
					// treat any non-zero value as true.
					this[IstGebuchtFieldID] = (short)-1;
				}	
				else
				{	
					this[IstGebuchtFieldID] = (short)0;
				}	
			}
		}

		/// <summary>
		/// This property provides access to the Fehler field.
		/// </summary>
		public bool Fehler
		{
			get
			{
				// Same short-backed flag as IstGebucht: non-zero reads as true, and the setter
				// writes -1 or 0.
				return System.Convert.ToBoolean( this.GetInt16( FehlerFieldID ) );
			}

			set
			{
				if ( value )
				{
					this[FehlerFieldID] = (short)-1;
				}	
				else
				{	
					this[FehlerFieldID] = (short)0;
				}	
			}
		}

		/// <summary>
		/// This property provides access to the Fehlertext field.
		/// </summary>
		public string Fehlertext
		{
			get
			{
				return this.GetNullableString( FehlertextFieldID );
			}

			set
			{
				this[FehlertextFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property provides access to the Fehlertext field returning always a not null value.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]	
		public string FehlertextValue
		{
			get
			{
				return this.GetString( FehlertextFieldID );
			}
		}
				
		/// <summary>
		/// This property provides access to the IstEnde field.
		/// </summary>
		public bool IstEnde
		{
			get
			{
				// Same short-backed flag as IstGebucht: non-zero reads as true, and the setter
				// writes -1 or 0.
				return System.Convert.ToBoolean( this.GetInt16( IstEndeFieldID ) );
			}

			set
			{
				if ( value )
				{
					this[IstEndeFieldID] = (short)-1;
				}	
				else
				{	
					this[IstEndeFieldID] = (short)0;
				}	
			}
		}

		/// <summary>
		/// This property provides access to the Timestamp field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]	
		public byte[] Timestamp
		{
			get
			{
				return this.GetBytes( TimestampFieldID );
			}

			set
			{
				this[TimestampFieldID] = value;
			}
		}

		// this property return the current object type
		/// <summary>
		/// This property returns the type of the current object.
		/// </summary>
		public override System.Type EntityType
		{
			get
			{
				return typeof( PpsBdeMaFmItem );
			}
		}

        /// <summary>
        /// The article rows are loaded on first access and cached in the container, so later reads
        /// return the same set and do not see rows added to the database since.
        /// </summary>
        [TypeContainedAttribute(typeof(PpsBdeMaFmArtItem))]
        public PpsBdeMaFmArtSet RelatedPpsBdeMaFmArt
        {
            get
            {
                // The cache key string must match the one used in AddChild below, or every access
                // would fetch again.
                var returnValue = (PpsBdeMaFmArtSet)Container.GetChild("RelatedPpsBdeMaFmArt");

                if (returnValue == null)
                {
                    returnValue = GetRelatedPpsBdeMaFmArt();
                    // Setting Parent lets child changes reach UpdateConstrainedData, which keeps
                    // their key fields matching this booking.
                    returnValue.Parent = this;
                    Container.AddChild("RelatedPpsBdeMaFmArt", returnValue);
                }

                return returnValue;
            }
        }

		/// <summary>
		/// This static method creates a new entity instance by using the entity adapter.
		/// </summary>
		public static PpsBdeMaFmItem Create ( IEntityAdapter adapter, int buchungsId, short mandant )
		{
			// The adapter is attached only here; items from the constructors have none until it is
			// assigned.
			return new PpsBdeMaFmItem( buchungsId, mandant ){ Adapter = adapter };
		}

		/// <summary>
		/// This static method fetches an entity instance by using the entity adapter and the primary keys.
		/// </summary>
		public static PpsBdeMaFmItem Fetch ( IEntityAdapter adapter, int buchungsId, short mandant )
		{
			return Fetch( adapter, buchungsId, mandant, false );
		}

		/// <summary>
		/// This static method fetches an entity instance by using the entity adapter and the primary keys. This ovverride allow the developer to specify the UncommittedSnapshot parameter.
		/// </summary>
		public static PpsBdeMaFmItem Fetch ( IEntityAdapter adapter, int buchungsId, short mandant, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Both key columns are always sent, so one booking number can exist once per client.
			parameters.AddClauseParameter( BuchungsIdFieldID, buchungsId );
			parameters.AddClauseParameter( MandantFieldID, mandant );
			return Fetch( adapter, parameters );
		}

		/// <summary>
		/// This static method fetches an entity instance by using the entity adapter and a list of clause parameters.
		/// </summary>
		public static PpsBdeMaFmItem Fetch ( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<PpsBdeMaFmItem>( parameters );
		}

		/// <summary>
		/// This static method deletes a entity instance by using the entity adapter and the primary keys.
		/// </summary>
		public static bool Delete ( IEntityAdapter adapter, int buchungsId, short mandant )
		{
			PpsBdeMaFmItem entity = new PpsBdeMaFmItem( buchungsId, mandant );
			// Every failure is reduced to false, so a missing row cannot be told apart from any
			// other failed delete.
			return adapter.TryDelete( entity ).IsSucceeded;
		}

		/// <summary>
		/// This method fetches an entity set instance by using the current adapter.
		/// </summary>
		public PpsBdeMaFmArtSet GetRelatedPpsBdeMaFmArt()
        {
			// A new booking has no rows in the database yet, so an empty set is returned instead
			// of running a query.
			if ( State == EntityDataState.New )
			{
				return new PpsBdeMaFmArtSet();
			}
			else
			{
				// Loads the articles with a committed read through this item's own adapter, so it
				// needs an adapter when the item is not new.
				return  PpsBdeMaFmArtSet.Fetch( this.Adapter, this.BuchungsId, this.Mandant, false );
			}
        }

		/// <summary>
		/// This override updates the current instance on behalf of the modification of child entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
            // Copies this booking's key into the child so the child row stays linked to this
            // booking even after the key changes here.
            if ( childEntity is PpsBdeMaFmArtItem )
            {
               ( (PpsBdeMaFmArtItem) childEntity ).BuchungsId = BuchungsId;
               ( (PpsBdeMaFmArtItem) childEntity ).Mandant = Mandant;
               // Any other child type is ignored and left unchanged.
               return;
            }
		}

	}
}
