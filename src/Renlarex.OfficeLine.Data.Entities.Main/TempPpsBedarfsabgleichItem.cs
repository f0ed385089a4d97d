namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;

	using Renlarex.Core;

	using Renlarex.OfficeLine.Data;


	/// <summary>
	/// <para>Represents a row in the temp_ppsBedarfsabgleich table.</para>
	/// <para>This is a serializable type.</para>
	/// </summary>
	[Serializable()]
	public class TempPpsBedarfsabgleichItem : EntityItem
	{
#region Field Identifiers
		/// <summary>
		/// The field name of the ConnID column in the EntityAdapter.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";

		/// <summary>
		/// The field name of the VerursacherPosID column in the EntityAdapter.
		/// </summary>
		public const string VerursacherPosIDFieldID = "VerursacherPosID";

		/// <summary>
		/// The field name of the Artikelnummer column in the EntityAdapter.
		/// </summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";

		/// <summary>
		/// The field name of the AuspraegungID column in the EntityAdapter.
		/// </summary>
		public const string AuspraegungIDFieldID = "AuspraegungID";

		/// <summary>
		/// The field name of the Menge column in the EntityAdapter.
		/// </summary>
		public const string MengeFieldID = "Menge";

		/// <summary>
		/// The field name of the Timestamp column in the EntityAdapter.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
#endregion




		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsBedarfsabgleichItem" />
		/// class.
		/// </summary>
		public TempPpsBedarfsabgleichItem() 
			: base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsBedarfsabgleichItem" />
		/// class.
		/// </summary>
		public TempPpsBedarfsabgleichItem(System.Int32 connID, System.Int32 verursacherPosID) 
			: base()
		{
			// ConnID and VerursacherPosID together form the key used by Fetch, Delete and
			// FindItem; only these two are set here.
			this.ConnID = connID;
			this.VerursacherPosID = verursacherPosID;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsBedarfsabgleichItem" />
		/// class.
		/// </summary>
		/// <param name="source">The source item used for cloning values.</param>
		public TempPpsBedarfsabgleichItem(TempPpsBedarfsabgleichItem source) 
			: base()
		{
			// Copies values from source instead of sharing them, so a later change to one item is
			// not assumed to show in the other.
			this.Clone(source);
		}

      
		/// <summary>
		/// Gets or sets the ConnID column value.
		/// </summary>
		/// <value>
		/// <para>Value of type <c>System.Int32</c>.</para>
		/// </value>
		public System.Int32 ConnID
		{
			get
			{
				return base.GetInt32(ConnIDFieldID);
			}
			set
			{
				base[ConnIDFieldID] = value;
			}
		}
      
      
		/// <summary>
		/// Gets or sets the VerursacherPosID column value.
		/// </summary>
		/// <value>
		/// <para>Value of type <c>System.Int32</c>.</para>
		/// </value>
		public System.Int32 VerursacherPosID
		{
			get
			{
				return base.GetInt32(VerursacherPosIDFieldID);
			}
			set
			{
				base[VerursacherPosIDFieldID] = value;
			}
		}
      
      
		/// <summary>
		/// Gets or sets the Artikelnummer column value.
		/// </summary>
		/// <value>
		/// <para>Value of type <c>System.String</c>.</para>
		/// </value>
		public System.String Artikelnummer
		{
			get
			{
				return base.GetString(ArtikelnummerFieldID);
			}
			set
			{
				base[ArtikelnummerFieldID] = value;
			}
		}
      
      
		/// <summary>
		/// Gets or sets the AuspraegungID column value.
		/// </summary>
		/// <value>
		/// <para>Value of type <c>System.Int32</c>.</para>
		/// </value>
		public System.Int32? AuspraegungID
		{
			get
			{
				// Returns null when the column holds no value; use this form when "no value" must
				// be told apart from a real number.
				return base.GetNullableInt32(AuspraegungIDFieldID);
			}
			set
			{
				base[AuspraegungIDFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.Int32 AuspraegungIDValue
		{
			get
			{
				// Reads the same column as AuspraegungID but as a plain Int32, so the null case is
				// not represented; hidden from data binding so grids show only the nullable form.
				return base.GetInt32(AuspraegungIDFieldID);
			}
		}
      
      
		/// <summary>
		/// Gets or sets the Menge column value.
		/// </summary>
		/// <value>
		/// <para>Value of type <c>System.Decimal</c>.</para>
		/// </value>
		public System.Decimal? Menge
		{
			get
			{
				// Null means no quantity has been set, which is not the same as a quantity of
				// zero.
				return base.GetNullableDecimal(MengeFieldID);
			}
			set
			{
				base[MengeFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.Decimal MengeValue
		{
			get
			{
				// Plain decimal view of Menge; unlike Menge it cannot report a missing value, so
				// check Menge first when null matters.
				return base.GetDecimal(MengeFieldID);
			}
		}
      
      
		/// <summary>
		/// Gets or sets the Timestamp column value.
		/// </summary>
		/// <value>
		/// <para>Value of type <c>System.Byte[]</c>.</para>
		/// </value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public System.Byte[] Timestamp
		{
			get
			{
				// Row version column; hidden from binding and not part of the key, it is carried
				// along for the adapter's own use.
				return base.GetBytes(TimestampFieldID);
			}
			set
			{
				base[TimestampFieldID] = value;
			}
		}
		#region Type-Specific

		/// <summary>
		/// Gets the type of the entity item.
		/// </summary>
		/// <value>
		/// <para>This member overrides <see cref="EntityItem.EntityType"/>.</para>
		/// </value>
		public override Type EntityType
		{
			get
			{
				return typeof(TempPpsBedarfsabgleichItem);
			}
		}

		/// <summary>
		/// Creates an entity item conforming to the specified parameters.
		/// </summary>
		/// <param name="adapter">Adapter for the data manipulation.</param>
		/// <param name="connID"></param>
		/// <param name="verursacherPosID"></param>
		public static TempPpsBedarfsabgleichItem Create(IEntityAdapter adapter, System.Int32 connID, System.Int32 verursacherPosID) 
		{
			// Only builds the item with its key and adapter; nothing is written until the item is
			// saved through that adapter.
			return new TempPpsBedarfsabgleichItem(connID, verursacherPosID) { Adapter = adapter };
		}
		
		/// <summary>
		/// Fetches the entity conforming to the specified parameters.
		/// </summary>
		/// <param name="adapter">Adapter for the data retrieval.</param>
		/// <param name="connID"></param>
		/// <param name="verursacherPosID"></param>
		public static TempPpsBedarfsabgleichItem Fetch(IEntityAdapter adapter, System.Int32 connID, System.Int32 verursacherPosID)
		{
			// Defaults to committed data only.
			return Fetch(adapter, connID, verursacherPosID, false);
		}
		
		/// <summary>
		/// Fetches the entity conforming to the specified parameters.
		/// </summary>
		/// <param name="adapter">Adapter for the data retrieval.</param>
		/// <param name="connID"></param>
		/// <param name="verursacherPosID"></param>
		/// <param name="uncommittedSnapshot">Allows the return of non-committed data for a snapshot of the current data.</param>
		public static TempPpsBedarfsabgleichItem Fetch(IEntityAdapter adapter, System.Int32 connID, System.Int32 verursacherPosID, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// Both key columns must be given; the query filters on exactly these two.
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(VerursacherPosIDFieldID, verursacherPosID);
			
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetches the entity conforming to the specified parameters.
		/// </summary>
		/// <param name="adapter">Adapter for the data retrieval.</param>
		/// <param name="parameters">Query parameters.</param>
		public static TempPpsBedarfsabgleichItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsBedarfsabgleichItem>(parameters);
		}
		
		/// <summary>
		/// Deletes an entity conforming to the specified parameters.
		/// </summary>
		/// <param name="adapter">Adapter for the data manipulation.</param>
		/// <param name="connID"></param>
		/// <param name="verursacherPosID"></param>
		public static Boolean Delete(IEntityAdapter adapter, System.Int32 connID, System.Int32 verursacherPosID)
		{
			// A bare item holding only the key is enough for deletion; no row is read first.
			TempPpsBedarfsabgleichItem entity = new TempPpsBedarfsabgleichItem(connID, verursacherPosID);

			// Reports failure as false instead of throwing, so a missing row and a failed delete
			// look the same to the caller.
			return adapter.TryDelete(entity).IsSucceeded;
		}
		
		/// <summary>
		/// Updates constrained data columns on a child entity.
		/// </summary>
		/// <param name="childEntity">An entity that contains this as its parent.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	#endregion
	}
}
