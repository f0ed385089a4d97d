/*
 * Loads and searches collections of BuchungstransferPositionenItem rows. The Fetch overloads
 * narrow step by step: the Mandant-only form passes false for uncommittedSnapshot, the
 * three-argument form turns the Mandant into a clause parameter, and the parameter-list form hands
 * everything to the adapter. FindItem then picks one row out of a loaded set by its three key
 * fields.
 */
using System;
using System.ComponentModel.Design.Serialization;
using System.Xml.Serialization;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region EntitySet Definitions
	[Serializable]
	public class BuchungstransferPositionenSet : EntitySet<BuchungstransferPositionenItem>
	{
		public BuchungstransferPositionenSet()
		{
		}

		#region Overridden GetType

		public override Type EntityType => typeof(BuchungstransferPositionenItem);

		#endregion

		#region FetchMethods

		public static BuchungstransferPositionenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static BuchungstransferPositionenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList { UncommittedSnapshot = uncommittedSnapshot };

			// Mandant is the only clause, so every row for that Mandant comes back, across all
			// Stapel and ID values.
			qpl.AddClauseParameter(BuchungstransferPositionenItem.MandantFieldID, mandant);

			return Fetch(adapter, qpl);
		}

		public static BuchungstransferPositionenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<BuchungstransferPositionenSet>(parameters);
		}

		#endregion
		#region Item methods

		/// <summary>
		/// Look up an item in the collection according to its primary key(s)
		/// </summary>
		public BuchungstransferPositionenItem FindItem(int iD, int stapel, short mandant)
		{
			PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();

			// Each key field gets an equality predicate, and FindFirst returns the first item that
			// the base class matches against them.
			predicateProperties.AddEquals(BuchungstransferPositionenItem.IDFieldID, iD);
			predicateProperties.AddEquals(BuchungstransferPositionenItem.StapelFieldID, stapel);
			predicateProperties.AddEquals(BuchungstransferPositionenItem.MandantFieldID, mandant);

			return FindFirst(predicateProperties);
		}


		#endregion

	}
	#endregion
}
