using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// A class representing a single Renlarex.OfficeLine.Data.Entities.Main.PJRechnungenSteuer using the Advanced Data Layer.
	/// </summary>
	/// <remarks>Use this class to encapsulate updatable data originating from the table 'PJRechnungenSteuer'.</remarks>
	[Serializable]
	public class PJRechnungenSteuerItem : EntityItem
	{
		
		#region Public Constants
		/// <summary>
		/// Field names must match the column names exactly, because both property access and query
		/// clauses use these strings.
		/// </summary>
		public const string BelIDFieldID = "BelID";

		public const string RechnungBelIDFieldID = "RechnungBelID";

		public const string ErfassungstypFieldID = "Erfassungstyp";

		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Steuercode is a non-nullable key part here, while the surcharge item's Steuercode is
		/// nullable.
		/// </summary>
		public const string SteuercodeFieldID = "Steuercode";

		public const string SteuerbasisFieldID = "Steuerbasis";

		public const string SteuerbetragFieldID = "Steuerbetrag";

		public const string TimestampFieldID = "Timestamp";

		#endregion
		#region Constructor methods
		
		/// <summary>
		/// Leaves every field unset. Used by the adapter when it materialises rows.
		/// </summary>
		public PJRechnungenSteuerItem(): base() {}
		
		/// <summary>
		/// Sets only the five key fields. The first four must equal the parent invoice link's key.
		/// </summary>
		public PJRechnungenSteuerItem(System.Int32 belID, System.Int32 rechnungBelID, System.Int32 erfassungstyp, System.Int16 mandant, System.Int16 steuercode)
		{
			this.BelID = belID;
			this.RechnungBelID = rechnungBelID;
			this.Erfassungstyp = erfassungstyp;
			this.Mandant = mandant;
			this.Steuercode = steuercode;	
		}
		
				
		/// <summary>
		/// Clones a PJRechnungenSteuerItem by making a copy of another PJRechnungenSteuerItem.
		/// </summary>
		/// <returns>A PJRechnungenSteuerItem instance.</returns>
		/// <remarks>Use this method to clone an existing instance of a PJRechnungenSteuerItem class.</remarks>
		public PJRechnungenSteuerItem(PJRechnungenSteuerItem source)
		{
			// Copies field values from the source through the base Clone.
			this.Clone(source);
		}
		
		#endregion
		#region Synthetic Properties (Include, Constraint, AutoIncrement, Table)

		public System.Int32 BelID
		{
			get {return GetInt32(BelIDFieldID);}
			set {this[BelIDFieldID] = value;}
		}

		public System.Int32 RechnungBelID
		{
			get {return GetInt32(RechnungBelIDFieldID);}
			set {this[RechnungBelIDFieldID] = value;}
		}

		public System.Int32 Erfassungstyp
		{
			get {return GetInt32(ErfassungstypFieldID);}
			set {this[ErfassungstypFieldID] = value;}
		}

		public System.Int16 Mandant
		{
			get {return GetInt16(MandantFieldID);}
			set {this[MandantFieldID] = value;}
		}

		public System.Int16 Steuercode
		{
			get {return GetInt16(SteuercodeFieldID);}
			set {this[SteuercodeFieldID] = value;}
		}

		/// <summary>
		/// A database NULL reads as null here. SteuerbasisValue gives a plain decimal instead.
		/// </summary>
		public System.Decimal? Steuerbasis
		{
			get {return GetNullableDecimal(SteuerbasisFieldID);}
			set {this[SteuerbasisFieldID] = value;}
		}

		[HiddenForDataBinding, Browsable(false)]
		public System.Decimal SteuerbasisValue
		{
			get {return GetDecimal(SteuerbasisFieldID);}
		}

		/// <summary>
		/// Steuerbetrag is stored on its own and is not computed from Steuerbasis in this class.
		/// </summary>
		public System.Decimal? Steuerbetrag
		{
			get {return GetNullableDecimal(SteuerbetragFieldID);}
			set {this[SteuerbetragFieldID] = value;}
		}

		[HiddenForDataBinding, Browsable(false)]
		public System.Decimal SteuerbetragValue
		{
			get {return GetDecimal(SteuerbetragFieldID);}
		}

		/// <summary>
		/// Hidden from binding because raw bytes mean nothing in a grid.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.Byte[] Timestamp
		{
			get {return GetBytes(TimestampFieldID);}
			set {this[TimestampFieldID] = value;}
		}
		
		#endregion
		#region Define database schema
		
		/// <summary>
		/// Gets the type of the data model instance managing the business data.
		/// </summary>
		/// <returns>Returns the type of the data model.</returns>
		/// <remarks>The returned type is identical to the type of the class defining database schema.</remarks>
		public override Type EntityType
		{
			// Tells the adapter which schema class describes this row.
			get { return typeof(PJRechnungenSteuerItem); }
		}
		
		#endregion
		#region Static Methods
		
		/// <summary>
		/// Creates a PJRechnungenSteuerItem that uses the database adapter supplied.
		/// </summary>
		/// <remarks>Use this method to create a PJRechnungenSteuerItem.</remarks>
		public static PJRechnungenSteuerItem Create(Renlarex.OfficeLine.Data.IEntityAdapter adapter, System.Int32 belID, System.Int32 rechnungBelID, System.Int32 erfassungstyp, System.Int16 mandant, System.Int16 steuercode)
		{
			// Builds an in-memory item with only its key set. Nothing is written to the database
			// here.
			PJRechnungenSteuerItem instance = new PJRechnungenSteuerItem(belID, rechnungBelID, erfassungstyp, mandant, steuercode );
			// The adapter must be attached so that later save or load calls use the right
			// database.
			instance.Adapter = adapter;
			return instance;
		}
		
		
		/// <summary>
		/// Fetches a PJRechnungenSteuerItem from the underlying database using the Data.EntityAdapterBaseBase supplied.
		/// </summary>
		/// <param name="adapter">The Data.EntityAdapterBaseBase instance to delegate the loading of the data to.</param>
		/// <param name="belID">The belID value for the primary key column in the database.</param>
		/// <param name="rechnungBelID">The rechnungBelID value for the primary key column in the database.</param>
		/// <param name="erfassungstyp">The erfassungstyp value for the primary key column in the database.</param>
		/// <param name="mandant">The mandant value for the primary key column in the database.</param>
		/// <param name="steuercode">The steuercode value for the primary key column in the database.</param>
		/// <returns>A PJRechnungenSteuerItem instance containing the retrieved business values.</returns>
		/// <remarks>Use this method to create and initialize a new PJRechnungenSteuerItem instance based on data fetched from an underlying database.</remarks>
		public static PJRechnungenSteuerItem Fetch(IEntityAdapter adapter, System.Int32 belID, System.Int32 rechnungBelID, System.Int32 erfassungstyp, System.Int16 mandant, System.Int16 steuercode)
		{
			// Convenience overload that reads with uncommittedSnapshot set to false.
			return Fetch(adapter, belID, rechnungBelID, erfassungstyp, mandant, steuercode, false);
		}
		
		
		/// <summary>
		/// Fetches a PJRechnungenSteuerItem from the underlying database using the Data.EntityAdapterBaseBase supplied.
		/// </summary>
		/// <param name="adapter">The Data.EntityAdapterBaseBase instance to delegate the loading of the data to.</param>
		/// <param name="belID">The belID value for the primary key column in the database.</param>
		/// <param name="rechnungBelID">The rechnungBelID value for the primary key column in the database.</param>
		/// <param name="erfassungstyp">The erfassungstyp value for the primary key column in the database.</param>
		/// <param name="mandant">The mandant value for the primary key column in the database.</param>
		/// <param name="steuercode">The steuercode value for the primary key column in the database.</param>
		/// <param name="uncommittedSnapshot">A boolean indicating whether the query should AND-select against an UncommittedSnapshot database transaction isolation level or not.</param>
		/// <returns>A PJRechnungenSteuerItem instance containing the retrieved business values.</returns>
		/// <remarks>Use this method to create and initialize a new PJRechnungenSteuerItem instance based on data fetched from an underlying database.</remarks>
		public static PJRechnungenSteuerItem Fetch(IEntityAdapter adapter, System.Int32 belID, System.Int32 rechnungBelID, System.Int32 erfassungstyp, System.Int16 mandant, System.Int16 steuercode, bool uncommittedSnapshot)
		{
			// All five key columns become equality clauses, so at most one row can match.
			QueryParameterList param = new QueryParameterList();
			param.UncommittedSnapshot = uncommittedSnapshot;
			param.AddClauseParameter(BelIDFieldID, belID);
			param.AddClauseParameter(RechnungBelIDFieldID, rechnungBelID);
			param.AddClauseParameter(ErfassungstypFieldID, erfassungstyp);
			param.AddClauseParameter(MandantFieldID, mandant);
			param.AddClauseParameter(SteuercodeFieldID, steuercode);
			
			return PJRechnungenSteuerItem.Fetch(adapter, param);
		}
		
		/// <summary>
		/// Fetches a PJRechnungenSteuerItem from the underlying database using the Data.EntityAdapterBaseBase supplied.
		/// </summary>
		/// <param name="adapter">The Data.EntityAdapterBaseBase instance to delegate the loading of the data to.</param>
		/// <param name="parameters">The Data.QueryParameterList to use when querying the underlying database.</param>
		/// <returns>A PJRechnungenSteuerItem instance containing the retrieved business values.</returns>
		/// <remarks>Use this method to create and initialize a new PJRechnungenSteuerItem instance based on data fetched from an underlying database.</remarks>
		public static PJRechnungenSteuerItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Shared entry point for all single-item loads of this type.
			return adapter.Fetch<PJRechnungenSteuerItem>(parameters);
		}
		
		
		
		
		/// <summary>
		/// Deletes a PJRechnungenSteuerItem from the underlying database using the Data.EntityAdapterBaseBase supplied.
		/// </summary>
		/// <param name="adapter">The Data.EntityAdapterBaseBase instance to delegate the loading of the data to.</param>
		/// <param name="belID">The belID value for the primary key column in the database.</param>
		/// <param name="rechnungBelID">The rechnungBelID value for the primary key column in the database.</param>
		/// <param name="erfassungstyp">The erfassungstyp value for the primary key column in the database.</param>
		/// <param name="mandant">The mandant value for the primary key column in the database.</param>
		/// <param name="steuercode">The steuercode value for the primary key column in the database.</param>
		/// <returns>True if the instance is deleted successfully.
		/// If the instance is fetched in a transaction, this will return true even if the transaction is then rolled back.</returns>
		/// <remarks>Use this method to delete a PJRechnungenSteuerItem item from an underlying database.</remarks>
		public static bool Delete(IEntityAdapter adapter, System.Int32 belID, System.Int32 rechnungBelID, System.Int32 erfassungstyp, System.Int16 mandant, System.Int16 steuercode)
		{
			// A bare instance carrying only the key is enough. The delete goes by key.
			PJRechnungenSteuerItem instance = new PJRechnungenSteuerItem( belID, rechnungBelID, erfassungstyp, mandant, steuercode );
			// Only the success flag is returned. Callers get no details of why a delete did not
			// succeed.
			return adapter.TryDelete(instance).IsSucceeded;
		}
		#endregion
		#region Child Relations
		
		/// <summary>
		/// Empty because tax rows have no children of their own.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
		#region Parent Relations
		
		#endregion
	}
}
