using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Class: USysDoubletsNumbersItem
	/// <summary>
	/// Represents a row from the 'USysDoubletsNumbers' table as an object.
	///
	/// </summary>
	[Serializable()]
	public class USysDoubletsNumbersItem : EntityItem
	{
		#region Members

		/// <summary>
		/// The column name is lowercase n while the property is N; lookups use the lowercase
		/// string.
		/// </summary>
		public const string nFieldID = "n";
		public const string TimestampFieldID = "Timestamp";
		#endregion // Members


		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <c>USysDoubletsNumbersItem</c> class.
		/// </summary>
		public USysDoubletsNumbersItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <c>USysDoubletsNumbersItem</c> class.
		/// </summary>
		/// <param name="n">A <c>short</c> value that represents the value of the <c>n</c> field.</param>
		public USysDoubletsNumbersItem(short n)
		{
			// N is the only key, a short from -32768 to 32767.
			this.N = n;
		}

		/// <summary>
		/// Initializes a new instance of the <c>USysDoubletsNumbersItem</c> class.
		/// </summary>
		/// <param name="source">A <c>USysDoubletsNumbersItem</c> instance to clone into this object.</param>
		public USysDoubletsNumbersItem(USysDoubletsNumbersItem source) : base()
		{
			this.Clone(source);
		}
		#endregion // Constructors

		#region Public Properties

		/// <summary>
		/// Gets or sets the value of the <c>n</c> field.
		/// </summary>
		/// <value>
		/// A <c>short</c> value that represents the value of the <c>n</c> field.
		/// </value>
		public short N
		{
			get
			{
				// The literal "n" here, in the setter and in Fetch must stay equal to nFieldID;
				// changing one without the others breaks that access.
				return this.GetInt16("n");
			}
			set
			{
				this["n"] = value;
			}
		}

		/// <summary>
		/// Gets or sets the value of the <c>Timestamp</c> field.
		/// </summary>
		/// <value>
		/// A <c>byte[]</c> value that represents the value of the <c>Timestamp</c> field.
		/// </value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				return this.GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}
		#endregion // Public Properties

		#region Public Overrides

		/// <summary>
		/// Provides the data entity type for this entity object.
		/// </summary>
		/// <value>
		/// <c>typeof(USysDoubletsNumbersItem)</c>
		/// </value>
		public override Type EntityType
		{
			get
			{
				return typeof(USysDoubletsNumbersItem);
			}
		}
		#endregion // Public Overrides

		#region Public Methods
		#region Static Methods

		/// <summary>
		/// Creates a new <c>USysDoubletsNumbersItem</c> instance.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="n">A <c>short</c> value that represents the value of the <c>n</c> field to be set.</param>
		/// <returns>A <c>USysDoubletsNumbersItem</c> instance that represents the newly created entity.</returns>
		/// <remarks>Created entities are NOT committed to the database until the <c>Save</c> method is called.</remarks>
		public static USysDoubletsNumbersItem Create(IEntityAdapter adapter, short n)
		{
			return new USysDoubletsNumbersItem(n) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches an existing <c>USysDoubletsNumbersItem</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="n">A <c>short</c> value that represents the value of the <c>n</c> field.</param>
		/// <returns>A <c>USysDoubletsNumbersItem</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		/// <remarks>This method uses the committed database state.</remarks>
		public static USysDoubletsNumbersItem Fetch(IEntityAdapter adapter, short n)
		{
			// Committed state is used by default.
			return Fetch(adapter, n, false);
		}

		/// <summary>
		/// Fetches an existing <c>USysDoubletsNumbersItem</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="n">A <c>short</c> value that represents the value of the <c>n</c> field.</param>
		/// <param name="uncommittedSnapshot">A <c>bool</c> value that indicates whether to use the uncommitted database state.</param>
		/// <returns>A <c>USysDoubletsNumbersItem</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		public static USysDoubletsNumbersItem Fetch(IEntityAdapter adapter, short n, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Uses the literal rather than nFieldID, so both must be renamed together.
			parameters.AddClauseParameter("n", n);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an existing <c>USysDoubletsNumbersItem</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="parameters">A <c>QueryParameterList</c> that represents the query parameters to be used.</param>
		/// <returns>A <c>USysDoubletsNumbersItem</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		public static USysDoubletsNumbersItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysDoubletsNumbersItem>(parameters);
		}

		/// <summary>
		/// Deletes a single <c>USysDoubletsNumbersItem</c> record from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="n">A <c>short</c> value that contains the value for the <c>n</c> field.</param>
		/// <returns><c>true</c> if the <c>USysDoubletsNumbersItem</c> record is deleted successfully; otherwise <c>false</c>.</returns>
		public static Boolean Delete(IEntityAdapter adapter, short n)
		{
			// A key-only item is used for the delete, and success is returned as a bool.
			USysDoubletsNumbersItem entity = new USysDoubletsNumbersItem(n);
			var result = adapter.TryDelete(entity);
			return result.IsSucceeded;
		}
		#endregion // Static Methods
		#endregion // Public Methods

		#region Protected Methods

		/// <summary>
		/// Updates the internal data for the entity that changed.
		/// </summary>
		/// <remarks>
		/// This method is called while updating the entity's state to ensure that the internal data reflects
		/// the actual values of the associated query rules.
		/// </remarks>
		/// <param name="childEntity">An <c>IEntityItem</c> instance that was modified.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion // Protected Methods
	}
	#endregion // Class: USysDoubletsNumbersItem
}
