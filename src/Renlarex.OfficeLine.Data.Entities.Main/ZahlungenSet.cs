using System;
using Renlarex.Core.Logging;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region ZahlungenSet
	/// <summary>
	/// <para>Represents an entity collection of the 'Zahlungen' data model.</para>
	/// <para></para>
	/// </summary>
	[Serializable]
	public class ZahlungenSet : EntitySet<ZahlungenItem>
	{
		#region Construction

		/// <summary>
		/// Creates an empty <see cref="ZahlungenSet"/> instance.
		/// </summary>
		public ZahlungenSet()
		{
		}

		#endregion
		#region Entity Set Properties

		/// <summary>
		/// <para>Gets the runtime type of the entities that are contained in the set.</para>
		/// </summary>
		public override Type EntityType {
			// Tells the adapter which item type to build for each row.
			get { return typeof(ZahlungenItem); }
		}

		#endregion
		#region Methods

		/// <summary>
		/// Retrieves a set of zero or more <see cref="ZahlungenItem"/> objects from the data source related to the specified arguments.
		/// </summary>
		public static ZahlungenSet Fetch(
			IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}
		/// <summary>
		/// Retrieves a set of zero or more <see cref="ZahlungenItem"/> objects from the data source related to the specified arguments.
		/// </summary>
		public static ZahlungenSet Fetch(
			IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList qp = new QueryParameterList();
			qp.UncommittedSnapshot = uncommittedSnapshot;

			// The literal must match the 'Mandant' field ID of ZahlungenItem. Otherwise the client
			// filter no longer applies.
			qp.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, qp);
		}

        /// <summary>
        /// Retrieves a set of zero or more <see cref="ZahlungenItem"/> objects from the data source related to the specified arguments.
        /// </summary>
        public static ZahlungenSet Fetch(
			IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ZahlungenSet>(parameters);
		}

		/// <summary>
		/// <para>Gets the first matching <see cref="ZahlungenItem"/> instance of the collection. The 'Tan' and 'Mandant' properties, whichks are marked part of the primary key, must exactly match the specified conditions.</para>
		/// </summary>
		public ZahlungenItem FindItem(
			int tan, short mandant)
		{
			// Searches only the loaded items, not the data source. The key here is just Tan and
			// Mandant.
			PredicatePropertyCollection searchFields = new PredicatePropertyCollection();
				searchFields.AddEquals("Tan", tan);
				searchFields.AddEquals("Mandant", mandant);

			// Only the first match is returned, and later duplicates are ignored.
			return FindFirst(searchFields);
		}

		#endregion

	}
	#endregion

}
