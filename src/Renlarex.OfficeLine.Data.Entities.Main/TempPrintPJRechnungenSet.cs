using System;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Provides access to a set of <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPJRechnungenItem">TempPrintPJRechnungenItem</see> entity values in the <see cref="Renlarex.OfficeLine.Data.Entities.Main">Renlarex.OfficeLine.Data.Entities.Main</see> database.
	/// </summary>
	[Serializable]
	public class TempPrintPJRechnungenSet : EntitySet<TempPrintPJRechnungenItem>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPJRechnungenSet">TempPrintPJRechnungenSet</see> class.
		/// </summary>
		public TempPrintPJRechnungenSet()
		{
		}

		/// <summary>
		/// Gets the entity item data type.
		/// </summary>
		public override Type EntityType { 
			// Tells the base set which item type it holds, so it must stay in step with the
			// generic argument.
			get { return typeof(TempPrintPJRechnungenItem); }
		}
		#region Methods, Fetch, FindItem
		/// <summary>
		/// Fetches a new <see cref="TempPrintPJRechnungenSet"/>.
		/// </summary>
		/// <param name="adapter">A <see cref="IEntityAdapter"/> value.</param>
		public static TempPrintPJRechnungenSet Fetch(IEntityAdapter adapter)
		{
			// Fetches every row of the table, with no filter, and without snapshot isolation.
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Fetches a new <see cref="TempPrintPJRechnungenSet"/>.
		/// </summary>
		/// <param name="adapter">A <see cref="IEntityAdapter"/> value.</param>
		/// <param name="uncommittedSnapshot">Specified whether the data is fetched using a snapshot isolation level. Defaults to <b>false</b>.</param>
		public static TempPrintPJRechnungenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			// No clause parameters are added, so the whole table is read; only the isolation flag
			// is set.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetch <see cref="TempPrintPJRechnungenSet"/> by using the specified set of parameters.
		/// </summary>
		/// <param name="adapter">a <see cref="Renlarex.OfficeLine.Data.IEntityAdapter">IEntityAdapter</see> instance.</param>
		/// <param name="parameters">A <see cref="QueryParameterList"/> value.</param>
		public static TempPrintPJRechnungenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Callers can pass their own clause parameters to narrow the rows loaded into the set.
			return adapter.Fetch<TempPrintPJRechnungenSet>(parameters);
		}

		/// <summary>
		/// Tries resolving <see cref="TempPrintPJRechnungenItem"/> by its keys.
		/// </summary>
		/// <param name="connID">A <see cref="System.Int32"/> value.</param><param name="iD">A <see cref="System.Int16"/> value.</param><param name="infodruckId">A <see cref="System.Int32"/> value.</param><param name="infodruckDatum">A <see cref="System.DateTime"/> value.</param>
		public TempPrintPJRechnungenItem FindItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// The search runs only over items already loaded into this set; it does not query the
			// database.
			PredicatePropertyCollection keys = new PredicatePropertyCollection();
			// The key names are literal strings here and must stay equal to the FieldID constants
			// of TempPrintPJRechnungenItem.
			keys.AddEquals("ConnID", connID);
			keys.AddEquals("ID", iD);
			keys.AddEquals("InfodruckId", infodruckId);
			keys.AddEquals("InfodruckDatum", infodruckDatum);
			// FindFirst returns only the first match, so duplicate keys in the set are not
			// reported.
			return FindFirst(keys);
		}
		#endregion
	}
}
