/*
 * Holds one EdiImportVDASatz511 record as a field-keyed entity. EdiImportVDASatz511Item exposes
 * each column as a typed property that reads and writes the base EntityItem's storage under a
 * field-name constant. EdiImportVDASatz511Set is the matching collection. Every static Fetch
 * builds a QueryParameterList with one clause parameter plus the uncommitted-snapshot flag, and
 * lets the IEntityAdapter return the typed result. Items are fetched or deleted by Id, and sets
 * are fetched by Mandant or by StapelPosId.
 */
using System;
using System.ComponentModel;


using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
[Serializable]
public class EdiImportVDASatz511Item : EntityItem
{
		/// <summary>
		/// Each constant is the key that its property's typed getter and indexer setter share.
		/// IdFieldID is also the clause name that Fetch uses when looking up by id.
		/// </summary>
		public const string IdFieldID = "Id";
		public const string StapelPosIdFieldID = "StapelPosId";
		public const string MandantFieldID = "Mandant";
		public const string KundennummerFieldID = "Kundennummer";
		public const string LieferantennummerFieldID = "Lieferantennummer";
		public const string Uebertragungsnummer_altFieldID = "Uebertragungsnummer_alt";
		public const string Uebertragungsnummer_neuFieldID = "Uebertragungsnummer_neu";
		public const string UebertragungsdatumFieldID = "Uebertragungsdatum";
		public const string Datum_Nullstellung_EingangsfortschrittszahlFieldID = "Datum_Nullstellung_Eingangsfortschrittszahl";
		public const string TimestampFieldID = "Timestamp";
		
		public EdiImportVDASatz511Item()
		: base()
		{
		}
		
		/// <summary>
		/// The implicit parameterless base constructor runs first, and then Clone(source) takes
		/// over the source item's state.
		/// </summary>
		public EdiImportVDASatz511Item( EdiImportVDASatz511Item source )
		{
			Clone( source );
		}
					
		public int Id
		{
			get
			{
				return GetInt32( IdFieldID );
			}
			set
			{
				this[ IdFieldID ] = value;
			}
		}
		
		public int StapelPosId
		{
			get
			{
				return GetInt32( StapelPosIdFieldID );
			}
			set
			{
				this[ StapelPosIdFieldID ] = value;
			}
		}
		
		public short Mandant
		{
			get
			{
				return GetInt16( MandantFieldID );
			}
			set
			{
				this[ MandantFieldID ] = value;
			}
		}
		
		public string Kundennummer
		{
			get
			{
				return GetNullableString( KundennummerFieldID );
			}
			set
			{
				this[ KundennummerFieldID ] = value;
			}
		}	

		/// <summary>
		/// Read-only companion of Kundennummer that reads the same field through GetString rather
		/// than GetNullableString. Browsable(false) keeps it out of property grids.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public string KundennummerValue
		{
			get
			{
				return GetString( KundennummerFieldID );
			}
		}				
		
		public string Lieferantennummer
		{
			get
			{
				return GetNullableString( LieferantennummerFieldID );
			}
			set
			{
				this[ LieferantennummerFieldID ] = value;
			}
		}	

		[HiddenForDataBinding]
		[Browsable( false )]
		public string LieferantennummerValue
		{
			get
			{
				return GetString( LieferantennummerFieldID );
			}
		}				
		
		public int? Uebertragungsnummer_alt
		{
			get
			{
				return GetNullableInt32( Uebertragungsnummer_altFieldID );
			}
			set
			{
				this[ Uebertragungsnummer_altFieldID ] = value;
			}
		}	

		/// <summary>
		/// Reads the same field as Uebertragungsnummer_alt, but through GetInt32, so callers get a
		/// plain int instead of int?.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public int Uebertragungsnummer_altValue
		{
			get
			{
				return GetInt32( Uebertragungsnummer_altFieldID );
			}
		}				
		
		public int? Uebertragungsnummer_neu
		{
			get
			{
				return GetNullableInt32( Uebertragungsnummer_neuFieldID );
			}
			set
			{
				this[ Uebertragungsnummer_neuFieldID ] = value;
			}
		}	

		[HiddenForDataBinding]
		[Browsable( false )]
		public int Uebertragungsnummer_neuValue
		{
			get
			{
				return GetInt32( Uebertragungsnummer_neuFieldID );
			}
		}				
		
		public DateTime? Uebertragungsdatum
		{
			get
			{
				return GetNullableDateTime( UebertragungsdatumFieldID );
			}
			set
			{
				this[ UebertragungsdatumFieldID ] = value;
			}
		}	

		[HiddenForDataBinding]
		[Browsable( false )]
		public DateTime UebertragungsdatumValue
		{
			get
			{
				return GetDateTime( UebertragungsdatumFieldID );
			}
		}				
		
		public DateTime? Datum_Nullstellung_Eingangsfortschrittszahl
		{
			get
			{
				return GetNullableDateTime( Datum_Nullstellung_EingangsfortschrittszahlFieldID );
			}
			set
			{
				this[ Datum_Nullstellung_EingangsfortschrittszahlFieldID ] = value;
			}
		}	

		[HiddenForDataBinding]
		[Browsable( false )]
		public DateTime Datum_Nullstellung_EingangsfortschrittszahlValue
		{
			get
			{
				return GetDateTime( Datum_Nullstellung_EingangsfortschrittszahlFieldID );
			}
		}				
		
		[HiddenForDataBinding]
		[Browsable( false )]
		public byte[] Timestamp
		{
			get
			{
				return GetBytes( TimestampFieldID );
			}
			set
			{
				this[ TimestampFieldID ] = value;
			}
		}	
		
		public override Type EntityType 
		{ 
			get 
			{
				return typeof(EdiImportVDASatz511Item); 
			}
		}
		
		/// <summary>
		/// Only binds the new item to the adapter; nothing is read or written here.
		/// </summary>
		public static EdiImportVDASatz511Item Create(IEntityAdapter adapter)
		{		
			return new EdiImportVDASatz511Item
			{
				Adapter = adapter
			};
		}

		public static EdiImportVDASatz511Item Fetch(IEntityAdapter adapter, int id)
		{		
			return Fetch( adapter, id, false );
		}

		/// <summary>
		/// Filters on Id alone. The snapshot flag travels in the parameter list, and the adapter
		/// decides what it does.
		/// </summary>
		public static EdiImportVDASatz511Item Fetch(IEntityAdapter adapter, int id, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter( IdFieldID, id );

			return Fetch( adapter, parameters );
		}	

		public static EdiImportVDASatz511Item Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{		
			return adapter.Fetch<EdiImportVDASatz511Item>( parameters );
		}						
		
		/// <summary>
		/// Builds a transient item that carries only Id, so TryDelete is keyed on Id. The outcome
		/// is reduced to its IsSucceeded flag.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int id)
		{		
			return adapter.TryDelete( new EdiImportVDASatz511Item { Id = id } ).IsSucceeded;
		}
		
		protected override void UpdateConstrainedData( IEntityItem childEntity )
		{
		}
	}

	[Serializable]
	public class EdiImportVDASatz511Set : EntitySet<EdiImportVDASatz511Item>
	{
		public EdiImportVDASatz511Set()
			: base()
		{
		}
				
		public override Type EntityType 
		{ 
			get 
			{
				return typeof(EdiImportVDASatz511Item); 
			}
		}
		
		public static EdiImportVDASatz511Set Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch( adapter, mandant, false );
		}

		public static EdiImportVDASatz511Set Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal must stay equal to EdiImportVDASatz511Item.MandantFieldID, because
			// nothing ties the two together.
			parameters.AddClauseParameter( "Mandant", mandant );

			return Fetch( adapter, parameters );
		}	

		public static EdiImportVDASatz511Set Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<EdiImportVDASatz511Set>( parameters );
		}					
		
		public EdiImportVDASatz511Item FindItem(int id)
		{		
			return FindFirst( "Id", id );
		}
				
		/// <summary>
		/// The overload is chosen by the second argument's type. Fetch(adapter, 7, true) binds here
		/// and filters by StapelPosId, because 7 is an int. Fetch(adapter, (short)7, true) picks
		/// the Mandant overload. There is no two-argument StapelPosId form.
		/// </summary>
		public static EdiImportVDASatz511Set Fetch(IEntityAdapter adapter, int stapelPosId, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter( "StapelPosId", stapelPosId );

			return Fetch( adapter, parameters );
		}	
	}	
}
