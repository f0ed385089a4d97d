namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Xml.Serialization;
	using System.Runtime;
	using System.Runtime.Serialization.Formatters.Binary;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;
	
	
	/// <summary>
	/// The DublettenNichtPaareItem class is a EntityItem.
	/// </summary>
	[Serializable]
	public class DublettenNichtPaareItem : EntityItem
	{
		#region Fields

		/// <summary>
		/// Identifies Adresse1 column.
		/// </summary>
		public const string Adresse1FieldID = "Adresse1";

		/// <summary>
		/// Identifies Adresse2 column.
		/// </summary>
		public const string Adresse2FieldID = "Adresse2";

		/// <summary>
		/// Identifies Mandant column.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Identifies Probability column.
		/// </summary>
		public const string ProbabilityFieldID = "Probability";

		/// <summary>
		/// Identifies Timestamp column.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Constructors
		
		/// <summary>
		/// Initializes a new instance of the <see cref="DublettenNichtPaareItem"/> class.
		/// </summary>
		public DublettenNichtPaareItem()
		{ 
		}


		/// <summary>
		/// Initializes a new instance of the <see cref="DublettenNichtPaareItem"/> class.		/// </summary>
		/// <param name="adresse1">Adresse1 value of Adresse1 property.</param>
		/// <param name="adresse2">Adresse2 value of Adresse2 property.</param>
		/// <param name="mandant">Mandant value of Mandant property.</param>
		public DublettenNichtPaareItem(int adresse1, int adresse2, short mandant)
		{
			// The pair is ordered: the key (1, 2, m) is a different row from (2, 1, m), and
			// nothing here puts the two addresses into a fixed order.
			Adresse1 = adresse1;
			Adresse2 = adresse2;
			Mandant = mandant;
		}


		/// <summary>
		/// Initializes a new instance of the <see cref="DublettenNichtPaareItem"/> class.
		/// </summary>
		/// <param name="source">The source.</param>
		public DublettenNichtPaareItem(DublettenNichtPaareItem source)
		{
			// Every column is copied from the source, key included, so the copy refers to the same
			// row.
			Clone(source);	
		}
		
		#endregion

		#region Columns

		/// <summary>
		/// Gets or sets the value of the Adresse1.
		/// </summary>
		public int Adresse1
		{
			// Adresse1 is the first address of the pair and part of the key.
			get { return GetInt32(Adresse1FieldID); }
			set { this[Adresse1FieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the Adresse2.
		/// </summary>
		public int Adresse2
		{
			// Adresse2 is the second address of the pair and part of the key.
			get { return GetInt32(Adresse2FieldID); }
			set { this[Adresse2FieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the Mandant.
		/// </summary>
		public short Mandant
		{
			// Mandant limits the pair to one company and is the third key column.
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of the Probability.
		/// </summary>
		public Nullable<short> Probability
		{
			// This returns null when no probability is stored; it is not part of the key.
			get { return GetNullableInt16(ProbabilityFieldID); }
			set { this[ProbabilityFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Probability.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public short ProbabilityValue
		{
			// This reads the same column as Probability but as a plain short.
			get { return GetInt16(ProbabilityFieldID); }
		}
				
		/// <summary>
		/// Gets or sets the value of the Timestamp.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			// The row version is hidden from data binding.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
				
		#endregion
		
		#region EntityItem overrides

		/// <summary>
		/// Gets the type of the items.
		/// </summary>
		public override System.Type EntityType
		{
			// The adapter uses this type to choose the table and the columns.
			get { return typeof(DublettenNichtPaareItem); }
		}


		#endregion

		#region	Helper methods

		/// <summary>
		/// Creates a new instance of <strong>DublettenNichtPaareItem</strong>.
		/// </summary>
		/// <param name="adapter">The EntityAdapter instance to associate the new entity with.</param>
		/// <param name="adresse1">Adresse1 value of Adresse1 property.</param>
		/// <param name="adresse2">Adresse2 value of Adresse2 property.</param>
		/// <param name="mandant">Mandant value of Mandant property.</param>
		/// <returns>A new <strong>DublettenNichtPaareItem</strong> instance.</returns>
		public static DublettenNichtPaareItem Create(IEntityAdapter adapter, int adresse1, int adresse2, short mandant)
		{
			// The item is only built here and tied to the adapter; nothing is saved at this point.
			return new DublettenNichtPaareItem(adresse1, adresse2, mandant) {Adapter = adapter};
		}


		/// <summary>
		/// Fetches a DublettenNichtPaareItem of type <strong>DublettenNichtPaareItem</strong>.
		/// </summary>
		/// <param name="adapter">The EntityAdapter instance to fetch the entity from.</param>
		/// <param name="adresse1">Adresse1 value of Adresse1 property to be used when fetching.</param>
		/// <param name="adresse2">Adresse2 value of Adresse2 property to be used when fetching.</param>
		/// <param name="mandant">Mandant value of Mandant property to be used when fetching.</param>
		/// <returns>A new DublettenNichtPaareItem instance with the content of the first found entity if any; otherwise <strong>null</strong>.</returns>
		public static DublettenNichtPaareItem Fetch(IEntityAdapter adapter, int adresse1, int adresse2, short mandant)
		{
			// The default is a normal read, without the snapshot isolation level.
			return Fetch(adapter, adresse1, adresse2, mandant, false);
		}


		/// <summary>
		/// Fetches a DublettenNichtPaareItem of type <strong>DublettenNichtPaareItem</strong>.
		/// </summary>
		/// <param name="adapter">The EntityAdapter instance to fetch the entity from.</param>
		/// <param name="adresse1">Adresse1 value of Adresse1 property to be used when fetching.</param>
		/// <param name="adresse2">Adresse2 value of Adresse2 property to be used when fetching.</param>
		/// <param name="mandant">Mandant value of Mandant property to be used when fetching.</param>
		/// <param name="uncommittedSnapshot">Indicates if the snapshot isolation level should be used when executing the SQL statement.</param>
		/// <returns>A new DublettenNichtPaareItem instance with the content of the first found entity if any; otherwise <strong>null</strong>.</returns>
		public static DublettenNichtPaareItem Fetch(IEntityAdapter adapter, int adresse1, int adresse2, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameterList = new QueryParameterList();
			queryParameterList.UncommittedSnapshot = uncommittedSnapshot;
			// Each address is matched to its own column, so a pair stored the other way round is
			// not found.
			queryParameterList.AddClauseParameter(DublettenNichtPaareItem.Adresse1FieldID, adresse1);
			queryParameterList.AddClauseParameter(DublettenNichtPaareItem.Adresse2FieldID, adresse2);
			queryParameterList.AddClauseParameter(DublettenNichtPaareItem.MandantFieldID, mandant);
			return Fetch(adapter, queryParameterList);
		}


		/// <summary>
		/// Fetches a DublettenNichtPaareItem with the given type of items.
		/// </summary>
		/// <param name="adapter">The EntityAdapter instance to fetch the entity from.</param>
		/// <param name="parameters">The parameters used when fetching the entity.</param>
		/// <returns>A new DublettenNichtPaareItem instance of type <strong>DublettenNichtPaareItem</strong> with the content of the first found entity if any; otherwise <strong>null</strong>.</returns>
		public static DublettenNichtPaareItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// This returns null when no row matches.
			return adapter.Fetch<DublettenNichtPaareItem>(parameters);
		}


		/// <summary>
		/// Tries to delete the DublettenNichtPaareItem ans its children from the database.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> instance to use when deleting data.</param>
		/// <param name="adresse1">Adresse1 value of Adresse1 property</param>
		/// <param name="adresse2">Adresse2 value of Adresse2 property</param>
		/// <param name="mandant">Mandant value of Mandant property</param>
		/// <returns>True if successful; otherwise false.</returns>
		public static bool Delete(IEntityAdapter adapter, int adresse1, int adresse2, short mandant)
		{
			// An item holding only the key is enough; the addresses must be given in the same
			// order as the stored pair.
			DublettenNichtPaareItem entity = new DublettenNichtPaareItem(adresse1, adresse2, mandant);
			
			// A failure is returned as false instead of being thrown.
			return adapter.TryDelete(entity).IsSucceeded;
		}

		#endregion

		#region Unsupported EntityItem/IEntityItem overrides

			
		/// <summary>
		/// Updates the parent fields of the item using the given parent item.
		/// </summary>
		/// <param name="childEntity">The child entity.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{ 
		}
		#endregion
	}
}
