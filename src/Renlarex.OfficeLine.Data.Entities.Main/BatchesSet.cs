using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <remarks>
	/// <p>Represents a record set of <see cref="BatchesItem">BatchesItem</see> entities.</p>
	/// </remarks>
	[Serializable]
	public class BatchesSet : EntitySet<BatchesItem>
	{
		#region Construction

		/// <summary>
		/// Initializes a new instance of the <strong>BatchesSet</strong> class.
		/// </summary>
		public BatchesSet() : base()
		{
		}
		#endregion // Construction

		#region Public Properties

		/// <summary>
		/// Returns a type that represents entity type of this class.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(BatchesItem); }
		}

		#endregion // Public Properties

		#region Public Methods

		/// <summary>
		/// Fetch all <b>BatchesItem</b> column values from the database.
		/// </summary>
		/// <param name="adapter">Instance of <see cref="IEntityAdapter">IEntityAdapter</see>.</param>
		/// <param name="mandant">Value assigned to the Mandant field.</param>
		/// <returns>Returns an instance of the <b>BatchesSet</b> class.</returns>
		public static BatchesSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// The default read passes uncommittedSnapshot as false.
			return (Fetch(adapter, mandant, false));
		}

		/// <summary>
		/// Fetch all <b>BatchesItem</b> column values from the database.
		/// </summary>
		/// <param name="adapter">Instance of <see cref="IEntityAdapter">IEntityAdapter</see>.</param>
		/// <param name="mandant">Value assigned to the Mandant field.</param>
		/// <param name="uncommittedSnapshot">if set to <c>true</c> [uncommitted snapshot].</param>
		/// <returns>Returns an instance of the <b>BatchesSet</b> class.</returns>
		public static BatchesSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The set is filtered by Mandant even though the item key is ID alone.
			parameters.AddClauseParameter(BatchesItem.MandantFieldID, mandant);
			return (Fetch(adapter, parameters));
		}

		/// <summary>
		/// Fetch all <b>BatchesItem</b> column values from the database.
		/// </summary>
		/// <param name="adapter">Instance of <see cref="IEntityAdapter">IEntityAdapter</see>.</param>
		/// <param name="parameters">Instance of the <see cref="QueryParameterList">QueryParameterList</see> class.</param>
		/// <returns>Returns an instance of the <b>BatchesSet</b> class.</returns>
		public static BatchesSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter builds the whole set from these parameters.
			return (adapter.Fetch<BatchesSet>(parameters));
		}

		/// <summary>
		/// Looks for the <see cref="BatchesItem"/> having the specified primary key field values.
		/// </summary>
		/// <param name="iD">Value assigned to the ID field.</param>
		/// <returns>Returns an instance of the <see cref="BatchesItem"/> class.</returns>
		public BatchesItem FindItem(int iD)
		{
			// Searches only the rows already loaded into this set; returns null when none has this
			// ID.
			return (FindFirst(BatchesItem.IDFieldID, iD));
		}
		#endregion // Public Methods
	} // BatchesSet entity item set definition
} // Renlarex.OfficeLine.Data.Entities.Main namespace
