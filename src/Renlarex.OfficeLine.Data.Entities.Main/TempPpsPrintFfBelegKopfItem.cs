#region Using directives

using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

#endregion


// Entity implements concurrency by "Optimistic Concurrency Control"

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Typed record for one document header row in the temporary print table, keyed by ConnID
	/// alone. All field values live in the base entity's field store under the FieldID names below,
	/// so those names must match the store's column names.
	/// </summary>
	[Serializable()]
	public class TempPpsPrintFfBelegKopfItem : EntityItem
	{
		#region Field Constants
		
		/// <summary cref="TempPpsPrintFfBelegKopfItem.ConnID">
		/// The entity field ConnID (integer, primary key). 
		/// </summary>
		public const string	ConnIDFieldID = "ConnID";
		
		/// <summary cref="TempPpsPrintFfBelegKopfItem.Lieferant">
		/// The entity field Lieferant (string). 
		/// </summary>
		public const string	LieferantFieldID = "Lieferant";
		
		/// <summary cref="TempPpsPrintFfBelegKopfItem.BelId">
		/// The entity field BelId (integer). 
		/// </summary>
		public const string	BelIdFieldID = "BelId";
		
		/// <summary cref="TempPpsPrintFfBelegKopfItem.Belegnummer">
		/// The entity field Belegnummer (string). 
		/// </summary>
		public const string	BelegnummerFieldID = "Belegnummer";
		
		/// <summary cref="TempPpsPrintFfBelegKopfItem.Belegdatum">
		/// The entity field Belegdatum (datetime). 
		/// </summary>
		public const string	BelegdatumFieldID = "Belegdatum";
		
		/// <summary cref="TempPpsPrintFfBelegKopfItem.Adresskopf">
		/// The entity field Adresskopf (string). 
		/// </summary>
		public const string	AdresskopfFieldID = "Adresskopf";
		
		/// <summary cref="TempPpsPrintFfBelegKopfItem.Anschrift">
		/// The entity field Anschrift (string). 
		/// </summary>
		public const string	AnschriftFieldID = "Anschrift";
		
		/// <summary cref="TempPpsPrintFfBelegKopfItem.Kopftext">
		/// The entity field Kopftext (string). 
		/// </summary>
		public const string	KopftextFieldID = "Kopftext";
		
		/// <summary cref="TempPpsPrintFfBelegKopfItem.Bearbeiter">
		/// The entity field Bearbeiter (string). 
		/// </summary>
		public const string	BearbeiterFieldID = "Bearbeiter";
		
		/// <summary cref="TempPpsPrintFfBelegKopfItem.Fusstext">
		/// The entity field Fusstext (string). 
		/// </summary>
		public const string	FusstextFieldID = "Fusstext";
		
		/// <summary cref="TempPpsPrintFfBelegKopfItem.Timestamp">
		/// The entity field Timestamp (binary). 
		/// </summary>
		public const string	TimestampFieldID = "Timestamp";
		#endregion


		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsPrintFfBelegKopfItem"/> class.
		/// </summary>
		/// <remarks>
		/// This constructor is called by <see cref="EntitySet{TempPpsPrintFfBelegKopfItem}"/> when loading an item.
		/// </remarks>
		public TempPpsPrintFfBelegKopfItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsPrintFfBelegKopfItem"/> class.
		/// </summary>
		/// <param name="connID">Primary key.</param>
		public TempPpsPrintFfBelegKopfItem(int connID)
		{
			// Setting the key through the property writes it into the field store, which is what
			// Fetch, Delete and the set's FindItem match against.
			ConnID = connID;
		}
		
		/// <summary>
		/// Initializes this instance from another object (copy constructor).
		/// </summary>
		/// <param name="source">The source.</param>
		public TempPpsPrintFfBelegKopfItem(TempPpsPrintFfBelegKopfItem source)
		{
			// Copies field values from the source through the base class rather than member by
			// member, so a new field needs no change here.
			Clone(source);
		}

		/// <summary cref="TempPpsPrintFfBelegKopfItem.ConnID">
		/// The entity field ConnID (integer, primary key). 
		/// </summary>
		public System.Int32 ConnID
		{
			// ConnID is the whole primary key of this table, so one ConnID identifies at most one
			// header row.
			get
			{
				return GetInt32(ConnIDFieldID);
			}
			set
			{
				this[ConnIDFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfBelegKopfItem.Lieferant">
		/// The entity field Lieferant (string). 
		/// </summary>
		public System.String Lieferant
		{
			get
			{
				// The nullable getter keeps a database null distinguishable from an empty string;
				// LieferantValue below uses the non-nullable reader instead.
				return GetNullableString(LieferantFieldID);
			}
			set
			{
				this[LieferantFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfBelegKopfItem.Lieferant">
		/// The entity field Lieferant (string). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String LieferantValue
		{
			// Hidden from binding and the property grid so that a bound form shows only the
			// nullable Lieferant column and not a duplicate.
			get
			{
				return GetString(LieferantFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfBelegKopfItem.BelId">
		/// The entity field BelId (integer). 
		/// </summary>
		public System.Int32? BelId
		{
			get
			{
				// Null means the row carries no BelId; read BelIdValue only where a plain int is
				// required, since it uses the non-nullable reader.
				return GetNullableInt32(BelIdFieldID);
			}
			set
			{
				this[BelIdFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfBelegKopfItem.BelId">
		/// The entity field BelId (integer). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int32 BelIdValue
		{
			// The int form for callers that cannot take int?; what it returns for a null field
			// depends on the base GetInt32.
			get
			{
				return GetInt32(BelIdFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfBelegKopfItem.Belegnummer">
		/// The entity field Belegnummer (string). 
		/// </summary>
		public System.String Belegnummer
		{
			get
			{
				return GetNullableString(BelegnummerFieldID);
			}
			set
			{
				this[BelegnummerFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfBelegKopfItem.Belegnummer">
		/// The entity field Belegnummer (string). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String BelegnummerValue
		{
			get
			{
				return GetString(BelegnummerFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfBelegKopfItem.Belegdatum">
		/// The entity field Belegdatum (datetime). 
		/// </summary>
		public System.DateTime? Belegdatum
		{
			get
			{
				// Null stands for a header without a document date; BelegdatumValue below gives
				// the plain DateTime form.
				return GetNullableDateTime(BelegdatumFieldID);
			}
			set
			{
				this[BelegdatumFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfBelegKopfItem.Belegdatum">
		/// The entity field Belegdatum (datetime). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.DateTime BelegdatumValue
		{
			get
			{
				return GetDateTime(BelegdatumFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfBelegKopfItem.Adresskopf">
		/// The entity field Adresskopf (string). 
		/// </summary>
		public System.String Adresskopf
		{
			get
			{
				return GetNullableString(AdresskopfFieldID);
			}
			set
			{
				this[AdresskopfFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfBelegKopfItem.Adresskopf">
		/// The entity field Adresskopf (string). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String AdresskopfValue
		{
			get
			{
				return GetString(AdresskopfFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfBelegKopfItem.Anschrift">
		/// The entity field Anschrift (string). 
		/// </summary>
		public System.String Anschrift
		{
			get
			{
				return GetNullableString(AnschriftFieldID);
			}
			set
			{
				this[AnschriftFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfBelegKopfItem.Anschrift">
		/// The entity field Anschrift (string). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String AnschriftValue
		{
			get
			{
				return GetString(AnschriftFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfBelegKopfItem.Kopftext">
		/// The entity field Kopftext (string). 
		/// </summary>
		public System.String Kopftext
		{
			get
			{
				return GetNullableString(KopftextFieldID);
			}
			set
			{
				this[KopftextFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfBelegKopfItem.Kopftext">
		/// The entity field Kopftext (string). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String KopftextValue
		{
			get
			{
				return GetString(KopftextFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfBelegKopfItem.Bearbeiter">
		/// The entity field Bearbeiter (string). 
		/// </summary>
		public System.String Bearbeiter
		{
			get
			{
				return GetNullableString(BearbeiterFieldID);
			}
			set
			{
				this[BearbeiterFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfBelegKopfItem.Bearbeiter">
		/// The entity field Bearbeiter (string). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String BearbeiterValue
		{
			get
			{
				return GetString(BearbeiterFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfBelegKopfItem.Fusstext">
		/// The entity field Fusstext (string). 
		/// </summary>
		public System.String Fusstext
		{
			get
			{
				return GetNullableString(FusstextFieldID);
			}
			set
			{
				this[FusstextFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfBelegKopfItem.Fusstext">
		/// The entity field Fusstext (string). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String FusstextValue
		{
			get
			{
				return GetString(FusstextFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfBelegKopfItem.Timestamp">
		/// The entity field Timestamp (binary). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Byte[] Timestamp
		{
			// Row version used for optimistic concurrency: it is hidden from binding so no user
			// edit can overwrite it, and it must hold the value last read or the adapter can treat
			// the row as changed by someone else.
			get
			{
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

        /// <summary>
        /// Returns the type of this entity.
        /// </summary>
        /// <returns>An object that indicates the entity type</returns>
        public override Type EntityType
        {
            get
            {
            	// The adapter and sets use this type to map the entity, so it must name this class
            	// exactly.
            	return typeof(TempPpsPrintFfBelegKopfItem);
            }
        }
        
		#region Creation/Fetching

		/// <summary>
		/// Creates a new item and returns it.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="connID">The primary key.</param>
		public static TempPpsPrintFfBelegKopfItem Create(IEntityAdapter adapter, int connID)
		{
			// Only the key is set and nothing is written here; the row reaches the store only when
			// the caller saves it through the adapter.
			TempPpsPrintFfBelegKopfItem entity = new TempPpsPrintFfBelegKopfItem(connID);
			entity.Adapter = adapter;
			return entity;
		}

		/// <summary>
		/// Fetches an item and returns it.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="connID">The primary key.</param>
		public static TempPpsPrintFfBelegKopfItem Fetch(IEntityAdapter adapter, int connID)
		{
			// Defaults to committed data; pass true to read a snapshot that includes uncommitted
			// changes.
			return Fetch(adapter, connID, false);
		}

		/// <summary>
		/// Fetches an item and returns it.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="connID">The primary key.</param>
		/// <param name="uncommittedSnapshot">Whether to fetch the uncommitted snapshot.</param>
		public static TempPpsPrintFfBelegKopfItem Fetch(IEntityAdapter adapter, int connID, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// The single ConnID clause is the full key, so at most one row matches.
			queryParameters.AddClauseParameter(ConnIDFieldID, connID);
			return Fetch(adapter, queryParameters);
		}
		
		/// <summary>
		/// Fetches an item and returns it.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="parameters">Parameters for the query.</param>
		public static TempPpsPrintFfBelegKopfItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// What comes back when no row matches is decided by the adapter.
			return adapter.Fetch<TempPpsPrintFfBelegKopfItem>(parameters);
		}

		/// <summary>
		/// Deletes an entity from the data store using the specified adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="connID">The primary key.</param>
		/// <returns>Whether the record was deleted.</returns>
	    public static bool Delete(IEntityAdapter adapter, int connID)
		{
			// A key-only instance is enough for the delete; it carries no Timestamp, so the delete
			// does not depend on a row version read earlier.
			TempPpsPrintFfBelegKopfItem key = new TempPpsPrintFfBelegKopfItem(connID);
			// Failure is reported as false instead of an exception, which includes the case where
			// no row had this key.
			return adapter.TryDelete(key).IsSucceeded;
		}
		#endregion

		#region Reverse Constrained Data
		/// <summary>
		/// Left empty because this table keeps no data derived from child entities.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
}
