#region Using Directives

using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region BuchungserfassungSDivBGItem

	/// <summary>
	/// Implementation of the <see cref="BuchungserfassungSDivBGItem"/> Item Class.
	/// </summary>
	[Serializable]
	public class BuchungserfassungSDivBGItem : EntityItem
	{
		#region Field IDs

		public const string IDFieldID = "ID";
		public const string MandantFieldID = "Mandant";
		public const string TanFieldID = "Tan";
		public const string SaKtoFieldID = "SaKto";
		public const string BuchungstextFieldID = "Buchungstext";
		public const string BuchungsbetragFieldID = "Buchungsbetrag";
		public const string BuchungsbetragNichtSkontierfaehigFieldID = "BuchungsbetragNichtSkontierfaehig";
		public const string SteuercodeFieldID = "Steuercode";
		public const string SteuerberechnungFieldID = "Steuerberechnung";
		public const string SteuersatzFieldID = "Steuersatz";
		public const string SteuerbetragFieldID = "Steuerbetrag";
		public const string KstRechnungFieldID = "KstRechnung";
		public const string KstStelleFieldID = "KstStelle";
		public const string KstTraegerFieldID = "KstTraeger";
		public const string AkzFieldID = "Akz";
		public const string EULandFieldID = "EULand";
		public const string EUUStIDFieldID = "EUUStID";
		public const string EUDreiecksgeschaeftFieldID = "EUDreiecksgeschaeft";
		/// <summary>
		/// Row version column; it is hidden from binding so the user cannot edit it, and it is
		/// expected to be carried unchanged between read and save.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Constructor

		public BuchungserfassungSDivBGItem()
		{
		}

		public BuchungserfassungSDivBGItem( BuchungserfassungSDivBGItem source ) 
		{
			// Copies the field values of source into this new item, so later changes to one item
			// do not go through the other's property setters.
			Clone( source );
		}
		
		#endregion
		
		#region BuchungserfassungSDivBGItem Specific Properties

		/// <summary>
		/// Gets or sets the ID entity value.
		/// </summary>
		public int ID
		{
			get 
			{
				return GetInt32( IDFieldID );
			}
			set 
			{
				this[ IDFieldID ] = value;
			}
		}

		/// <summary>
		/// Gets or sets the Mandant entity value.
		/// </summary>
		public short? Mandant
		{
			get 
			{
				return GetNullableInt16( MandantFieldID );
			}
			set 
			{
				this[ MandantFieldID ] = value;
			}
		}

		/// <summary>
		/// Non-nullable view of Mandant for code that needs a plain value; it is hidden from
		/// binding and property grids so the nullable property is the one edited.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short MandantValue
		{
			get 
			{
				return GetInt16( MandantFieldID );
			}
		}
		
		/// <summary>
		/// Gets or sets the Tan entity value.
		/// </summary>
		public int? Tan
		{
			get 
			{
				return GetNullableInt32( TanFieldID );
			}
			set 
			{
				this[ TanFieldID ] = value;
			}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public int TanValue
		{
			get 
			{
				return GetInt32( TanFieldID );
			}
		}
		
		/// <summary>
		/// Gets or sets the SaKto entity value.
		/// </summary>
		public string SaKto
		{
			get 
			{
				return GetNullableString( SaKtoFieldID );
			}
			set 
			{
				this[ SaKtoFieldID ] = value;
			}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string SaKtoValue
		{
			get 
			{
				return GetString( SaKtoFieldID );
			}
		}
		
		/// <summary>
		/// Gets or sets the Buchungstext entity value.
		/// </summary>
		public string Buchungstext
		{
			get 
			{
				return GetNullableString( BuchungstextFieldID );
			}
			set 
			{
				this[ BuchungstextFieldID ] = value;
			}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string BuchungstextValue
		{
			get 
			{
				return GetString( BuchungstextFieldID );
			}
		}
		
		/// <summary>
		/// Gets or sets the Buchungsbetrag entity value.
		/// </summary>
		public decimal? Buchungsbetrag
		{
			get 
			{
				return GetNullableDecimal( BuchungsbetragFieldID );
			}
			set 
			{
				this[ BuchungsbetragFieldID ] = value;
			}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal BuchungsbetragValue
		{
			get 
			{
				return GetDecimal( BuchungsbetragFieldID );
			}
		}
		
		/// <summary>
		/// Gets or sets the BuchungsbetragNichtSkontierfaehig entity value.
		/// </summary>
		public decimal? BuchungsbetragNichtSkontierfaehig
		{
			get 
			{
				return GetNullableDecimal( BuchungsbetragNichtSkontierfaehigFieldID );
			}
			set 
			{
				this[ BuchungsbetragNichtSkontierfaehigFieldID ] = value;
			}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal BuchungsbetragNichtSkontierfaehigValue
		{
			get 
			{
				return GetDecimal( BuchungsbetragNichtSkontierfaehigFieldID );
			}
		}
		
		/// <summary>
		/// Gets or sets the Steuercode entity value.
		/// </summary>
		public short? Steuercode
		{
			get 
			{
				return GetNullableInt16( SteuercodeFieldID );
			}
			set 
			{
				this[ SteuercodeFieldID ] = value;
			}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public short SteuercodeValue
		{
			get 
			{
				return GetInt16( SteuercodeFieldID );
			}
		}
		
		/// <summary>
		/// Gets or sets the Steuerberechnung entity value.
		/// </summary>
		public short? Steuerberechnung
		{
			get 
			{
				return GetNullableInt16( SteuerberechnungFieldID );
			}
			set 
			{
				this[ SteuerberechnungFieldID ] = value;
			}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public short SteuerberechnungValue
		{
			get 
			{
				return GetInt16( SteuerberechnungFieldID );
			}
		}
		
		/// <summary>
		/// Gets or sets the Steuersatz entity value.
		/// </summary>
		public decimal? Steuersatz
		{
			get 
			{
				return GetNullableDecimal( SteuersatzFieldID );
			}
			set 
			{
				this[ SteuersatzFieldID ] = value;
			}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal SteuersatzValue
		{
			get 
			{
				return GetDecimal( SteuersatzFieldID );
			}
		}
		
		/// <summary>
		/// Gets or sets the Steuerbetrag entity value.
		/// </summary>
		public decimal? Steuerbetrag
		{
			get 
			{
				return GetNullableDecimal( SteuerbetragFieldID );
			}
			set 
			{
				this[ SteuerbetragFieldID ] = value;
			}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal SteuerbetragValue
		{
			get 
			{
				return GetDecimal( SteuerbetragFieldID );
			}
		}
		
		/// <summary>
		/// Gets or sets the KstRechnung entity value.
		/// </summary>
		public bool KstRechnung
		{
			get 
			{
				// Reads the column through the non-nullable Int16 getter, so a null column is
				// handled the same way GetInt16 handles it, and the property never exposes a third
				// state.
				return Convert.ToBoolean( GetInt16( KstRechnungFieldID ) );
			}
			set 
			{
				if ( value )
				{
					// A true value is stored as Int16 -1 and false as 0, so raw column reads see
					// -1 rather than 1; the getter treats any non-zero value as true.
					this[ KstRechnungFieldID ] = (Int16)( -1 );
				}
				else
				{
					this[ KstRechnungFieldID ] = (Int16)( 0 );
				}
			}
		}
		
		/// <summary>
		/// Gets or sets the KstStelle entity value.
		/// </summary>
		public string KstStelle
		{
			get 
			{
				return GetNullableString( KstStelleFieldID );
			}
			set 
			{
				this[ KstStelleFieldID ] = value;
			}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string KstStelleValue
		{
			get 
			{
				return GetString( KstStelleFieldID );
			}
		}
		
		/// <summary>
		/// Gets or sets the KstTraeger entity value.
		/// </summary>
		public string KstTraeger
		{
			get 
			{
				return GetNullableString( KstTraegerFieldID );
			}
			set 
			{
				this[ KstTraegerFieldID ] = value;
			}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string KstTraegerValue
		{
			get 
			{
				return GetString( KstTraegerFieldID );
			}
		}
		
		/// <summary>
		/// Gets or sets the Akz entity value.
		/// </summary>
		public string Akz
		{
			get 
			{
				return GetNullableString( AkzFieldID );
			}
			set 
			{
				this[ AkzFieldID ] = value;
			}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string AkzValue
		{
			get 
			{
				return GetString( AkzFieldID );
			}
		}
		
		/// <summary>
		/// Gets or sets the EULand entity value.
		/// </summary>
		public string EULand
		{
			get 
			{
				return GetNullableString( EULandFieldID );
			}
			set 
			{
				this[ EULandFieldID ] = value;
			}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string EULandValue
		{
			get 
			{
				return GetString( EULandFieldID );
			}
		}
		
		/// <summary>
		/// Gets or sets the EUUStID entity value.
		/// </summary>
		public string EUUStID
		{
			get 
			{
				return GetNullableString( EUUStIDFieldID );
			}
			set 
			{
				this[ EUUStIDFieldID ] = value;
			}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public string EUUStIDValue
		{
			get 
			{
				return GetString( EUUStIDFieldID );
			}
		}
		
		/// <summary>
		/// Gets or sets the EUDreiecksgeschaeft entity value.
		/// </summary>
		public bool EUDreiecksgeschaeft
		{
			get 
			{
				return Convert.ToBoolean( GetInt16( EUDreiecksgeschaeftFieldID ) );
			}
			set 
			{
				if ( value )
				{
					// Stored as -1 for true and 0 for false, matching KstRechnung; any non-zero
					// stored value reads back as true.
					this[ EUDreiecksgeschaeftFieldID ] = (Int16)( -1 );
				}
				else
				{
					this[ EUDreiecksgeschaeftFieldID ] = (Int16)( 0 );
				}
			}
		}
		
		/// <summary>
		/// Gets or sets the Timestamp entity value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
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
		/// Gets the value indicating the type of this entity.
		/// </summary>
		public override Type EntityType
		{
			get 
			{
				return typeof( BuchungserfassungSDivBGItem );
			}
		}

		#endregion
		
		#region Create Method

		/// <summary>
		/// Creates a new item.
		/// </summary>
		/// <param name="adapter">
		/// Entity adapter to be used to create this item.
		/// </param>
		/// <returns>
		/// The created item instance.
		/// </returns>
		public static BuchungserfassungSDivBGItem Create( IEntityAdapter adapter )
		{
			// The item is only created in memory and bound to the adapter; nothing is written
			// until the adapter saves it.
			return new BuchungserfassungSDivBGItem(){ Adapter = adapter };
		}

		#endregion

		#region Fetch Methods

		/// <summary>
		/// Fetches data for a specified BuchungserfassungSDivBGItem entity reference.
		/// </summary>
		/// <param name="adapter">
		/// Entity adapter to be used to fetch this item.
		/// </param>
		/// <param name="iD">
		/// ID entity ID.
		/// </param>
		/// <returns>
		/// The fetched item.
		/// </returns>
		public static BuchungserfassungSDivBGItem Fetch( IEntityAdapter adapter, int iD )
		{
			// Defaults to a committed read; use the three-argument overload to read uncommitted
			// changes.
			return BuchungserfassungSDivBGItem.Fetch( adapter, iD, false );
		}

		/// <summary>
		/// Fetches data for a specified BuchungserfassungSDivBGItem entity reference.
		/// </summary>
		/// <param name="adapter">
		/// Entity adapter to be used to fetch this item.
		/// </param>
		/// <param name="iD">
		/// ID entity ID.
		/// </param>
		/// <param name="uncommittedSnapshot">
		/// Indicates if this operation will allow to read changes that weren't committed to the database yet.
		/// </param>
		/// <returns>
		/// The fetched item.
		/// </returns>
		public static BuchungserfassungSDivBGItem Fetch( IEntityAdapter adapter, int iD, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			// When true, the read may see rows changed by transactions not yet committed, so the
			// result can reflect data that is later rolled back.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter( BuchungserfassungSDivBGItem.IDFieldID, iD );
			return BuchungserfassungSDivBGItem.Fetch( adapter, parameters );
		}

		/// <summary>
		/// Fetches data for a BuchungserfassungSDivBGItem entity where the query execution is based in the provided query parameters.
		/// </summary>
		/// <param name="adapter">
		/// Entity adapter to be used to fetch this item.
		/// </param>
		/// <param name="parameters">
		/// Parameters to be used in the the fetch execution.
		/// </param>
		/// <returns>
		/// The fetched item.
		/// </returns>
		public static BuchungserfassungSDivBGItem Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<BuchungserfassungSDivBGItem>( parameters );
		}
		
		#endregion
		
		#region Delete | TryDelete Methods

		/// <summary>
		/// Deletes database data for an existing BuchungserfassungSDivBGItem entity.
		/// </summary>
		/// <param name="adapter">
		/// Entity adapter to be used to delete this item.
		/// </param>
		/// <param name="iD">
		/// ID entity ID.
		/// </param>
		public static bool Delete( IEntityAdapter adapter, int iD )
		{
			// Only ID is set on this throwaway item, so the delete is keyed by ID alone and no
			// other column is loaded or compared.
			BuchungserfassungSDivBGItem item = new BuchungserfassungSDivBGItem();
			item.ID = iD;
			// Failure is reported as false through IsSucceeded instead of an exception, so callers
			// must check the return value to know whether a row was removed.
			return adapter.TryDelete( (IEntityItem)item ).IsSucceeded;
		}

		#endregion

		/// <summary>
		/// This entity has no child entities whose data must follow changes, so nothing is done
		/// here.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity )
		{
		}
	}
	
	#endregion
}
