using System;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Data set with a collection of <see cref="TempPpsProjektRueckmeldungenItem"/> objects.
	/// </summary>
	[Serializable]
	public class TempPpsProjektRueckmeldungenSet : EntitySet<TempPpsProjektRueckmeldungenItem>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsProjektRueckmeldungenSet"/> class.
		/// </summary>
		///
		public TempPpsProjektRueckmeldungenSet() : base()
		{
		}
		///<summary>
		/// Gets the Type type.
		/// </summary>
		public override Type EntityType { get {return typeof(TempPpsProjektRueckmeldungenItem);}}
		///<summary>
		/// Static constructor method. Loads a <see cref="TempPpsProjektRueckmeldungenSet"/> collection with all data items in the data storage.
		///</summary>
		///<param name="adapter">The <see cref="IEntityAdapter"/> object of the data basis.</param>
		///<param name="mandant">The value to be compared with the value of the data item in the Mandant column.</param>
		public static TempPpsProjektRueckmeldungenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// There is no overload without mandant, so loading this set always narrows it to one
			// Mandant.
			return Fetch(adapter, mandant, false);
		}
		///<summary>
		/// Static constructor method. Loads a <see cref="TempPpsProjektRueckmeldungenSet"/> collection with all data items in the data storage.
		///</summary>
		///<param name="adapter">The <see cref="IEntityAdapter"/> object of the data basis.</param>
		///<param name="mandant">The value to be compared with the value of the data item in the Mandant column.</param>
		///<param name="uncommittedSnapshot">A bool value describing whether the snapshot mode of the data query is &quot;uncommitted&quot;.</param>
		public static TempPpsProjektRueckmeldungenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// This filter is the only clause; the rows for every ConnId of that Mandant are loaded
			// together.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
		///<summary>
		/// Static constructor method. Loads a new <see cref="TempPpsProjektRueckmeldungenSet"/> collection with data items in the data storage.
		///</summary>
		///<param name="adapter">The <see cref="IEntityAdapter"/> object of the data basis.</param>
		///<param name="parameters">The <see cref="QueryParameterList"/> object containing the parameters for the data query.</param>
		public static TempPpsProjektRueckmeldungenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// This is where both mandant overloads end up.
			return adapter.Fetch<TempPpsProjektRueckmeldungenSet>(parameters);
		}
		/// <summary>
		/// Returns an Item from a <see cref="TempPpsProjektRueckmeldungenSet"/> selected by its key.
		/// </summary>
		/// <param name="connId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="mandant"> An Int16 identifying the Primary Key column .</param>
		/// <param name="hauptBelId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="belId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="belPosId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="typ"> An Int16 identifying the Primary Key column .</param>
		/// <param name="ressourcenummer"> A String identifying the Primary Key column .</param>
		/// <returns>An item of type <see cref="TempPpsProjektRueckmeldungenItem"/> meeting the search parameters or null if the item was not found.</returns>
		/// <example>
		/// <code>
		///		var adapter = DataAdapter.Current.AcquireEntityAdapter();
		///		var items = TempPpsProjektRueckmeldungenSet.Fetch(adapter, /*...*/);
		///		TempPpsProjektRueckmeldungenItem item = items.FindItem(/*...,...,...,...,...,...,...*/);
		///		if (item != null)
		///		{
		///			// ...
		///		}
		/// </code>
		/// </example>
		public TempPpsProjektRueckmeldungenItem FindItem(int connId, short mandant, int hauptBelId, int belId, int belPosId, short typ, string ressourcenummer)
		{
			// The search runs in memory over the rows already fetched, which all share the Mandant
			// given at fetch time.
			var properties = new PredicatePropertyCollection();
			properties.AddEquals("ConnId", connId);
			// If mandant differs from the value used at fetch time, no loaded row can match and
			// the result is null.
			properties.AddEquals("Mandant", mandant);
			properties.AddEquals("HauptBelId", hauptBelId);
			properties.AddEquals("BelId", belId);
			properties.AddEquals("BelPosId", belPosId);
			properties.AddEquals("Typ", typ);
			properties.AddEquals("Ressourcenummer", ressourcenummer);
			// The first match is returned, or null if none is found.
			return FindFirst(properties);
		}
	}
}
