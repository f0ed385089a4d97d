/*
 * Holds one EdiImportVDASatz512 record as a field-keyed entity, with a collection type beside it.
 * EdiImportVDASatz512Item maps each column to a typed property. The property reads through a typed
 * getter of the base EntityItem and writes through its indexer, both under a field-name constant.
 * Nullable columns get a second, read-only property ending in Value that reads the same field
 * through the non-nullable getter. EdiImportVDASatz512Set loads items through static Fetch
 * methods, which put a single clause parameter and the uncommitted-snapshot flag into a
 * QueryParameterList and pass it to the IEntityAdapter. Items themselves are fetched or deleted by
 * Id, and sets by Mandant or StapelPosId.
 */
using System;
using System.ComponentModel;


using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
[Serializable]
public class EdiImportVDASatz512Item : EntityItem
{
		/// <summary>
		/// The getters, the indexer setters and, for Id, the Fetch clause all use these names as
		/// keys. Changing a value changes which stored field a property reaches.
		/// </summary>
		public const string IdFieldID = "Id";
		public const string StapelPosIdFieldID = "StapelPosId";
		public const string MandantFieldID = "Mandant";
		public const string Werk_KundeFieldID = "Werk_Kunde";
		public const string Lieferabrufnummer_neuFieldID = "Lieferabrufnummer_neu";
		public const string Lieferabrufdatum_neuFieldID = "Lieferabrufdatum_neu";
		public const string Lieferabrufnummer_altFieldID = "Lieferabrufnummer_alt";
		public const string Lieferabrufdatum_altFieldID = "Lieferabrufdatum_alt";
		public const string Sachnummer_KundeFieldID = "Sachnummer_Kunde";
		public const string Sachnummer_LieferantFieldID = "Sachnummer_Lieferant";
		public const string AbschlussBestellnummerFieldID = "AbschlussBestellnummer";
		public const string AbladestelleFieldID = "Abladestelle";
		public const string Zeichen_KundeFieldID = "Zeichen_Kunde";
		public const string MengeneinheitFieldID = "Mengeneinheit";
		public const string AnlieferungsintervallFieldID = "Anlieferungsintervall";
		public const string FertigungsfreigabeFieldID = "Fertigungsfreigabe";
		public const string MaterialfreigabeFieldID = "Materialfreigabe";
		public const string VerwendungsschluesselFieldID = "Verwendungsschluessel";
		public const string KontierungsschluesselFieldID = "Kontierungsschluessel";
		public const string LagerFieldID = "Lager";
		public const string TimestampFieldID = "Timestamp";
		
		public EdiImportVDASatz512Item()
		: base()
		{
		}
		
		/// <summary>
		/// Unlike the default constructor, this one gives no explicit base call. The parameterless
		/// base constructor still runs implicitly before Clone(source).
		/// </summary>
		public EdiImportVDASatz512Item( EdiImportVDASatz512Item source )
		{
			Clone( source );
		}
					
		/// <summary>
		/// Plain int with no nullable form, read through GetInt32. Fetch and Delete key on this
		/// value.
		/// </summary>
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
		
		/// <summary>
		/// Set-level Fetch filters on this value to load every row that belongs to one StapelPosId.
		/// </summary>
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
		
		/// <summary>
		/// Werk_Kunde and the string columns after it read through GetNullableString and write
		/// whatever string is assigned, null included, straight into the field storage.
		/// </summary>
		public string Werk_Kunde
		{
			get
			{
				return GetNullableString( Werk_KundeFieldID );
			}
			set
			{
				this[ Werk_KundeFieldID ] = value;
			}
		}	

		/// <summary>
		/// Same field as Werk_Kunde, read through GetString. It has no setter, so writes go through
		/// Werk_Kunde. Browsable(false) hides it from property grids.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public string Werk_KundeValue
		{
			get
			{
				return GetString( Werk_KundeFieldID );
			}
		}				
		
		public string Lieferabrufnummer_neu
		{
			get
			{
				return GetNullableString( Lieferabrufnummer_neuFieldID );
			}
			set
			{
				this[ Lieferabrufnummer_neuFieldID ] = value;
			}
		}	

		[HiddenForDataBinding]
		[Browsable( false )]
		public string Lieferabrufnummer_neuValue
		{
			get
			{
				return GetString( Lieferabrufnummer_neuFieldID );
			}
		}				
		
		/// <summary>
		/// The neu and alt delivery call pairs are kept as separate fields. Each number is a string
		/// and each date a nullable DateTime.
		/// </summary>
		public DateTime? Lieferabrufdatum_neu
		{
			get
			{
				return GetNullableDateTime( Lieferabrufdatum_neuFieldID );
			}
			set
			{
				this[ Lieferabrufdatum_neuFieldID ] = value;
			}
		}	

		/// <summary>
		/// Reads Lieferabrufdatum_neu through GetDateTime and yields a non-nullable DateTime. What
		/// it returns for an empty field depends on GetDateTime.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public DateTime Lieferabrufdatum_neuValue
		{
			get
			{
				return GetDateTime( Lieferabrufdatum_neuFieldID );
			}
		}				
		
		public string Lieferabrufnummer_alt
		{
			get
			{
				return GetNullableString( Lieferabrufnummer_altFieldID );
			}
			set
			{
				this[ Lieferabrufnummer_altFieldID ] = value;
			}
		}	

		[HiddenForDataBinding]
		[Browsable( false )]
		public string Lieferabrufnummer_altValue
		{
			get
			{
				return GetString( Lieferabrufnummer_altFieldID );
			}
		}				
		
		public DateTime? Lieferabrufdatum_alt
		{
			get
			{
				return GetNullableDateTime( Lieferabrufdatum_altFieldID );
			}
			set
			{
				this[ Lieferabrufdatum_altFieldID ] = value;
			}
		}	

		[HiddenForDataBinding]
		[Browsable( false )]
		public DateTime Lieferabrufdatum_altValue
		{
			get
			{
				return GetDateTime( Lieferabrufdatum_altFieldID );
			}
		}				
		
		public string Sachnummer_Kunde
		{
			get
			{
				return GetNullableString( Sachnummer_KundeFieldID );
			}
			set
			{
				this[ Sachnummer_KundeFieldID ] = value;
			}
		}	

		[HiddenForDataBinding]
		[Browsable( false )]
		public string Sachnummer_KundeValue
		{
			get
			{
				return GetString( Sachnummer_KundeFieldID );
			}
		}				
		
		public string Sachnummer_Lieferant
		{
			get
			{
				return GetNullableString( Sachnummer_LieferantFieldID );
			}
			set
			{
				this[ Sachnummer_LieferantFieldID ] = value;
			}
		}	

		[HiddenForDataBinding]
		[Browsable( false )]
		public string Sachnummer_LieferantValue
		{
			get
			{
				return GetString( Sachnummer_LieferantFieldID );
			}
		}				
		
		public string AbschlussBestellnummer
		{
			get
			{
				return GetNullableString( AbschlussBestellnummerFieldID );
			}
			set
			{
				this[ AbschlussBestellnummerFieldID ] = value;
			}
		}	

		[HiddenForDataBinding]
		[Browsable( false )]
		public string AbschlussBestellnummerValue
		{
			get
			{
				return GetString( AbschlussBestellnummerFieldID );
			}
		}				
		
		public string Abladestelle
		{
			get
			{
				return GetNullableString( AbladestelleFieldID );
			}
			set
			{
				this[ AbladestelleFieldID ] = value;
			}
		}	

		[HiddenForDataBinding]
		[Browsable( false )]
		public string AbladestelleValue
		{
			get
			{
				return GetString( AbladestelleFieldID );
			}
		}				
		
		public string Zeichen_Kunde
		{
			get
			{
				return GetNullableString( Zeichen_KundeFieldID );
			}
			set
			{
				this[ Zeichen_KundeFieldID ] = value;
			}
		}	

		[HiddenForDataBinding]
		[Browsable( false )]
		public string Zeichen_KundeValue
		{
			get
			{
				return GetString( Zeichen_KundeFieldID );
			}
		}				
		
		public string Mengeneinheit
		{
			get
			{
				return GetNullableString( MengeneinheitFieldID );
			}
			set
			{
				this[ MengeneinheitFieldID ] = value;
			}
		}	

		[HiddenForDataBinding]
		[Browsable( false )]
		public string MengeneinheitValue
		{
			get
			{
				return GetString( MengeneinheitFieldID );
			}
		}				
		
		public string Anlieferungsintervall
		{
			get
			{
				return GetNullableString( AnlieferungsintervallFieldID );
			}
			set
			{
				this[ AnlieferungsintervallFieldID ] = value;
			}
		}	

		[HiddenForDataBinding]
		[Browsable( false )]
		public string AnlieferungsintervallValue
		{
			get
			{
				return GetString( AnlieferungsintervallFieldID );
			}
		}				
		
		/// <summary>
		/// Stored as a nullable short and read through GetNullableInt16. Materialfreigabe follows
		/// the same pattern.
		/// </summary>
		public short? Fertigungsfreigabe
		{
			get
			{
				return GetNullableInt16( FertigungsfreigabeFieldID );
			}
			set
			{
				this[ FertigungsfreigabeFieldID ] = value;
			}
		}	

		/// <summary>
		/// Non-nullable short view of Fertigungsfreigabe through GetInt16, for callers that cannot
		/// take short?.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public short FertigungsfreigabeValue
		{
			get
			{
				return GetInt16( FertigungsfreigabeFieldID );
			}
		}				
		
		public short? Materialfreigabe
		{
			get
			{
				return GetNullableInt16( MaterialfreigabeFieldID );
			}
			set
			{
				this[ MaterialfreigabeFieldID ] = value;
			}
		}	

		[HiddenForDataBinding]
		[Browsable( false )]
		public short MaterialfreigabeValue
		{
			get
			{
				return GetInt16( MaterialfreigabeFieldID );
			}
		}				
		
		public string Verwendungsschluessel
		{
			get
			{
				return GetNullableString( VerwendungsschluesselFieldID );
			}
			set
			{
				this[ VerwendungsschluesselFieldID ] = value;
			}
		}	

		[HiddenForDataBinding]
		[Browsable( false )]
		public string VerwendungsschluesselValue
		{
			get
			{
				return GetString( VerwendungsschluesselFieldID );
			}
		}				
		
		public string Kontierungsschluessel
		{
			get
			{
				return GetNullableString( KontierungsschluesselFieldID );
			}
			set
			{
				this[ KontierungsschluesselFieldID ] = value;
			}
		}	

		[HiddenForDataBinding]
		[Browsable( false )]
		public string KontierungsschluesselValue
		{
			get
			{
				return GetString( KontierungsschluesselFieldID );
			}
		}				
		
		public string Lager
		{
			get
			{
				return GetNullableString( LagerFieldID );
			}
			set
			{
				this[ LagerFieldID ] = value;
			}
		}	

		[HiddenForDataBinding]
		[Browsable( false )]
		public string LagerValue
		{
			get
			{
				return GetString( LagerFieldID );
			}
		}				
		
		/// <summary>
		/// Kept as a raw byte array under Timestamp, with a setter, and hidden from binding and
		/// property grids like the Value companions.
		/// </summary>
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
		
		/// <summary>
		/// The item reports its own type. The set below reports this same item type rather than its
		/// own.
		/// </summary>
		public override Type EntityType 
		{ 
			get 
			{
				return typeof(EdiImportVDASatz512Item); 
			}
		}
		
		/// <summary>
		/// Returns a fresh item whose only set state is Adapter. No query or insert happens here.
		/// </summary>
		public static EdiImportVDASatz512Item Create(IEntityAdapter adapter)
		{		
			return new EdiImportVDASatz512Item
			{
				Adapter = adapter
			};
		}

		/// <summary>
		/// Shortcut that always passes false for uncommittedSnapshot.
		/// </summary>
		public static EdiImportVDASatz512Item Fetch(IEntityAdapter adapter, int id)
		{		
			return Fetch( adapter, id, false );
		}

		/// <summary>
		/// Id is the only clause parameter, so the query is keyed on that one field.
		/// </summary>
		public static EdiImportVDASatz512Item Fetch(IEntityAdapter adapter, int id, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter( IdFieldID, id );

			return Fetch( adapter, parameters );
		}	

		public static EdiImportVDASatz512Item Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{		
			return adapter.Fetch<EdiImportVDASatz512Item>( parameters );
		}						
		
		/// <summary>
		/// TryDelete gets a new item that carries just Id, and the bool result is its IsSucceeded.
		/// The caller gets no further detail about a failure.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int id)
		{		
			return adapter.TryDelete( new EdiImportVDASatz512Item { Id = id } ).IsSucceeded;
		}
		
		/// <summary>
		/// Empty override, so nothing is done with childEntity here.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity )
		{
		}
	}

	[Serializable]
	public class EdiImportVDASatz512Set : EntitySet<EdiImportVDASatz512Item>
	{
		public EdiImportVDASatz512Set()
			: base()
		{
		}
				
		/// <summary>
		/// Returns the item type, as EdiImportVDASatz512Item.EntityType does.
		/// </summary>
		public override Type EntityType 
		{ 
			get 
			{
				return typeof(EdiImportVDASatz512Item); 
			}
		}
		
		/// <summary>
		/// Passes mandant on as a short, so the three-argument Mandant overload is chosen, with
		/// uncommittedSnapshot false.
		/// </summary>
		public static EdiImportVDASatz512Set Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch( adapter, mandant, false );
		}

		public static EdiImportVDASatz512Set Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Uses the literal "Mandant" rather than the item's MandantFieldID constant, so the
			// two must be kept equal by hand.
			parameters.AddClauseParameter( "Mandant", mandant );

			return Fetch( adapter, parameters );
		}	

		public static EdiImportVDASatz512Set Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<EdiImportVDASatz512Set>( parameters );
		}					
		
		/// <summary>
		/// Looks up an item through the base FindFirst on the literal "Id", the same name as
		/// IdFieldID.
		/// </summary>
		public EdiImportVDASatz512Item FindItem(int id)
		{		
			return FindFirst( "Id", id );
		}
				
		/// <summary>
		/// This overload and the Mandant one differ only in the second parameter's type.
		/// Fetch(adapter, 12, false) binds here, because 12 is an int, and filters by StapelPosId.
		/// Passing a short variable selects the Mandant overload instead. The filter uses the
		/// literal "StapelPosId", which must match StapelPosIdFieldID.
		/// </summary>
		public static EdiImportVDASatz512Set Fetch(IEntityAdapter adapter, int stapelPosId, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter( "StapelPosId", stapelPosId );

			return Fetch( adapter, parameters );
		}	
	}	
}
