using System;
using System.Text;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data.Sql;
using Renlarex.OfficeLine.Data;
using System.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class implements the item of the ebene1.PpsBdeMaFmArtLpSerienNr table.
	/// </summary>
	[Serializable]
	public class PpsBdeMaFmArtLpSerienNrItem : EntityItem
	{
		
		/// <summary>
		/// This const represents the BuchungsId field.
		/// </summary>
		public const string BuchungsIdFieldID = "BuchungsId";

		/// <summary>
		/// This const represents the ArtIndex field.
		/// </summary>
		public const string ArtIndexFieldID = "ArtIndex";

		/// <summary>
		/// This const represents the PlatzId field.
		/// </summary>
		public const string PlatzIdFieldID = "PlatzId";

		/// <summary>
		/// This const represents the SerienNr field.
		/// </summary>
		public const string SerienNrFieldID = "SerienNr";

		/// <summary>
		/// This const represents the Mandant field.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// This const represents the Timestamp field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		
		/// <summary>
		/// This default constructor class creates a new blank record.
		/// </summary>
		public PpsBdeMaFmArtLpSerienNrItem()
		{
		}
		
		/// <summary>
		/// This constructor class creates a new class but based on field values.
		/// </summary>
		public PpsBdeMaFmArtLpSerienNrItem ( int buchungsId, short artIndex, int platzId, string serienNr, short mandant )
		{
			// All five values together form the primary key used by Fetch and Delete, so a record
			// built here can be fetched or deleted without loading it first.
			this.BuchungsId = buchungsId;
			this.ArtIndex = artIndex;
			this.PlatzId = platzId;
			this.SerienNr = serienNr;
			this.Mandant = mandant;
		}
		
		/// <summary>
		/// This copy constructor class creates a new class by cloning the source instance.
		/// </summary>
		public PpsBdeMaFmArtLpSerienNrItem ( PpsBdeMaFmArtLpSerienNrItem source ) 
		{
			// Clone copies the field values of the source into this instance, so later changes to
			// the copy do not go through the source's properties.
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
		/// This property provides access to the ArtIndex field.
		/// </summary>
		public short ArtIndex
		{
			get
			{
				return this.GetInt16( ArtIndexFieldID );
			}

			set
			{
				this[ArtIndexFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property provides access to the PlatzId field.
		/// </summary>
		public int PlatzId
		{
			get
			{
				return this.GetInt32( PlatzIdFieldID );
			}

			set
			{
				this[PlatzIdFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property provides access to the SerienNr field.
		/// </summary>
		public string SerienNr
		{
			get
			{
				return this.GetString( SerienNrFieldID );
			}

			set
			{
				this[SerienNrFieldID] = value;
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
				return typeof( PpsBdeMaFmArtLpSerienNrItem );
			}
		}

		/// <summary>
		/// This static method creates a new entity instance by using the entity adapter.
		/// </summary>
		public static PpsBdeMaFmArtLpSerienNrItem Create ( IEntityAdapter adapter, int buchungsId, short artIndex, int platzId, string serienNr, short mandant )
		{
			// The adapter is attached only here; an item built with the plain constructors has no
			// adapter until one is assigned.
			return new PpsBdeMaFmArtLpSerienNrItem( buchungsId, artIndex, platzId, serienNr, mandant ){ Adapter = adapter };
		}

		/// <summary>
		/// This static method fetches an entity instance by using the entity adapter and the primary keys.
		/// </summary>
		public static PpsBdeMaFmArtLpSerienNrItem Fetch ( IEntityAdapter adapter, int buchungsId, short artIndex, int platzId, string serienNr, short mandant )
		{
			// Defaults to a committed read; use the overload below to opt into the uncommitted
			// snapshot.
			return Fetch( adapter, buchungsId, artIndex, platzId, serienNr, mandant, false );
		}

		/// <summary>
		/// This static method fetches an entity instance by using the entity adapter and the primary keys. This ovverride allow the developer to specify the UncommittedSnapshot parameter.
		/// </summary>
		public static PpsBdeMaFmArtLpSerienNrItem Fetch ( IEntityAdapter adapter, int buchungsId, short artIndex, int platzId, string serienNr, short mandant, bool uncommittedSnapshot )
		{
			// Every key column is added as a clause parameter, so the query matches at most the
			// one row with this exact key.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter( BuchungsIdFieldID, buchungsId );
			parameters.AddClauseParameter( ArtIndexFieldID, artIndex );
			parameters.AddClauseParameter( PlatzIdFieldID, platzId );
			// The serial number is compared as given, so its case and any trailing spaces must
			// match the stored value.
			parameters.AddClauseParameter( SerienNrFieldID, serienNr );
			parameters.AddClauseParameter( MandantFieldID, mandant );
			return Fetch( adapter, parameters );
		}

		/// <summary>
		/// This static method fetches an entity instance by using the entity adapter and a list of clause parameters.
		/// </summary>
		public static PpsBdeMaFmArtLpSerienNrItem Fetch ( IEntityAdapter adapter, QueryParameterList parameters )
		{
			// Returns whatever the adapter yields when no row matches; check the result before
			// using it.
			return adapter.Fetch<PpsBdeMaFmArtLpSerienNrItem>( parameters );
		}

		/// <summary>
		/// This static method deletes a entity instance by using the entity adapter and the primary keys.
		/// </summary>
		public static bool Delete ( IEntityAdapter adapter, int buchungsId, short artIndex, int platzId, string serienNr, short mandant )
		{
			// A detached item carrying only the key is enough for the delete, so no round trip is
			// needed to load the row first.
			PpsBdeMaFmArtLpSerienNrItem entity = new PpsBdeMaFmArtLpSerienNrItem( buchungsId, artIndex, platzId, serienNr, mandant );
			// Failures are reduced to false rather than thrown, so the caller cannot tell a
			// missing row from any other failed delete.
			return adapter.TryDelete( entity ).IsSucceeded;
		}

		/// <summary>
		/// This override updates the current instance on behalf of the modification of child entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{

		}

	}
}
