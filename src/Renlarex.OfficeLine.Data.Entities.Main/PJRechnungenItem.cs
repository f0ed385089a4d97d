using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// A class representing a single Renlarex.OfficeLine.Data.Entities.Main.PJRechnungen using the Advanced Data Layer.
	/// </summary>
	/// <remarks>Use this class to encapsulate updatable data originating from the table 'PJRechnungen'.</remarks>
	[Serializable]
	public class PJRechnungenItem : EntityItem
	{
		
		#region Public Constants
		/// <summary>
		/// Key column names here must match the child table's names, because UpdateConstrainedData
		/// copies them across by property.
		/// </summary>
		public const string BelIDFieldID = "BelID";

		public const string RechnungBelIDFieldID = "RechnungBelID";

		public const string ErfassungstypFieldID = "Erfassungstyp";

		public const string MandantFieldID = "Mandant";

		public const string SortierungFieldID = "Sortierung";

		public const string InfotypFieldID = "Infotyp";

		public const string BelegbezeichnungFieldID = "Belegbezeichnung";

		public const string BelegnummerFieldID = "Belegnummer";

		public const string BelegdatumFieldID = "Belegdatum";

		public const string RechnungsempfaengerFieldID = "Rechnungsempfaenger";

		public const string RechnungPeriodeFieldID = "RechnungPeriode";

		public const string NettoFieldID = "Netto";

		public const string BruttoFieldID = "Brutto";

		public const string TimestampFieldID = "Timestamp";

		#endregion
		#region Constructor methods
		
		/// <summary>
		/// Leaves every field unset. Used by the adapter when it materialises rows.
		/// </summary>
		public PJRechnungenItem(): base() {}
		
		/// <summary>
		/// Sets only the four key fields. These four also form the foreign key to the child tax
		/// rows.
		/// </summary>
		public PJRechnungenItem(System.Int32 belID, System.Int32 rechnungBelID, System.Int32 erfassungstyp, System.Int16 mandant)
		{
			this.BelID = belID;
			this.RechnungBelID = rechnungBelID;
			this.Erfassungstyp = erfassungstyp;
			this.Mandant = mandant;	
		}
		
				
		/// <summary>
		/// Clones a PJRechnungenItem by making a copy of another PJRechnungenItem.
		/// </summary>
		/// <returns>A PJRechnungenItem instance.</returns>
		/// <remarks>Use this method to clone an existing instance of a PJRechnungenItem class.</remarks>
		public PJRechnungenItem(PJRechnungenItem source)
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

		/// <summary>
		/// Sortierung is Int32 here but Int16 on the surcharge item, so values cannot be moved
		/// between the two without range care.
		/// </summary>
		public System.Int32? Sortierung
		{
			get {return GetNullableInt32(SortierungFieldID);}
			set {this[SortierungFieldID] = value;}
		}

		[HiddenForDataBinding, Browsable(false)]
		public System.Int32 SortierungValue
		{
			get {return GetInt32(SortierungFieldID);}
		}

		public System.Int16? Infotyp
		{
			get {return GetNullableInt16(InfotypFieldID);}
			set {this[InfotypFieldID] = value;}
		}

		[HiddenForDataBinding, Browsable(false)]
		public System.Int16 InfotypValue
		{
			get {return GetInt16(InfotypFieldID);}
		}

		public System.String Belegbezeichnung
		{
			get {return GetNullableString(BelegbezeichnungFieldID);}
			set {this[BelegbezeichnungFieldID] = value;}
		}

		[HiddenForDataBinding, Browsable(false)]
		public System.String BelegbezeichnungValue
		{
			get {return GetString(BelegbezeichnungFieldID);}
		}

		/// <summary>
		/// Belegnummer is held as a string, so leading zeros and non-numeric numbers are kept as
		/// they are.
		/// </summary>
		public System.String Belegnummer
		{
			get {return GetNullableString(BelegnummerFieldID);}
			set {this[BelegnummerFieldID] = value;}
		}

		[HiddenForDataBinding, Browsable(false)]
		public System.String BelegnummerValue
		{
			get {return GetString(BelegnummerFieldID);}
		}

		/// <summary>
		/// A NULL date reads as null here. BelegdatumValue gives a plain DateTime instead.
		/// </summary>
		public System.DateTime? Belegdatum
		{
			get {return GetNullableDateTime(BelegdatumFieldID);}
			set {this[BelegdatumFieldID] = value;}
		}

		[HiddenForDataBinding, Browsable(false)]
		public System.DateTime BelegdatumValue
		{
			get {return GetDateTime(BelegdatumFieldID);}
		}

		public System.String Rechnungsempfaenger
		{
			get {return GetNullableString(RechnungsempfaengerFieldID);}
			set {this[RechnungsempfaengerFieldID] = value;}
		}

		[HiddenForDataBinding, Browsable(false)]
		public System.String RechnungsempfaengerValue
		{
			get {return GetString(RechnungsempfaengerFieldID);}
		}

		public System.Int32? RechnungPeriode
		{
			get {return GetNullableInt32(RechnungPeriodeFieldID);}
			set {this[RechnungPeriodeFieldID] = value;}
		}

		[HiddenForDataBinding, Browsable(false)]
		public System.Int32 RechnungPeriodeValue
		{
			get {return GetInt32(RechnungPeriodeFieldID);}
		}

		/// <summary>
		/// Netto and Brutto are stored side by side and are not derived from each other in this
		/// class.
		/// </summary>
		public System.Decimal? Netto
		{
			get {return GetNullableDecimal(NettoFieldID);}
			set {this[NettoFieldID] = value;}
		}

		[HiddenForDataBinding, Browsable(false)]
		public System.Decimal NettoValue
		{
			get {return GetDecimal(NettoFieldID);}
		}

		public System.Decimal? Brutto
		{
			get {return GetNullableDecimal(BruttoFieldID);}
			set {this[BruttoFieldID] = value;}
		}

		[HiddenForDataBinding, Browsable(false)]
		public System.Decimal BruttoValue
		{
			get {return GetDecimal(BruttoFieldID);}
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
			get { return typeof(PJRechnungenItem); }
		}
		
		#endregion
		#region Static Methods
		
		/// <summary>
		/// Creates a PJRechnungenItem that uses the database adapter supplied.
		/// </summary>
		/// <remarks>Use this method to create a PJRechnungenItem.</remarks>
		public static PJRechnungenItem Create(Renlarex.OfficeLine.Data.IEntityAdapter adapter, System.Int32 belID, System.Int32 rechnungBelID, System.Int32 erfassungstyp, System.Int16 mandant)
		{
			// Builds an in-memory item with only its key set. Nothing is written to the database
			// here.
			PJRechnungenItem instance = new PJRechnungenItem(belID, rechnungBelID, erfassungstyp, mandant );
			// The adapter must be attached so that later saves and child loads know which database
			// to use.
			instance.Adapter = adapter;
			return instance;
		}
		
		
		/// <summary>
		/// Fetches a PJRechnungenItem from the underlying database using the Data.EntityAdapterBaseBase supplied.
		/// </summary>
		/// <param name="adapter">The Data.EntityAdapterBaseBase instance to delegate the loading of the data to.</param>
		/// <param name="belID">The belID value for the primary key column in the database.</param>
		/// <param name="rechnungBelID">The rechnungBelID value for the primary key column in the database.</param>
		/// <param name="erfassungstyp">The erfassungstyp value for the primary key column in the database.</param>
		/// <param name="mandant">The mandant value for the primary key column in the database.</param>
		/// <returns>A PJRechnungenItem instance containing the retrieved business values.</returns>
		/// <remarks>Use this method to create and initialize a new PJRechnungenItem instance based on data fetched from an underlying database.</remarks>
		public static PJRechnungenItem Fetch(IEntityAdapter adapter, System.Int32 belID, System.Int32 rechnungBelID, System.Int32 erfassungstyp, System.Int16 mandant)
		{
			// Convenience overload that reads with uncommittedSnapshot set to false.
			return Fetch(adapter, belID, rechnungBelID, erfassungstyp, mandant, false);
		}
		
		
		/// <summary>
		/// Fetches a PJRechnungenItem from the underlying database using the Data.EntityAdapterBaseBase supplied.
		/// </summary>
		/// <param name="adapter">The Data.EntityAdapterBaseBase instance to delegate the loading of the data to.</param>
		/// <param name="belID">The belID value for the primary key column in the database.</param>
		/// <param name="rechnungBelID">The rechnungBelID value for the primary key column in the database.</param>
		/// <param name="erfassungstyp">The erfassungstyp value for the primary key column in the database.</param>
		/// <param name="mandant">The mandant value for the primary key column in the database.</param>
		/// <param name="uncommittedSnapshot">A boolean indicating whether the query should AND-select against an UncommittedSnapshot database transaction isolation level or not.</param>
		/// <returns>A PJRechnungenItem instance containing the retrieved business values.</returns>
		/// <remarks>Use this method to create and initialize a new PJRechnungenItem instance based on data fetched from an underlying database.</remarks>
		public static PJRechnungenItem Fetch(IEntityAdapter adapter, System.Int32 belID, System.Int32 rechnungBelID, System.Int32 erfassungstyp, System.Int16 mandant, bool uncommittedSnapshot)
		{
			// Every key column becomes an equality clause, so at most one row can match.
			QueryParameterList param = new QueryParameterList();
			param.UncommittedSnapshot = uncommittedSnapshot;
			param.AddClauseParameter(BelIDFieldID, belID);
			param.AddClauseParameter(RechnungBelIDFieldID, rechnungBelID);
			param.AddClauseParameter(ErfassungstypFieldID, erfassungstyp);
			param.AddClauseParameter(MandantFieldID, mandant);
			
			return PJRechnungenItem.Fetch(adapter, param);
		}
		
		/// <summary>
		/// Fetches a PJRechnungenItem from the underlying database using the Data.EntityAdapterBaseBase supplied.
		/// </summary>
		/// <param name="adapter">The Data.EntityAdapterBaseBase instance to delegate the loading of the data to.</param>
		/// <param name="parameters">The Data.QueryParameterList to use when querying the underlying database.</param>
		/// <returns>A PJRechnungenItem instance containing the retrieved business values.</returns>
		/// <remarks>Use this method to create and initialize a new PJRechnungenItem instance based on data fetched from an underlying database.</remarks>
		public static PJRechnungenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Shared entry point for all single-item loads of this type.
			return adapter.Fetch<PJRechnungenItem>(parameters);
		}
		
		
		
		
		/// <summary>
		/// Deletes a PJRechnungenItem from the underlying database using the Data.EntityAdapterBaseBase supplied.
		/// </summary>
		/// <param name="adapter">The Data.EntityAdapterBaseBase instance to delegate the loading of the data to.</param>
		/// <param name="belID">The belID value for the primary key column in the database.</param>
		/// <param name="rechnungBelID">The rechnungBelID value for the primary key column in the database.</param>
		/// <param name="erfassungstyp">The erfassungstyp value for the primary key column in the database.</param>
		/// <param name="mandant">The mandant value for the primary key column in the database.</param>
		/// <returns>True if the instance is deleted successfully.
		/// If the instance is fetched in a transaction, this will return true even if the transaction is then rolled back.</returns>
		/// <remarks>Use this method to delete a PJRechnungenItem item from an underlying database.</remarks>
		public static bool Delete(IEntityAdapter adapter, System.Int32 belID, System.Int32 rechnungBelID, System.Int32 erfassungstyp, System.Int16 mandant)
		{
			// A bare instance carrying only the key is enough. The delete goes by key.
			PJRechnungenItem instance = new PJRechnungenItem( belID, rechnungBelID, erfassungstyp, mandant );
			// Only the success flag is returned. Child tax rows are not removed by this call.
			return adapter.TryDelete(instance).IsSucceeded;
		}
		#endregion
		#region Child Relations
		
		/// <summary>
		/// A temporary reference to obtain the child (Related) entities.
		/// </summary>
		/// <value>Returns a PJRechnungenSteuerSet containing the related child entities.</value>
		/// <remarks>Use this property to access the child Renlarex.OfficeLine.Data.Entities.Main.PJRechnungenSteuer based on the relation returned by GetRelatedPJRechnungenSteuer().</remarks>
		[TypeContained(typeof(PJRechnungenSteuerItem))]
		public PJRechnungenSteuerSet RelatedPJRechnungenSteuer
		{
			// Lazy load. The child set is fetched on first access and then cached in the container
			// under a fixed name.
			get
			{
				// The name string must be the same in GetChild and AddChild, or every access would
				// fetch again.
				PJRechnungenSteuerSet child = (PJRechnungenSteuerSet)Container.GetChild("RelatedPJRechnungenSteuer");
				if(child == null)
				{
					child = GetRelatedPJRechnungenSteuer();
					// The parent link lets the container push this item's key into the children
					// through UpdateConstrainedData.
					child.Parent = this;
					Container.AddChild("RelatedPJRechnungenSteuer", child);
				}
				// Later calls return the cached set even if the database has changed since it was
				// loaded.
				return child;
			}	
		}
		/// <summary>
		/// Gets the child entities related to this instance.
		/// </summary>
		/// <returns>Returns a PJRechnungenSteuerSet containing the related child entities.</returns>
		public PJRechnungenSteuerSet GetRelatedPJRechnungenSteuer()
		{
			// A new item has no saved rows yet, so no query is made and an empty set is returned.
			if (this.State == (EntityDataState.New))
				// The related PJRechnungenSteuer should not be sought in the database.
				// Instead we return an empty collection right away.
				return new PJRechnungenSteuerSet();
			
			// Children are selected by the four parent key columns, read without the uncommitted
			// snapshot.
			return PJRechnungenSteuerSet.Fetch(Adapter, BelID, RechnungBelID, Erfassungstyp, Mandant, false);}
		
		/// <summary>
		/// Keeps each child's foreign key equal to this item's key, so saved children stay attached
		/// after the parent key changes.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// Only tax child rows are handled. Other child types pass through untouched.
			if(childEntity is PJRechnungenSteuerItem)
			{
					((PJRechnungenSteuerItem)childEntity).BelID = this.BelID;

					((PJRechnungenSteuerItem)childEntity).RechnungBelID = this.RechnungBelID;

					((PJRechnungenSteuerItem)childEntity).Erfassungstyp = this.Erfassungstyp;

					((PJRechnungenSteuerItem)childEntity).Mandant = this.Mandant;

			}
		}
		#endregion
		#region Parent Relations
		
		#endregion
	}
}
