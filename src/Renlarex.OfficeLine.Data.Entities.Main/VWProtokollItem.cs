using System;
using System.Text;
using Renlarex.OfficeLine.Data;
using System.Data;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// One invoicing run per Protokollnummer and Mandant; owns the header entries in
	/// RelatedVWProtokollKopf.
	/// </summary>
	[Serializable]
	public class VWProtokollItem: EntityItem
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
		
		#region Field GenerierungsdatumField

		public const string GenerierungsdatumFieldID = "Generierungsdatum";
		
		/// <summary>
		/// This property address the Generierungsdatum field in this item
		/// by its field ID.
		/// </summary>
		public DateTime Generierungsdatum
		{
			set
			{
				base[ GenerierungsdatumFieldID ] = value;
			}

			get
			{
				return base.GetDateTime( GenerierungsdatumFieldID );
			}
		}

		#endregion
		
		#region Field bisFaelligkeitField

		public const string bisFaelligkeitFieldID = "bisFaelligkeit";
		
		/// <summary>
		/// This property address the bisFaelligkeit field in this item
		/// by its field ID.
		/// </summary>
		public System.Nullable<DateTime> BisFaelligkeit
		{
			set
			{
				base[ bisFaelligkeitFieldID ] = value;
			}

			get
			{
				return base.GetNullableDateTime( bisFaelligkeitFieldID );
			}
		}

		/// <summary>
		/// This property address the bisFaelligkeit field in this item
		/// by its field ID.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime BisFaelligkeitValue
		{
			// Unlike BisFaelligkeit, this reads the field as a plain DateTime, so it is meant for
			// use only where the field is known to be set.
			get
			{
				return base.GetDateTime( bisFaelligkeitFieldID );
			}
		}

		#endregion
		
		#region Field KundenauswahloptionField

		public const string KundenauswahloptionFieldID = "Kundenauswahloption";
		
		/// <summary>
		/// This property address the Kundenauswahloption field in this item
		/// by its field ID.
		/// </summary>
		public Int16 Kundenauswahloption
		{
			set
			{
				base[ KundenauswahloptionFieldID ] = value;
			}

			get
			{
				return base.GetInt16( KundenauswahloptionFieldID );
			}
		}

		#endregion
		
		#region Field EinschraenkungsbeschreibungField

		public const string EinschraenkungsbeschreibungFieldID = "Einschraenkungsbeschreibung";
		
		/// <summary>
		/// This property address the Einschraenkungsbeschreibung field in this item
		/// by its field ID.
		/// </summary>
		public string Einschraenkungsbeschreibung
		{
			set
			{
				base[ EinschraenkungsbeschreibungFieldID ] = value;
			}

			get
			{
				return base.GetNullableString( EinschraenkungsbeschreibungFieldID );
			}
		}

		/// <summary>
		/// This property address the Einschraenkungsbeschreibung field in this item
		/// by its field ID.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string EinschraenkungsbeschreibungValue
		{
			// Reads the same field as Einschraenkungsbeschreibung through GetString instead of
			// GetNullableString; the nullable form is the one to use when the field may be empty.
			get
			{
				return base.GetString( EinschraenkungsbeschreibungFieldID );
			}
		}

		#endregion
		
		#region Field GenerierungslaufBeschreibungField

		public const string GenerierungslaufBeschreibungFieldID = "GenerierungslaufBeschreibung";
		
		/// <summary>
		/// This property address the GenerierungslaufBeschreibung field in this item
		/// by its field ID.
		/// </summary>
		public string GenerierungslaufBeschreibung
		{
			set
			{
				base[ GenerierungslaufBeschreibungFieldID ] = value;
			}

			get
			{
				return base.GetNullableString( GenerierungslaufBeschreibungFieldID );
			}
		}

		/// <summary>
		/// This property address the GenerierungslaufBeschreibung field in this item
		/// by its field ID.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string GenerierungslaufBeschreibungValue
		{
			get
			{
				return base.GetString( GenerierungslaufBeschreibungFieldID );
			}
		}

		#endregion
		
		#region Field PeriodeField

		public const string PeriodeFieldID = "Periode";
		
		/// <summary>
		/// This property address the Periode field in this item
		/// by its field ID.
		/// </summary>
		public System.Nullable<Int32> Periode
		{
			set
			{
				base[ PeriodeFieldID ] = value;
			}

			get
			{
				return base.GetNullableInt32( PeriodeFieldID );
			}
		}

		/// <summary>
		/// This property address the Periode field in this item
		/// by its field ID.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int32 PeriodeValue
		{
			// Plain Int32 view of the nullable Periode; use the nullable property when the value
			// may be missing.
			get
			{
				return base.GetInt32( PeriodeFieldID );
			}
		}

		#endregion
		
		#region Field BelegdatumField

		public const string BelegdatumFieldID = "Belegdatum";
		
		/// <summary>
		/// This property address the Belegdatum field in this item
		/// by its field ID.
		/// </summary>
		public System.Nullable<DateTime> Belegdatum
		{
			set
			{
				base[ BelegdatumFieldID ] = value;
			}

			get
			{
				return base.GetNullableDateTime( BelegdatumFieldID );
			}
		}

		/// <summary>
		/// This property address the Belegdatum field in this item
		/// by its field ID.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime BelegdatumValue
		{
			get
			{
				return base.GetDateTime( BelegdatumFieldID );
			}
		}

		#endregion
		
		#region Field BelegkennzeichenField

		public const string BelegkennzeichenFieldID = "Belegkennzeichen";
		
		/// <summary>
		/// This property address the Belegkennzeichen field in this item
		/// by its field ID.
		/// </summary>
		public string Belegkennzeichen
		{
			set
			{
				base[ BelegkennzeichenFieldID ] = value;
			}

			get
			{
				return base.GetNullableString( BelegkennzeichenFieldID );
			}
		}

		/// <summary>
		/// This property address the Belegkennzeichen field in this item
		/// by its field ID.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string BelegkennzeichenValue
		{
			get
			{
				return base.GetString( BelegkennzeichenFieldID );
			}
		}

		#endregion
		
		#region Field BenutzerField

		public const string BenutzerFieldID = "Benutzer";
		
		/// <summary>
		/// This property address the Benutzer field in this item
		/// by its field ID.
		/// </summary>
		public string Benutzer
		{
			set
			{
				base[ BenutzerFieldID ] = value;
			}

			get
			{
				return base.GetNullableString( BenutzerFieldID );
			}
		}

		/// <summary>
		/// This property address the Benutzer field in this item
		/// by its field ID.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string BenutzerValue
		{
			get
			{
				return base.GetString( BenutzerFieldID );
			}
		}

		#endregion
		
		#region Field BelegartField

		public const string BelegartFieldID = "Belegart";
		
		/// <summary>
		/// This property address the Belegart field in this item
		/// by its field ID.
		/// </summary>
		public string Belegart
		{
			set
			{
				base[ BelegartFieldID ] = value;
			}

			get
			{
				return base.GetNullableString( BelegartFieldID );
			}
		}

		/// <summary>
		/// This property address the Belegart field in this item
		/// by its field ID.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string BelegartValue
		{
			get
			{
				return base.GetString( BelegartFieldID );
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

		public VWProtokollItem()
		{
		}
		
		/// <summary>
		/// Sets only the key fields; all other fields stay unset until assigned or fetched.
		/// </summary>
		public VWProtokollItem( Int32 protokollnummer, Int16 mandant )
		{
			this.Protokollnummer = protokollnummer;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Copies all fields from the source but resets Protokollnummer to 0, so the copy cannot
		/// collide with the source key when saved.
		/// </summary>
		public VWProtokollItem( VWProtokollItem source ) : base()
		{
			base.Clone( source );

			// unique or incremental values are not cloned
			this.Protokollnummer = 0;
		}
		#endregion

		#region overridden members

		public override System.Type EntityType
		{
			get
			{
				return typeof( VWProtokollItem );
			}
		}

		#endregion

		#region static class method

		/// <summary>
		/// Creates a new instance of VWProtokollItem.
		/// </summary>
		static public VWProtokollItem Create( IEntityAdapter adapter, Int32 protokollnummer, Int16 mandant )
		{
			// The item is only built in memory and bound to the adapter; nothing is written until
			// the adapter saves it.
			VWProtokollItem created = new VWProtokollItem( protokollnummer, mandant );
			created.Adapter = adapter;
			
			return created;
		}
		
		/// <summary>
		/// This method will return a VWProtokollItem with the
		/// given attributes.
		/// </summary>
		/// <param name="adapter">The adapter instance which should be used
		/// to fetch the specified data.</param>
		/// <param name="protokollnummer"></param>
		/// <param name="mandant"></param>
		/// <returns>VWProtokollItem</returns>
		static public VWProtokollItem Fetch( IEntityAdapter adapter, Int32 protokollnummer, Int16 mandant )
		{
			// Defaults to committed data; pass true to see uncommitted changes of the current
			// transaction.
			return Fetch( adapter, protokollnummer, mandant, false );
		}
	
		/// <summary>
		/// This method will return a VWProtokollItem with the
		/// given attributes.
		/// </summary>
		/// <param name="adapter">The adapter instance which should be used
		/// to fetch the specified data.</param>
		/// <param name="protokollnummer"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot">true if this method should use
		/// a snapshot of the current uncommitted changes
		/// for the transaction. False if not</param>
		/// <returns>VWProtokollItem</returns>
		static public VWProtokollItem Fetch( IEntityAdapter adapter, Int32 protokollnummer, Int16 mandant, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			parameters.AddClauseParameter( ProtokollnummerFieldID, protokollnummer );
			parameters.AddClauseParameter( MandantFieldID, mandant );
		
			return Fetch( adapter, parameters );
		}

		/// <summary>
		/// Returns the data specified by the given parameter collection.
		/// </summary>
		/// <param name="adapter">The adapter used to perform the current data access.</param>
		/// <param name="parameters">A collection of DataParameter objects specifying current database queries.</param>
		/// <returns></returns>
		static public VWProtokollItem Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<VWProtokollItem>(parameters);
		}

		/// <summary>
		/// Deletes the given data from the data source.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="protokollnummer"></param>
		/// <param name="mandant"></param>
		/// <returns>True in case of success, false if a problem occurred during
		///	deletion of the data.</returns>
		static public bool Delete( IEntityAdapter adapter, Int32 protokollnummer, Int16 mandant )
		{
			// Only the key fields are set on this throwaway item, since the adapter needs nothing
			// more to address the row.
			VWProtokollItem item = new VWProtokollItem( protokollnummer, mandant );
			// Failure is reported as false instead of an exception; callers must check the result.
			return adapter.TryDelete( item ).IsSucceeded;
		}
		
		#endregion
		
		#region related	

		#region Property RelatedVWProtokollKopf

		/// <summary>
		/// A 1:1, 1:n or m:n relation to a VWProtokollKopfSet containing dependent
		/// VWProtokollKopfItem items which are related to this VWProtokollitem
		/// through a relation with the following definition:
		/// Lookup=Protokollnummer
		/// Filtered=True
		/// </summary>
		[TypeContainedAttribute( typeof(VWProtokollKopfItem ) )]
		public VWProtokollKopfSet RelatedVWProtokollKopf
		{
			get
			{
				// The child set is cached in the container after the first access, so later reads
				// do not query again and do not see rows added elsewhere since.
				VWProtokollKopfSet set = (VWProtokollKopfSet)this.Container.GetChild( "RelatedVWProtokollKopf" );
				
				if( null == set )
				{
					set = GetRelatedVWProtokollKopf();

					// Parent must be set before the set is used, so that items added to it get
					// their key fields from this run through UpdateConstrainedData.
					set.Parent = this;
					this.Container.AddChild( "RelatedVWProtokollKopf", set );
				}
				
				return set;
			}
		}

		#endregion
		
		/// <summary>
		/// Returns a 1:n relation to a VWProtokollKopfSet containing dependent
		/// VWProtokollKopfItem items which are related to this VWProtokollItem
		/// through a relation with the following definition:
		/// Lookup=Protokollnummer
		/// Filtered=True
		/// </summary>
		public VWProtokollKopfSet GetRelatedVWProtokollKopf()
		{
			// An item still in New state has no stored children, so an empty set is returned
			// without a database call.
			if( this.State == EntityDataState.New )
			{
				return new VWProtokollKopfSet();
			}

			// Always reads committed data, even inside a transaction with pending header entries.
			return VWProtokollKopfSet.Fetch( this.Adapter, this.Protokollnummer, this.Mandant, false );
		}
		#endregion
		
		#region overridden base class members
		/// <summary>
		/// Copies this run's key into a header entry added as child, so the entry always refers to
		/// its owning run; other child types are left unchanged.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity )
		{
			if( childEntity is VWProtokollKopfItem )
			{
				((VWProtokollKopfItem)childEntity).Protokollnummer = this.Protokollnummer;
				((VWProtokollKopfItem)childEntity).Mandant = this.Mandant;
				
				return;
			}
			
		}
		#endregion
	}
}
