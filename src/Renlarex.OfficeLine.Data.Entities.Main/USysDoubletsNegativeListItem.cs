using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Class: USysDoubletsNegativeListItem
	/// <summary>
	/// Represents a row from the 'USysDoubletsNegativeList' table as an object.
	///
	/// </summary>
	[Serializable()]
	public class USysDoubletsNegativeListItem : EntityItem
	{
		#region Members

		/// <summary>
		/// ID is a short, so key values must fit between -32768 and 32767.
		/// </summary>
		public const string IDFieldID = "ID";
		public const string StringFieldID = "String";
		public const string TimestampFieldID = "Timestamp";
		#endregion // Members


		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <c>USysDoubletsNegativeListItem</c> class.
		/// </summary>
		public USysDoubletsNegativeListItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <c>USysDoubletsNegativeListItem</c> class.
		/// </summary>
		/// <param name="iD">A <c>short</c> value that represents the value of the <c>ID</c> field.</param>
		public USysDoubletsNegativeListItem(short iD)
		{
			// ID alone identifies the row for Fetch and Delete.
			this.ID = iD;
		}

		/// <summary>
		/// Initializes a new instance of the <c>USysDoubletsNegativeListItem</c> class.
		/// </summary>
		/// <param name="source">A <c>USysDoubletsNegativeListItem</c> instance to clone into this object.</param>
		public USysDoubletsNegativeListItem(USysDoubletsNegativeListItem source) : base()
		{
			this.Clone(source);
		}
		#endregion // Constructors

		#region Public Properties

		/// <summary>
		/// Gets or sets the value of the <c>ID</c> field.
		/// </summary>
		/// <value>
		/// A <c>short</c> value that represents the value of the <c>ID</c> field.
		/// </value>
		public short ID
		{
			get
			{
				// Read through GetInt16 so the type agrees with the short property.
				return this.GetInt16(IDFieldID);
			}
			set
			{
				this[IDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the value of the <c>String</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>String</c> field.
		/// </value>
		public string String
		{
			get
			{
				// The property is named String, so inside this class the bare name String refers
				// to the property; use System.String to name the type.
				return this.GetNullableString(StringFieldID);
			}
			set
			{
				this[StringFieldID] = value;
			}
		}

		/// <summary>
		/// Gets an internal data representation of the the value of the <c>String</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>String</c> field.
		/// </value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string StringValue
		{
			get
			{
				return this.GetString(StringFieldID);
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
		/// <c>typeof(USysDoubletsNegativeListItem)</c>
		/// </value>
		public override Type EntityType
		{
			get
			{
				return typeof(USysDoubletsNegativeListItem);
			}
		}
		#endregion // Public Overrides

		#region Public Methods
		#region Static Methods

		/// <summary>
		/// Creates a new <c>USysDoubletsNegativeListItem</c> instance.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="iD">A <c>short</c> value that represents the value of the <c>ID</c> field to be set.</param>
		/// <returns>A <c>USysDoubletsNegativeListItem</c> instance that represents the newly created entity.</returns>
		/// <remarks>Created entities are NOT committed to the database until the <c>Save</c> method is called.</remarks>
		public static USysDoubletsNegativeListItem Create(IEntityAdapter adapter, short iD)
		{
			return new USysDoubletsNegativeListItem(iD) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches an existing <c>USysDoubletsNegativeListItem</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="iD">A <c>short</c> value that represents the value of the <c>ID</c> field.</param>
		/// <returns>A <c>USysDoubletsNegativeListItem</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		/// <remarks>This method uses the committed database state.</remarks>
		public static USysDoubletsNegativeListItem Fetch(IEntityAdapter adapter, short iD)
		{
			// Committed state is used by default.
			return Fetch(adapter, iD, false);
		}

		/// <summary>
		/// Fetches an existing <c>USysDoubletsNegativeListItem</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="iD">A <c>short</c> value that represents the value of the <c>ID</c> field.</param>
		/// <param name="uncommittedSnapshot">A <c>bool</c> value that indicates whether to use the uncommitted database state.</param>
		/// <returns>A <c>USysDoubletsNegativeListItem</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		public static USysDoubletsNegativeListItem Fetch(IEntityAdapter adapter, short iD, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// iD is passed as a short; the clause uses the same IDFieldID constant that the getter
			// reads.
			parameters.AddClauseParameter(USysDoubletsNegativeListItem.IDFieldID, iD);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an existing <c>USysDoubletsNegativeListItem</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="parameters">A <c>QueryParameterList</c> that represents the query parameters to be used.</param>
		/// <returns>A <c>USysDoubletsNegativeListItem</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		public static USysDoubletsNegativeListItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysDoubletsNegativeListItem>(parameters);
		}

		/// <summary>
		/// Deletes a single <c>USysDoubletsNegativeListItem</c> record from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="iD">A <c>short</c> value that contains the value for the <c>ID</c> field.</param>
		/// <returns><c>true</c> if the <c>USysDoubletsNegativeListItem</c> record is deleted successfully; otherwise <c>false</c>.</returns>
		public static Boolean Delete(IEntityAdapter adapter, short iD)
		{
			// Only the key is set, and the result comes back as a bool.
			USysDoubletsNegativeListItem entity = new USysDoubletsNegativeListItem(iD);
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
	#endregion // Class: USysDoubletsNegativeListItem
}
