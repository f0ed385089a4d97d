using System;
using Renlarex.Core.Logging;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region ZahlungenOpSet
	/// <summary>
	/// <para>Represents an entity collection of the 'ZahlungenOP' data model.</para>
	/// <para></para>
	/// </summary>
	[Serializable]
	public class ZahlungenOpSet : EntitySet<ZahlungenOpItem>
	{
		#region Construction

		/// <summary>
		/// Creates an empty <see cref="ZahlungenOpSet"/> instance.
		/// </summary>
		public ZahlungenOpSet()
		{
		}

		#endregion
		#region Entity Set Properties

		/// <summary>
		/// <para>Gets the runtime type of the entities that are contained in the set.</para>
		/// </summary>
		public override Type EntityType {
			// Tells the adapter which item type to build for each row of the set.
			get { return typeof(ZahlungenOpItem); }
		}

		#endregion
		#region Methods

		/// <summary>
		/// Retrieves a set of zero or more <see cref="ZahlungenOpItem"/> objects from the data source related to the specified arguments.
		/// </summary>
		public static ZahlungenOpSet Fetch(
			IEntityAdapter adapter, short mandant)
		{
			// Loads every ZahlungenOP row of the client with a committed read. Only Mandant is
			// filtered.
			return Fetch(adapter, mandant, false);
		}
		/// <summary>
		/// Retrieves a set of zero or more <see cref="ZahlungenOpItem"/> objects from the data source related to the specified arguments.
		/// </summary>
		public static ZahlungenOpSet Fetch(
			IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList qp = new QueryParameterList();
			qp.UncommittedSnapshot = uncommittedSnapshot;

			// The field name is written as a literal, so it must stay equal to
			// ZahlungenOpItem.MandantFieldID. A rename would otherwise stop filtering by client.
			qp.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, qp);
		}

        /// <summary>
        /// Retrieves a set of zero or more <see cref="ZahlungenOpItem"/> objects from the data source related to the specified arguments.
        /// </summary>
        public static ZahlungenOpSet Fetch(
			IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ZahlungenOpSet>(parameters);
		}

		/// <summary>
		/// <para>Gets the first matching <see cref="ZahlungenOpItem"/> instance of the collection. The 'Tan', 'KtoKo', 'OpNr' and 'Mandant' properties, whichks are marked part of the primary key, must exactly match the specified conditions.</para>
		/// </summary>
		public ZahlungenOpItem FindItem(
			int tan, string ktoKo, string opNr, short mandant)
		{
			// Searches only the items already loaded into this set and never queries the data
			// source. All four key parts must match exactly.
			PredicatePropertyCollection searchFields = new PredicatePropertyCollection();
				searchFields.AddEquals("Tan", tan);
				searchFields.AddEquals("KtoKo", ktoKo);
				searchFields.AddEquals("OpNr", opNr);
				searchFields.AddEquals("Mandant", mandant);

			// Returns only the first match, so duplicate keys in the loaded set are not detected.
			return FindFirst(searchFields);
		}

		#endregion

	}
	#endregion

}
