using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Class: USysDoubletsFieldsItem
	/// <summary>
	/// Represents a row from the 'USysDoubletsFields' table as an object.
	///
	/// </summary>
	[Serializable()]
	public class USysDoubletsFieldsItem : EntityItem
	{
		#region Members

		/// <summary>
		/// Source alone is the key; Destination is optional data.
		/// </summary>
		public const string SourceFieldID = "Source";
		public const string DestinationFieldID = "Destination";
		public const string TimestampFieldID = "Timestamp";
		#endregion // Members


		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <c>USysDoubletsFieldsItem</c> class.
		/// </summary>
		public USysDoubletsFieldsItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <c>USysDoubletsFieldsItem</c> class.
		/// </summary>
		/// <param name="source">A <c>string</c> value that represents the value of the <c>Source</c> field.</param>
		public USysDoubletsFieldsItem(string source)
		{
			// Setting Source is enough to identify the row for Fetch and Delete.
			this.Source = source;
		}

		/// <summary>
		/// Initializes a new instance of the <c>USysDoubletsFieldsItem</c> class.
		/// </summary>
		/// <param name="source">A <c>USysDoubletsFieldsItem</c> instance to clone into this object.</param>
		public USysDoubletsFieldsItem(USysDoubletsFieldsItem source) : base()
		{
			this.Clone(source);
		}
		#endregion // Constructors

		#region Public Properties

		/// <summary>
		/// Gets or sets the value of the <c>Source</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>Source</c> field.
		/// </value>
		public string Source
		{
			get
			{
				// Source is the key and is read with GetString, while Destination below uses the
				// nullable getter.
				return this.GetString(SourceFieldID);
			}
			set
			{
				this[SourceFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the value of the <c>Destination</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>Destination</c> field.
		/// </value>
		public string Destination
		{
			get
			{
				return this.GetNullableString(DestinationFieldID);
			}
			set
			{
				this[DestinationFieldID] = value;
			}
		}

		/// <summary>
		/// Gets an internal data representation of the the value of the <c>Destination</c> field.
		/// </summary>
		/// <value>
		/// A <c>string</c> value that represents the value of the <c>Destination</c> field.
		/// </value>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string DestinationValue
		{
			get
			{
				return this.GetString(DestinationFieldID);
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
		/// <c>typeof(USysDoubletsFieldsItem)</c>
		/// </value>
		public override Type EntityType
		{
			get
			{
				return typeof(USysDoubletsFieldsItem);
			}
		}
		#endregion // Public Overrides

		#region Public Methods
		#region Static Methods

		/// <summary>
		/// Creates a new <c>USysDoubletsFieldsItem</c> instance.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="source">A <c>string</c> value that represents the value of the <c>Source</c> field to be set.</param>
		/// <returns>A <c>USysDoubletsFieldsItem</c> instance that represents the newly created entity.</returns>
		/// <remarks>Created entities are NOT committed to the database until the <c>Save</c> method is called.</remarks>
		public static USysDoubletsFieldsItem Create(IEntityAdapter adapter, string source)
		{
			return new USysDoubletsFieldsItem(source) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches an existing <c>USysDoubletsFieldsItem</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="source">A <c>string</c> value that represents the value of the <c>Source</c> field.</param>
		/// <returns>A <c>USysDoubletsFieldsItem</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		/// <remarks>This method uses the committed database state.</remarks>
		public static USysDoubletsFieldsItem Fetch(IEntityAdapter adapter, string source)
		{
			// Committed state is used by default.
			return Fetch(adapter, source, false);
		}

		/// <summary>
		/// Fetches an existing <c>USysDoubletsFieldsItem</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="source">A <c>string</c> value that represents the value of the <c>Source</c> field.</param>
		/// <param name="uncommittedSnapshot">A <c>bool</c> value that indicates whether to use the uncommitted database state.</param>
		/// <returns>A <c>USysDoubletsFieldsItem</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		public static USysDoubletsFieldsItem Fetch(IEntityAdapter adapter, string source, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// One clause parameter, because Source is the only key column.
			parameters.AddClauseParameter(USysDoubletsFieldsItem.SourceFieldID, source);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an existing <c>USysDoubletsFieldsItem</c> instance from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="parameters">A <c>QueryParameterList</c> that represents the query parameters to be used.</param>
		/// <returns>A <c>USysDoubletsFieldsItem</c> instance that represents the fetched entity, or <c>null</c> if the entity could not be found.</returns>
		public static USysDoubletsFieldsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysDoubletsFieldsItem>(parameters);
		}

		/// <summary>
		/// Deletes a single <c>USysDoubletsFieldsItem</c> record from the database according to the specified criteria.
		/// </summary>
		/// <param name="adapter">An instance of an <c>IEntityAdapter</c> used to interact with the entity.</param>
		/// <param name="source">A <c>string</c> value that contains the value for the <c>Source</c> field.</param>
		/// <returns><c>true</c> if the <c>USysDoubletsFieldsItem</c> record is deleted successfully; otherwise <c>false</c>.</returns>
		public static Boolean Delete(IEntityAdapter adapter, string source)
		{
			// Only Source is set on this item; the delete succeeds or fails by that one key.
			USysDoubletsFieldsItem entity = new USysDoubletsFieldsItem(source);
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
	#endregion // Class: USysDoubletsFieldsItem
}
