using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>Value collection containing LogbuchDetailsItem objects.</summary>
	[Serializable()]
	public class LogbuchDetailsSet : EntitySet<LogbuchDetailsItem>
	{
		/// <summary>The type for this item as referenced in the data dictionary directory.</summary>
		/// <returns>Returns the type instance.</returns>
		public override Type EntityType
		{
			// This must match the item's EntityType so that the set and the item describe the same
			// entity.
			get { return typeof(LogbuchDetailsItem); }
		}

		/// <summary>An easy fetch, filling the collection with all items of the specified mandant.</summary>
		/// <param name="adapter">Is the data access adapter.</param>
		/// <param name="mandant">Contains the mandant.</param>
		/// <returns>Returns a new and filled collection instance.</returns>
        public static LogbuchDetailsSet Fetch(IEntityAdapter adapter, short mandant)
		{
            // Without a snapshot flag, a set fetch never sees rows that are not yet committed.
            return Fetch(adapter,mandant, false);
		}

		/// <summary>An easy fetch, filling the collection with all items of the specified mandant.</summary>
		/// <param name="adapter">Is the data access adapter.</param>
		/// <param name="mandant">Contains the mandant.</param>
		/// <param name="uncommittedSnapshot">Indicates whether a transaction visible snapshot shall be considered.</param>
		/// <returns>Returns a new and filled collection instance.</returns>
		public static LogbuchDetailsSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The filter is on the client only, so every field-change row of every log entry of
			// that client is loaded.
			parameters.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, parameters);
		}

		/// <summary>Is a profiled interface to the data access provider.</summary>
		/// <param name="adapter">Is the data access adapter.</param>
		/// <param name="parameters">Contains the predicate fields.</param>
		/// <returns>Returns a new and filled collection instance.</returns>
		public static LogbuchDetailsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Set fetches go through the same adapter path as single items.
			return adapter.Fetch<LogbuchDetailsSet>(parameters);
		}

		/// <summary>Detect items containing the specified values.</summary>
		/// <param name="iD">Contains the primary key.</param>
		/// <param name="mandant">Contains the primary key.</param>
		/// <param name="feld">Contains the primary key.</param>
		/// <returns>Returns an instance identified by the specified keys, otherwise null.</returns>
        public LogbuchDetailsItem FindItem(int iD, short mandant, string feld)
		{
			// This searches only the items already loaded in this set; it sends no query to the
			// database.
			PredicatePropertyCollection properties = new PredicatePropertyCollection();

			properties.AddEquals("ID", iD);
			properties.AddEquals("Mandant", mandant);
			properties.AddEquals("Feld", feld);

			// FindFirst returns the first match; the "as" cast gives null when nothing matches.
			return base.FindFirst(properties);
		}
	}
}
