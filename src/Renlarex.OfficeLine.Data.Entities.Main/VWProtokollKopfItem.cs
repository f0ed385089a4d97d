using System;
using System.Text;
using Renlarex.OfficeLine.Data;
using System.Data;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// One header entry of a run, keyed by Protokollnummer, ProtokollKopfPosNummer and Mandant;
	/// owns both detail rows and position rows.
	/// </summary>
	[Serializable]
	public class VWProtokollKopfItem: EntityItem
	{
		#region Field ProtokollnummerField

		public const string ProtokollnummerFieldID = "Protokollnummer";
		
		/// <summary>
		/// This property address the Protokollnummer field in this item
		/// by its field ID.
		/// </summary>
		public Int32 Protokollnummer
		{
			set
			{
				base[ ProtokollnummerFieldID ] = value;
			}

			get
			{
				return base.GetInt32( ProtokollnummerFieldID );
			}
		}

		#endregion
		
		#region Field MandantField

		public const string MandantFieldID = "Mandant";
		
		/// <summary>
		/// This property address the Mandant field in this item
		/// by its field ID.
		/// </summary>
		public Int16 Mandant
		{
			set
			{
				base[ MandantFieldID ] = value;
			}

			get
			{
				return base.GetInt16( MandantFieldID );
			}
		}

		#endregion
		
		#region Field ProtokollKopfPosNummerField

		public const string ProtokollKopfPosNummerFieldID = "ProtokollKopfPosNummer";
		
		/// <summary>
		/// This property address the ProtokollKopfPosNummer field in this item
		/// by its field ID.
		/// </summary>
		public Int32 ProtokollKopfPosNummer
		{
			set
			{
				base[ ProtokollKopfPosNummerFieldID ] = value;
			}

			get
			{
				return base.GetInt32( ProtokollKopfPosNummerFieldID );
			}
		}

		#endregion
		
		#region Field MustervertragsnummerField

		public const string MustervertragsnummerFieldID = "Mustervertragsnummer";
		
		/// <summary>
		/// This property address the Mustervertragsnummer field in this item
		/// by its field ID.
		/// </summary>
		public System.Nullable<Int32> Mustervertragsnummer
		{
			set
			{
				base[ MustervertragsnummerFieldID ] = value;
			}

			get
			{
				return base.GetNullableInt32( MustervertragsnummerFieldID );
			}
		}

		/// <summary>
		/// This property address the Mustervertragsnummer field in this item
		/// by its field ID.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int32 MustervertragsnummerValue
		{
			get
			{
				return base.GetInt32( MustervertragsnummerFieldID );
			}
		}

		#endregion
		
		#region Field VKBeschreibungField

		public const string VKBeschreibungFieldID = "VKBeschreibung";
		
		/// <summary>
		/// This property address the VKBeschreibung field in this item
		/// by its field ID.
		/// </summary>
		public string VKBeschreibung
		{
			set
			{
				base[ VKBeschreibungFieldID ] = value;
			}

			get
			{
				return base.GetNullableString( VKBeschreibungFieldID );
			}
		}

		/// <summary>
		/// This property address the VKBeschreibung field in this item
		/// by its field ID.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string VKBeschreibungValue
		{
			get
			{
				return base.GetString( VKBeschreibungFieldID );
			}
		}

		#endregion
		
		#region Field VKMVNameField

		public const string VKMVNameFieldID = "VKMVName";
		
		/// <summary>
		/// This property address the VKMVName field in this item
		/// by its field ID.
		/// </summary>
		public string VKMVName
		{
			set
			{
				base[ VKMVNameFieldID ] = value;
			}

			get
			{
				// Unlike the other text fields, VKMVName is read with GetString, and there is no
				// separate nullable accessor.
				return base.GetString( VKMVNameFieldID );
			}
		}

		#endregion
		
		#region Field VKAusfuehrungsIntervallTypField

		public const string VKAusfuehrungsIntervallTypFieldID = "VKAusfuehrungsIntervallTyp";
		
		/// <summary>
		/// This property address the VKAusfuehrungsIntervallTyp field in this item
		/// by its field ID.
		/// </summary>
		public Int16 VKAusfuehrungsIntervallTyp
		{
			set
			{
				base[ VKAusfuehrungsIntervallTypFieldID ] = value;
			}

			get
			{
				return base.GetInt16( VKAusfuehrungsIntervallTypFieldID );
			}
		}

		#endregion
		
		#region Field VKSteuerbetragField

		public const string VKSteuerbetragFieldID = "VKSteuerbetrag";
		
		/// <summary>
		/// This property address the VKSteuerbetrag field in this item
		/// by its field ID.
		/// </summary>
		public System.Nullable<Decimal> VKSteuerbetrag
		{
			set
			{
				base[ VKSteuerbetragFieldID ] = value;
			}

			get
			{
				return base.GetNullableDecimal( VKSteuerbetragFieldID );
			}
		}

		/// <summary>
		/// This property address the VKSteuerbetrag field in this item
		/// by its field ID.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal VKSteuerbetragValue
		{
			get
			{
				return base.GetDecimal( VKSteuerbetragFieldID );
			}
		}

		#endregion
		
		#region Field VKAusfuehrungsintervallField

		public const string VKAusfuehrungsintervallFieldID = "VKAusfuehrungsintervall";
		
		/// <summary>
		/// This property address the VKAusfuehrungsintervall field in this item
		/// by its field ID.
		/// </summary>
		public Int16 VKAusfuehrungsintervall
		{
			set
			{
				base[ VKAusfuehrungsintervallFieldID ] = value;
			}

			get
			{
				return base.GetInt16( VKAusfuehrungsintervallFieldID );
			}
		}

		#endregion
		
		#region Field VKWkzField

		public const string VKWkzFieldID = "VKWkz";
		
		/// <summary>
		/// This property address the VKWkz field in this item
		/// by its field ID.
		/// </summary>
		public string VKWkz
		{
			set
			{
				base[ VKWkzFieldID ] = value;
			}

			get
			{
				return base.GetNullableString( VKWkzFieldID );
			}
		}

		/// <summary>
		/// This property address the VKWkz field in this item
		/// by its field ID.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string VKWkzValue
		{
			get
			{
				return base.GetString( VKWkzFieldID );
			}
		}

		#endregion
		
		#region Field AnzahlBeruecksichtigterKundenField

		public const string AnzahlBeruecksichtigterKundenFieldID = "AnzahlBeruecksichtigterKunden";
		
		/// <summary>
		/// This property address the AnzahlBeruecksichtigterKunden field in this item
		/// by its field ID.
		/// </summary>
		public System.Nullable<Int32> AnzahlBeruecksichtigterKunden
		{
			set
			{
				base[ AnzahlBeruecksichtigterKundenFieldID ] = value;
			}

			get
			{
				return base.GetNullableInt32( AnzahlBeruecksichtigterKundenFieldID );
			}
		}

		/// <summary>
		/// This property address the AnzahlBeruecksichtigterKunden field in this item
		/// by its field ID.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int32 AnzahlBeruecksichtigterKundenValue
		{
			get
			{
				return base.GetInt32( AnzahlBeruecksichtigterKundenFieldID );
			}
		}

		#endregion
		
		#region Field VKNettopreisField

		public const string VKNettopreisFieldID = "VKNettopreis";
		
		/// <summary>
		/// This property address the VKNettopreis field in this item
		/// by its field ID.
		/// </summary>
		public System.Nullable<Decimal> VKNettopreis
		{
			set
			{
				base[ VKNettopreisFieldID ] = value;
			}

			get
			{
				return base.GetNullableDecimal( VKNettopreisFieldID );
			}
		}

		/// <summary>
		/// This property address the VKNettopreis field in this item
		/// by its field ID.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal VKNettopreisValue
		{
			get
			{
				return base.GetDecimal( VKNettopreisFieldID );
			}
		}

		#endregion
		
		#region Field AnzahlFehlerhafterKundenField

		public const string AnzahlFehlerhafterKundenFieldID = "AnzahlFehlerhafterKunden";
		
		/// <summary>
		/// This property address the AnzahlFehlerhafterKunden field in this item
		/// by its field ID.
		/// </summary>
		public System.Nullable<Int32> AnzahlFehlerhafterKunden
		{
			set
			{
				base[ AnzahlFehlerhafterKundenFieldID ] = value;
			}

			get
			{
				return base.GetNullableInt32( AnzahlFehlerhafterKundenFieldID );
			}
		}

		/// <summary>
		/// This property address the AnzahlFehlerhafterKunden field in this item
		/// by its field ID.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int32 AnzahlFehlerhafterKundenValue
		{
			get
			{
				return base.GetInt32( AnzahlFehlerhafterKundenFieldID );
			}
		}

		#endregion
		
		#region Field NettoGesamtbetragField

		public const string NettoGesamtbetragFieldID = "NettoGesamtbetrag";
		
		/// <summary>
		/// This property address the NettoGesamtbetrag field in this item
		/// by its field ID.
		/// </summary>
		public System.Nullable<Decimal> NettoGesamtbetrag
		{
			set
			{
				base[ NettoGesamtbetragFieldID ] = value;
			}

			get
			{
				return base.GetNullableDecimal( NettoGesamtbetragFieldID );
			}
		}

		/// <summary>
		/// This property address the NettoGesamtbetrag field in this item
		/// by its field ID.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal NettoGesamtbetragValue
		{
			get
			{
				return base.GetDecimal( NettoGesamtbetragFieldID );
			}
		}

		#endregion
		
		#region Field VKPreiskennzeichenField

		public const string VKPreiskennzeichenFieldID = "VKPreiskennzeichen";
		
		/// <summary>
		/// This property address the VKPreiskennzeichen field in this item
		/// by its field ID.
		/// </summary>
		public System.Nullable<Int16> VKPreiskennzeichen
		{
			set
			{
				base[ VKPreiskennzeichenFieldID ] = value;
			}

			get
			{
				return base.GetNullableInt16( VKPreiskennzeichenFieldID );
			}
		}

		/// <summary>
		/// This property address the VKPreiskennzeichen field in this item
		/// by its field ID.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int16 VKPreiskennzeichenValue
		{
			get
			{
				return base.GetInt16( VKPreiskennzeichenFieldID );
			}
		}

		#endregion
		
		#region Field GenerierungslaufAbbruchField

		public const string GenerierungslaufAbbruchFieldID = "GenerierungslaufAbbruch";
		
		/// <summary>
		/// This property address the GenerierungslaufAbbruch field in this item
		/// by its field ID.
		/// </summary>
		public System.Nullable<Int16> GenerierungslaufAbbruch
		{
			set
			{
				base[ GenerierungslaufAbbruchFieldID ] = value;
			}

			get
			{
				return base.GetNullableInt16( GenerierungslaufAbbruchFieldID );
			}
		}

		/// <summary>
		/// This property address the GenerierungslaufAbbruch field in this item
		/// by its field ID.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int16 GenerierungslaufAbbruchValue
		{
			get
			{
				return base.GetInt16( GenerierungslaufAbbruchFieldID );
			}
		}

		#endregion
		
		#region Field TimestampField

		public const string TimestampFieldID = "Timestamp";
		
		/// <summary>
		/// This property address the Timestamp field in this item
		/// by its field ID.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			set
			{
				base[ TimestampFieldID ] = value;
			}

			get
			{
				return base.GetBytes( TimestampFieldID );
			}
		}

		#endregion
		

		#region class constructors

		public VWProtokollKopfItem()
		{
		}
		
		public VWProtokollKopfItem( Int32 protokollnummer, Int32 protokollKopfPosNummer, Int16 mandant )
		{
			this.Protokollnummer = protokollnummer;
			this.ProtokollKopfPosNummer = protokollKopfPosNummer;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Unlike VWProtokollItem, no key field is reset, so the copy keeps the source's full key
		/// and must get a new ProtokollKopfPosNummer before it is saved beside the source.
		/// </summary>
		public VWProtokollKopfItem( VWProtokollKopfItem source ) : base()
		{
			base.Clone( source );
			
		}
		#endregion

		#region overridden members

		public override System.Type EntityType
		{
			get
			{
				return typeof( VWProtokollKopfItem );
			}
		}

		#endregion

		#region static class method

		/// <summary>
		/// Creates a new instance of VWProtokollKopfItem.
		/// </summary>
		static public VWProtokollKopfItem Create( IEntityAdapter adapter, Int32 protokollnummer, Int32 protokollKopfPosNummer, Int16 mandant )
		{
			// Built only in memory with the adapter attached; nothing is stored until it is saved.
			VWProtokollKopfItem created = new VWProtokollKopfItem( protokollnummer, protokollKopfPosNummer, mandant );
			created.Adapter = adapter;
			
			return created;
		}
		
		/// <summary>
		/// This method will return a VWProtokollKopfItem with the
		/// given attributes.
		/// </summary>
		/// <param name="adapter">The adapter instance which should be used
		/// to fetch the specified data.</param>
		/// <param name="protokollnummer"></param>
		/// <param name="protokollKopfPosNummer"></param>
		/// <param name="mandant"></param>
		/// <returns>VWProtokollKopfItem</returns>
		static public VWProtokollKopfItem Fetch( IEntityAdapter adapter, Int32 protokollnummer, Int32 protokollKopfPosNummer, Int16 mandant )
		{
			// Defaults to committed data only.
			return Fetch( adapter, protokollnummer, protokollKopfPosNummer, mandant, false );
		}
	
		/// <summary>
		/// This method will return a VWProtokollKopfItem with the
		/// given attributes.
		/// </summary>
		/// <param name="adapter">The adapter instance which should be used
		/// to fetch the specified data.</param>
		/// <param name="protokollnummer"></param>
		/// <param name="protokollKopfPosNummer"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot">true if this method should use
		/// a snapshot of the current uncommitted changes
		/// for the transaction. False if not</param>
		/// <returns>VWProtokollKopfItem</returns>
		static public VWProtokollKopfItem Fetch( IEntityAdapter adapter, Int32 protokollnummer, Int32 protokollKopfPosNummer, Int16 mandant, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			parameters.AddClauseParameter( ProtokollnummerFieldID, protokollnummer );
			parameters.AddClauseParameter( ProtokollKopfPosNummerFieldID, protokollKopfPosNummer );
			parameters.AddClauseParameter( MandantFieldID, mandant );
		
			return Fetch( adapter, parameters );
		}

		/// <summary>
		/// Returns the data specified by the given parameter collection.
		/// </summary>
		/// <param name="adapter">The adapter used to perform the current data access.</param>
		/// <param name="parameters">A collection of DataParameter objects specifying current database queries.</param>
		/// <returns></returns>
		static public VWProtokollKopfItem Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<VWProtokollKopfItem>(parameters);
		}

		/// <summary>
		/// Deletes the given data from the data source.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="protokollnummer"></param>
		/// <param name="protokollKopfPosNummer"></param>
		/// <param name="mandant"></param>
		/// <returns>True in case of success, false if a problem occurred during
		///	deletion of the data.</returns>
		static public bool Delete( IEntityAdapter adapter, Int32 protokollnummer, Int32 protokollKopfPosNummer, Int16 mandant )
		{
			// Only the three key fields are needed to address the row to delete.
			VWProtokollKopfItem item = new VWProtokollKopfItem( protokollnummer, protokollKopfPosNummer, mandant );
			// Returns false on failure rather than throwing.
			return adapter.TryDelete( item ).IsSucceeded;
		}
		
		#endregion
		
		#region related	

		#region Property RelatedVWProtokollDetail

		/// <summary>
		/// A 1:1, 1:n or m:n relation to a VWProtokollDetailSet containing dependent
		/// VWProtokollDetailItem items which are related to this VWProtokollKopfitem
		/// through a relation with the following definition:
		/// Lookup=Protokollnummer-ProtokollKopfPosNummer
		/// Filtered=True
		/// </summary>
		[TypeContainedAttribute( typeof(VWProtokollDetailItem ) )]
		public VWProtokollDetailSet RelatedVWProtokollDetail
		{
			get
			{
				// Cached in the container after first access; later reads return the same set
				// without querying again.
				VWProtokollDetailSet set = (VWProtokollDetailSet)this.Container.GetChild( "RelatedVWProtokollDetail" );
				
				if( null == set )
				{
					set = GetRelatedVWProtokollDetail();

					// Setting Parent lets added detail rows inherit this entry's key through
					// UpdateConstrainedData.
					set.Parent = this;
					this.Container.AddChild( "RelatedVWProtokollDetail", set );
				}
				
				return set;
			}
		}

		#endregion
		
		#region Property RelatedVWProtokollPositionen

		/// <summary>
		/// A 1:1, 1:n or m:n relation to a VWProtokollPositionenSet containing dependent
		/// VWProtokollPositionenItem items which are related to this VWProtokollKopfitem
		/// through a relation with the following definition:
		/// Lookup=Protokollnummer-ProtokollKopfPosNummer
		/// Filtered=True
		/// </summary>
		[TypeContainedAttribute( typeof(VWProtokollPositionenItem ) )]
		public VWProtokollPositionenSet RelatedVWProtokollPositionen
		{
			get
			{
				// Cached separately from the detail set under its own child name; both follow the
				// same lazy pattern.
				VWProtokollPositionenSet set = (VWProtokollPositionenSet)this.Container.GetChild( "RelatedVWProtokollPositionen" );
				
				if( null == set )
				{
					set = GetRelatedVWProtokollPositionen();

					set.Parent = this;
					this.Container.AddChild( "RelatedVWProtokollPositionen", set );
				}
				
				return set;
			}
		}

		#endregion
		
		/// <summary>
		/// Returns a 1:n relation to a VWProtokollDetailSet containing dependent
		/// VWProtokollDetailItem items which are related to this VWProtokollKopfItem
		/// through a relation with the following definition:
		/// Lookup=Protokollnummer-ProtokollKopfPosNummer
		/// Filtered=True
		/// </summary>
		public VWProtokollDetailSet GetRelatedVWProtokollDetail()
		{
			// A New entry has nothing stored yet, so an empty set is returned without a query.
			if( this.State == EntityDataState.New )
			{
				return new VWProtokollDetailSet();
			}

			// Reads committed data only, so pending detail rows of the current transaction are not
			// included.
			return VWProtokollDetailSet.Fetch( this.Adapter, this.Protokollnummer, this.ProtokollKopfPosNummer, this.Mandant, false );
		}
		
		/// <summary>
		/// Returns a 1:n relation to a VWProtokollPositionenSet containing dependent
		/// VWProtokollPositionenItem items which are related to this VWProtokollKopfItem
		/// through a relation with the following definition:
		/// Lookup=Protokollnummer-ProtokollKopfPosNummer
		/// Filtered=True
		/// </summary>
		public VWProtokollPositionenSet GetRelatedVWProtokollPositionen()
		{
			if( this.State == EntityDataState.New )
			{
				return new VWProtokollPositionenSet();
			}

			// Same filter as the detail relation: run number, header position and Mandant.
			return VWProtokollPositionenSet.Fetch( this.Adapter, this.Protokollnummer, this.ProtokollKopfPosNummer, this.Mandant, false );
		}
		#endregion
		
		#region overridden base class members
		/// <summary>
		/// Gives detail and position children the full key of this entry; the two checks are
		/// exclusive because each branch returns.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity )
		{
			if( childEntity is VWProtokollDetailItem )
			{
				((VWProtokollDetailItem)childEntity).Protokollnummer = this.Protokollnummer;
				((VWProtokollDetailItem)childEntity).ProtokollKopfPosNummer = this.ProtokollKopfPosNummer;
				((VWProtokollDetailItem)childEntity).Mandant = this.Mandant;
				
				return;
			}
			
			if( childEntity is VWProtokollPositionenItem )
			{
				((VWProtokollPositionenItem)childEntity).Protokollnummer = this.Protokollnummer;
				((VWProtokollPositionenItem)childEntity).ProtokollKopfPosNummer = this.ProtokollKopfPosNummer;
				((VWProtokollPositionenItem)childEntity).Mandant = this.Mandant;
				
				return;
			}
			
		}
		#endregion
	}
}
