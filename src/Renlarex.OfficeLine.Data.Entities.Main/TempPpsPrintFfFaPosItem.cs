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
	/// Typed record for one production-order position in the temporary print table. The primary key
	/// is the pair ConnID and Id, and both are needed to address one row.
	/// </summary>
	[Serializable()]
	public class TempPpsPrintFfFaPosItem : EntityItem
	{
		#region Field Constants
		
		/// <summary cref="TempPpsPrintFfFaPosItem.ConnID">
		/// The entity field ConnID (integer, primary key). 
		/// </summary>
		public const string	ConnIDFieldID = "ConnID";
		
		/// <summary cref="TempPpsPrintFfFaPosItem.Id">
		/// The entity field Id (integer, primary key). 
		/// </summary>
		public const string	IdFieldID = "Id";
		
		/// <summary cref="TempPpsPrintFfFaPosItem.BelId">
		/// The entity field BelId (integer). 
		/// </summary>
		public const string	BelIdFieldID = "BelId";
		
		/// <summary cref="TempPpsPrintFfFaPosItem.BelPosId">
		/// The entity field BelPosId (integer). 
		/// </summary>
		public const string	BelPosIdFieldID = "BelPosId";
		
		/// <summary cref="TempPpsPrintFfFaPosItem.FaText">
		/// The entity field FaText (string). 
		/// </summary>
		public const string	FaTextFieldID = "FaText";
		
		/// <summary cref="TempPpsPrintFfFaPosItem.Artikelnummer">
		/// The entity field Artikelnummer (string). 
		/// </summary>
		public const string	ArtikelnummerFieldID = "Artikelnummer";
		
		/// <summary cref="TempPpsPrintFfFaPosItem.AuspraegungId">
		/// The entity field AuspraegungId (integer). 
		/// </summary>
		public const string	AuspraegungIdFieldID = "AuspraegungId";
		
		/// <summary cref="TempPpsPrintFfFaPosItem.Bezeichnung1">
		/// The entity field Bezeichnung1 (string). 
		/// </summary>
		public const string	Bezeichnung1FieldID = "Bezeichnung1";
		
		/// <summary cref="TempPpsPrintFfFaPosItem.Bezeichnung2">
		/// The entity field Bezeichnung2 (string). 
		/// </summary>
		public const string	Bezeichnung2FieldID = "Bezeichnung2";
		
		/// <summary cref="TempPpsPrintFfFaPosItem.Dimensionstext">
		/// The entity field Dimensionstext (string). 
		/// </summary>
		public const string	DimensionstextFieldID = "Dimensionstext";
		
		/// <summary cref="TempPpsPrintFfFaPosItem.Projekt">
		/// The entity field Projekt (string). 
		/// </summary>
		public const string	ProjektFieldID = "Projekt";
		
		/// <summary cref="TempPpsPrintFfFaPosItem.Menge">
		/// The entity field Menge (decimal). 
		/// </summary>
		public const string	MengeFieldID = "Menge";
		
		/// <summary cref="TempPpsPrintFfFaPosItem.SMenge">
		/// The entity field SMenge (string). 
		/// </summary>
		public const string	SMengeFieldID = "SMenge";
		
		/// <summary cref="TempPpsPrintFfFaPosItem.Mengeneinheit">
		/// The entity field Mengeneinheit (string). 
		/// </summary>
		public const string	MengeneinheitFieldID = "Mengeneinheit";
		
		/// <summary cref="TempPpsPrintFfFaPosItem.Nks">
		/// The entity field Nks (short). 
		/// </summary>
		public const string	NksFieldID = "Nks";
		
		/// <summary cref="TempPpsPrintFfFaPosItem.Sollstarttermin">
		/// The entity field Sollstarttermin (datetime). 
		/// </summary>
		public const string	SollstartterminFieldID = "Sollstarttermin";
		
		/// <summary cref="TempPpsPrintFfFaPosItem.Timestamp">
		/// The entity field Timestamp (binary). 
		/// </summary>
		public const string	TimestampFieldID = "Timestamp";
		#endregion


		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsPrintFfFaPosItem"/> class.
		/// </summary>
		/// <remarks>
		/// This constructor is called by <see cref="EntitySet{TempPpsPrintFfFaPosItem}"/> when loading an item.
		/// </remarks>
		public TempPpsPrintFfFaPosItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsPrintFfFaPosItem"/> class.
		/// </summary>
		/// <param name="connID">Primary key.</param>
		/// <param name="id">Primary key.</param>
		public TempPpsPrintFfFaPosItem(int connID, int id)
		{
			// Both key parts must be set; with only ConnID the item would not identify a single
			// row for Fetch or Delete.
			ConnID = connID;
			Id = id;
		}
		
		/// <summary>
		/// Initializes this instance from another object (copy constructor).
		/// </summary>
		/// <param name="source">The source.</param>
		public TempPpsPrintFfFaPosItem(TempPpsPrintFfFaPosItem source)
		{
			// Copies all field values from the source through the base class, the key fields
			// included.
			Clone(source);
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.ConnID">
		/// The entity field ConnID (integer, primary key). 
		/// </summary>
		public System.Int32 ConnID
		{
			get
			{
				return GetInt32(ConnIDFieldID);
			}
			set
			{
				this[ConnIDFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.Id">
		/// The entity field Id (integer, primary key). 
		/// </summary>
		public System.Int32 Id
		{
			get
			{
				// Id is unique only together with ConnID, so the same Id can occur under several
				// ConnID values.
				return GetInt32(IdFieldID);
			}
			set
			{
				this[IdFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.BelId">
		/// The entity field BelId (integer). 
		/// </summary>
		public System.Int32? BelId
		{
			get
			{
				return GetNullableInt32(BelIdFieldID);
			}
			set
			{
				this[BelIdFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.BelId">
		/// The entity field BelId (integer). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int32 BelIdValue
		{
			get
			{
				return GetInt32(BelIdFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.BelPosId">
		/// The entity field BelPosId (integer). 
		/// </summary>
		public System.Int32? BelPosId
		{
			get
			{
				// BelPosId may be null for a position not tied to a document position;
				// BelPosIdValue gives the int form.
				return GetNullableInt32(BelPosIdFieldID);
			}
			set
			{
				this[BelPosIdFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.BelPosId">
		/// The entity field BelPosId (integer). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int32 BelPosIdValue
		{
			get
			{
				return GetInt32(BelPosIdFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.FaText">
		/// The entity field FaText (string). 
		/// </summary>
		public System.String FaText
		{
			get
			{
				return GetNullableString(FaTextFieldID);
			}
			set
			{
				this[FaTextFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.FaText">
		/// The entity field FaText (string). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String FaTextValue
		{
			get
			{
				return GetString(FaTextFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.Artikelnummer">
		/// The entity field Artikelnummer (string). 
		/// </summary>
		public System.String Artikelnummer
		{
			get
			{
				return GetNullableString(ArtikelnummerFieldID);
			}
			set
			{
				this[ArtikelnummerFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.Artikelnummer">
		/// The entity field Artikelnummer (string). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String ArtikelnummerValue
		{
			get
			{
				return GetString(ArtikelnummerFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.AuspraegungId">
		/// The entity field AuspraegungId (integer). 
		/// </summary>
		public System.Int32? AuspraegungId
		{
			get
			{
				return GetNullableInt32(AuspraegungIdFieldID);
			}
			set
			{
				this[AuspraegungIdFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.AuspraegungId">
		/// The entity field AuspraegungId (integer). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int32 AuspraegungIdValue
		{
			get
			{
				return GetInt32(AuspraegungIdFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.Bezeichnung1">
		/// The entity field Bezeichnung1 (string). 
		/// </summary>
		public System.String Bezeichnung1
		{
			get
			{
				return GetNullableString(Bezeichnung1FieldID);
			}
			set
			{
				this[Bezeichnung1FieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.Bezeichnung1">
		/// The entity field Bezeichnung1 (string). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String Bezeichnung1Value
		{
			get
			{
				return GetString(Bezeichnung1FieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.Bezeichnung2">
		/// The entity field Bezeichnung2 (string). 
		/// </summary>
		public System.String Bezeichnung2
		{
			get
			{
				return GetNullableString(Bezeichnung2FieldID);
			}
			set
			{
				this[Bezeichnung2FieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.Bezeichnung2">
		/// The entity field Bezeichnung2 (string). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String Bezeichnung2Value
		{
			get
			{
				return GetString(Bezeichnung2FieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.Dimensionstext">
		/// The entity field Dimensionstext (string). 
		/// </summary>
		public System.String Dimensionstext
		{
			get
			{
				return GetNullableString(DimensionstextFieldID);
			}
			set
			{
				this[DimensionstextFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.Dimensionstext">
		/// The entity field Dimensionstext (string). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String DimensionstextValue
		{
			get
			{
				return GetString(DimensionstextFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.Projekt">
		/// The entity field Projekt (string). 
		/// </summary>
		public System.String Projekt
		{
			get
			{
				return GetNullableString(ProjektFieldID);
			}
			set
			{
				this[ProjektFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.Projekt">
		/// The entity field Projekt (string). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String ProjektValue
		{
			get
			{
				return GetString(ProjektFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.Menge">
		/// The entity field Menge (decimal). 
		/// </summary>
		public System.Decimal? Menge
		{
			get
			{
				// Quantity as a decimal for calculation; SMenge below holds a separate text form,
				// and nothing here keeps the two in step.
				return GetNullableDecimal(MengeFieldID);
			}
			set
			{
				this[MengeFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.Menge">
		/// The entity field Menge (decimal). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Decimal MengeValue
		{
			get
			{
				return GetDecimal(MengeFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.SMenge">
		/// The entity field SMenge (string). 
		/// </summary>
		public System.String SMenge
		{
			get
			{
				// Text form of the quantity that is stored separately from Menge; writing one
				// field never updates the other.
				return GetNullableString(SMengeFieldID);
			}
			set
			{
				this[SMengeFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.SMenge">
		/// The entity field SMenge (string). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String SMengeValue
		{
			get
			{
				return GetString(SMengeFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.Mengeneinheit">
		/// The entity field Mengeneinheit (string). 
		/// </summary>
		public System.String Mengeneinheit
		{
			get
			{
				return GetNullableString(MengeneinheitFieldID);
			}
			set
			{
				this[MengeneinheitFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.Mengeneinheit">
		/// The entity field Mengeneinheit (string). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String MengeneinheitValue
		{
			get
			{
				return GetString(MengeneinheitFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.Nks">
		/// The entity field Nks (short). 
		/// </summary>
		public System.Int16? Nks
		{
			get
			{
				// A short value that may be null; NksValue below gives the plain Int16.
				return GetNullableInt16(NksFieldID);
			}
			set
			{
				this[NksFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.Nks">
		/// The entity field Nks (short). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int16 NksValue
		{
			get
			{
				return GetInt16(NksFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.Sollstarttermin">
		/// The entity field Sollstarttermin (datetime). 
		/// </summary>
		public System.DateTime? Sollstarttermin
		{
			get
			{
				// Null means there is no target start date; SollstartterminValue is for callers
				// that need a plain DateTime.
				return GetNullableDateTime(SollstartterminFieldID);
			}
			set
			{
				this[SollstartterminFieldID] = value;
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.Sollstarttermin">
		/// The entity field Sollstarttermin (datetime). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.DateTime SollstartterminValue
		{
			get
			{
				return GetDateTime(SollstartterminFieldID);
			}
		}

		/// <summary cref="TempPpsPrintFfFaPosItem.Timestamp">
		/// The entity field Timestamp (binary). 
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Byte[] Timestamp
		{
			get
			{
				// Row version for optimistic concurrency; leave it as it was read so that a save
				// can detect a concurrent change.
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
            	return typeof(TempPpsPrintFfFaPosItem);
            }
        }
        
		#region Creation/Fetching

		/// <summary>
		/// Creates a new item and returns it.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="connID">The primary key.</param>
		/// <param name="id">The primary key.</param>
		public static TempPpsPrintFfFaPosItem Create(IEntityAdapter adapter, int connID, int id)
		{
			// Builds the key in memory and attaches the adapter; nothing is stored until the
			// caller saves.
			TempPpsPrintFfFaPosItem entity = new TempPpsPrintFfFaPosItem(connID, id);
			entity.Adapter = adapter;
			return entity;
		}

		/// <summary>
		/// Fetches an item and returns it.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="connID">The primary key.</param>
		/// <param name="id">The primary key.</param>
		public static TempPpsPrintFfFaPosItem Fetch(IEntityAdapter adapter, int connID, int id)
		{
			// Reads committed data by default.
			return Fetch(adapter, connID, id, false);
		}

		/// <summary>
		/// Fetches an item and returns it.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="connID">The primary key.</param>
		/// <param name="id">The primary key.</param>
		/// <param name="uncommittedSnapshot">Whether to fetch the uncommitted snapshot.</param>
		public static TempPpsPrintFfFaPosItem Fetch(IEntityAdapter adapter, int connID, int id, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			queryParameters.AddClauseParameter(ConnIDFieldID, connID);
			// Both key clauses are required, since ConnID alone can match many positions.
			queryParameters.AddClauseParameter(IdFieldID, id);
			return Fetch(adapter, queryParameters);
		}
		
		/// <summary>
		/// Fetches an item and returns it.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="parameters">Parameters for the query.</param>
		public static TempPpsPrintFfFaPosItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsPrintFfFaPosItem>(parameters);
		}

		/// <summary>
		/// Deletes an entity from the data store using the specified adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		/// <param name="connID">The primary key.</param>
		/// <param name="id">The primary key.</param>
		/// <returns>Whether the record was deleted.</returns>
	    public static bool Delete(IEntityAdapter adapter, int connID, int id)
		{
			// Deletes by the compound key only; it does not carry a Timestamp.
			TempPpsPrintFfFaPosItem key = new TempPpsPrintFfFaPosItem(connID, id);
			// A failed delete, including one where no row matched, comes back as false rather than
			// as an exception.
			return adapter.TryDelete(key).IsSucceeded;
		}
		#endregion

		#region Reverse Constrained Data
		/// <summary>
		/// Empty because this table keeps no data derived from child entities.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
}
