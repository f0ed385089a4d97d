/*
 * Holds a typed collection of KostenjournalItem records loaded through an IEntityAdapter. The
 * Mandant-based Fetch overloads build a QueryParameterList and pass it to the overload that calls
 * adapter.Fetch<KostenjournalSet>. FindItem looks up an item by ID among the items already in the
 * set, without a new query.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class KostenjournalSet : Renlarex.OfficeLine.Data.EntitySet<KostenjournalItem>
	{
		public KostenjournalSet()
			: base()
		{
		}


		#region Override

		public override Type EntityType
		{
			get { return typeof(KostenjournalItem); }
		}

		/// <summary>
		/// Loads by Mandant with uncommittedSnapshot set to false.
		/// </summary>
		public static KostenjournalSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// A single Mandant clause, keyed by KostenjournalItem.MandantFieldID, plus the caller's
		/// snapshot flag.
		/// </summary>
		public static KostenjournalSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(KostenjournalItem.MandantFieldID, mandant);

			return Fetch(adapter, parameters);
		}

		public static KostenjournalSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<KostenjournalSet>(parameters);
		}

		#endregion

		#region Find

		/// <summary>
		/// Looks up the ID field among the loaded items only. FindFirst returns the first match.
		/// </summary>
		public KostenjournalItem FindItem(System.Int32 iD)
		{
			return FindFirst(KostenjournalItem.IDFieldID, iD);
		}


		#endregion

	}
}
