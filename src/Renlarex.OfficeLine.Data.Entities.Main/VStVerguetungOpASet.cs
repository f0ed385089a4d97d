using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.Core.ComponentModel;
using Renlarex.Core.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a set of <see cref="VStVerguetungOpAItem"/> entity items.
	/// </summary>
	[Serializable()]
	public class VStVerguetungOpASet : EntitySet<VStVerguetungOpAItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the entity item set <see cref="VStVerguetungOpASet"/> class.
		/// </summary>
		public VStVerguetungOpASet()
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
			get { return typeof(VStVerguetungOpAItem); }
		}

		/// <summary>
		/// Loads items from the corresponding database, using the specified parameters.
		/// </summary>
		/// <param name="adapter">The database adapter that provides access to the data store.</param>
		/// <param name="mandant">Used to search the dependent field @Mandant.</param>
		public static VStVerguetungOpASet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Loads items from the corresponding database, using the specified parameters.
		/// </summary>
		/// <param name="adapter">The database adapter that provides access to the data store.</param>
		/// <param name="mandant">Used to search the dependent field @Mandant.</param>
		/// <param name="uncommittedSnapshot">Specifies whether the SELECT query should apply the READUNCOMMITTED hint to allow dirty reads.</param>
		public static VStVerguetungOpASet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList fetchParameters = new QueryParameterList();
			fetchParameters.UncommittedSnapshot = uncommittedSnapshot;

			// Loads every line of the Mandant across all packages; to load one package, pass a
			// QueryParameterList that also filters on PaketNr.
			fetchParameters.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, (QueryParameterList)fetchParameters);
		}

		/// <summary>
		/// Loads items from the corresponding database, using the specified parameters.
		/// </summary>
		/// <param name="adapter">The database adapter that provides access to the data store.</param>
		/// <param name="parameters">Specifies the selection parameters to get the entity item from the data store.</param>
		public static VStVerguetungOpASet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All set Fetch overloads end here, so custom filters passed in are applied unchanged.
			return adapter.Fetch<VStVerguetungOpASet>(parameters);
		}

		/// <summary>
		/// Finds the first entity item of this entity set that matches the specified key field values.
		/// </summary>
		/// <param name="seqNr">The value which must match database field @SeqNr.</param>
		/// <param name="paketNr">The value which must match database field @PaketNr.</param>
		/// <param name="mandant">The value which must match database field @Mandant.</param>
		public VStVerguetungOpAItem FindItem(int seqNr, int paketNr, short mandant)
		{
			PredicatePropertyCollection filter = new PredicatePropertyCollection();
			// Searches only the lines already loaded in this set, not the database.
			filter.AddEquals("SeqNr", seqNr);
			filter.AddEquals("PaketNr", paketNr);
			filter.AddEquals("Mandant", mandant);

			// Returns the first loaded line with all three key values; lines differing in any one
			// of them are not matched.
			return FindFirst(filter);
		}
		#endregion Specialised Methods
	}
}
