/*
 * Holds a typed collection of KostenjournalBGItem records loaded through an IEntityAdapter. The
 * Mandant-based Fetch overloads build a QueryParameterList and pass it to the overload that calls
 * adapter.Fetch<KostenjournalBGSet>. FindItem looks up an item by ID among the items already in
 * the set.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class KostenjournalBGSet : Renlarex.OfficeLine.Data.EntitySet<KostenjournalBGItem>
	{
		public KostenjournalBGSet()
			: base()
		{
		}


		#region Override

		public override Type EntityType
		{
			get { return typeof(KostenjournalBGItem); }
		}

		/// <summary>
		/// Loads by Mandant with uncommittedSnapshot set to false.
		/// </summary>
		public static KostenjournalBGSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// The Mandant clause uses the item's MandantFieldID key, so it targets the same field name
		/// that the item's Mandant property reads.
		/// </summary>
		public static KostenjournalBGSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(KostenjournalBGItem.MandantFieldID, mandant);

			return Fetch(adapter, parameters);
		}

		public static KostenjournalBGSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<KostenjournalBGSet>(parameters);
		}

		#endregion

		#region Find

		/// <summary>
		/// Searches only the loaded items on the ID field. FindFirst returns the first match.
		/// </summary>
		public KostenjournalBGItem FindItem(System.Int32 iD)
		{
			return FindFirst(KostenjournalBGItem.IDFieldID, iD);
		}


		#endregion

	}
}
