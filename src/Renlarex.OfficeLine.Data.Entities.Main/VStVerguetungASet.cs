using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.Core.ComponentModel;
using Renlarex.Core.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a set of <see cref="VStVerguetungAItem"/> entity items.
	/// </summary>
	[Serializable()]
	public class VStVerguetungASet : EntitySet<VStVerguetungAItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the entity item set <see cref="VStVerguetungASet"/> class.
		/// </summary>
		public VStVerguetungASet()
			: base()
		{
		}

		#endregion
		#region Specialised Methods

		/// <summary>
		/// Gets the type of the EntityItem contained by derived classes.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(VStVerguetungAItem); }
		}

		/// <summary>
		/// Loads items from the corresponding database, using the specified parameters.
		/// </summary>
		/// <param name="adapter">The database adapter that provides access to the data store.</param>
		/// <param name="mandant">Used to search the dependent field @Mandant.</param>
		public static VStVerguetungASet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Loads items from the corresponding database, using the specified parameters.
		/// </summary>
		/// <param name="adapter">The database adapter that provides access to the data store.</param>
		/// <param name="mandant">Used to search the dependent field @Mandant.</param>
		/// <param name="uncommittedSnapshot">Specifies whether the SELECT query should apply the READUNCOMMITTED hint to allow dirty reads.</param>
		public static VStVerguetungASet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList fetchParameters = new QueryParameterList();
			fetchParameters.UncommittedSnapshot = uncommittedSnapshot;

			// Filters only by Mandant, so every package of that Mandant is loaded at once; the
			// literal must stay equal to the item's MandantFieldID.
			fetchParameters.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, (QueryParameterList)fetchParameters);
		}

		/// <summary>
		/// Loads items from the corresponding database, using the specified parameters.
		/// </summary>
		/// <param name="adapter">The database adapter that provides access to the data store.</param>
		/// <param name="parameters">Specifies the selection parameters to get the entity item from the data store.</param>
		public static VStVerguetungASet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All Fetch overloads end here, so a QueryParameterList built by the caller can apply
			// filters beyond Mandant.
			return adapter.Fetch<VStVerguetungASet>(parameters);
		}

		/// <summary>
		/// Finds the first entity item of this entity set that matches the specified key field values.
		/// </summary>
		/// <param name="paketNr">The value which must match database field @PaketNr.</param>
		/// <param name="mandant">The value which must match database field @Mandant.</param>
		public VStVerguetungAItem FindItem(int paketNr, short mandant)
		{
			PredicatePropertyCollection filter = new PredicatePropertyCollection();
			// Searches only the items already loaded in this set, not the database; null-like
			// results mean no loaded item matched.
			filter.AddEquals("PaketNr", paketNr);
			filter.AddEquals("Mandant", mandant);

			// Returns the first match; the two key fields are expected to identify at most one
			// loaded item.
			return FindFirst(filter);
		}
		#endregion Specialised Methods
	}
}
