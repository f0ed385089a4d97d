/*
 * Loads collections of `LohnartenItem` for a client through an `IEntityAdapter`, and finds one
 * item by its two-part key within a set that is already loaded. The fetch overloads call one
 * another in turn: the short form passes `uncommittedSnapshot` = `false`, the middle form adds the
 * `Mandant` clause, and the general form calls the adapter.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class LohnartenSet : EntitySet<LohnartenItem>
	{
		#region Constructors

		public LohnartenSet()
			: base()
		{}

		#endregion

		#region IEntitySet Members

		public override Type EntityType
		{
			get {return typeof(LohnartenItem);}
		}

		#endregion

		#region Additional Fetch

		/// <param name="adapter">IEntityAdapter.</param>
		/// <returns>LohnartenSet.</returns>
		public static LohnartenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Passes `false` for `uncommittedSnapshot`, so the read is committed.
			return Fetch(adapter, mandant, false);
		}

		/// <param name="adapter">IEntityAdapter.</param>
		/// <param name="uncommittedSnapshot">Indicates whether the fetched items should be committed or not.</param>
		/// <returns>LohnartenSet.</returns>
		public static LohnartenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList {UncommittedSnapshot = uncommittedSnapshot};
			// The literal "Mandant" equals `LohnartenItem.MandantFieldID`; the result holds every
			// wage type of the client.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		#endregion

		#region IEntityCollection Members

		/// <param name="adapter">IEntityAdapter.</param>
		/// <param name="parameters">QueryParameterList.</param>
		/// <returns>LohnartenSet.</returns>
		public static LohnartenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All set fetches end in this adapter call.
			return adapter.Fetch<LohnartenSet>(parameters);
		}

		#endregion

		#region FindItem

		/// <summary>
		/// Builds an equality predicate on both key fields and hands it to the inherited
		/// `FindFirst`. No adapter is involved, so only items already in this set can match, for
		/// example ones loaded by `Fetch(adapter, mandant)`.
		/// </summary>
		public LohnartenItem FindItem(string lohnartennummer, short mandant)
		{
			var predicate = new PredicatePropertyCollection();
			predicate.AddEquals(LohnartenItem.LohnartennummerFieldID, lohnartennummer);
			predicate.AddEquals(LohnartenItem.MandantFieldID, mandant);
			return FindFirst(predicate);
		}

		#endregion
	}
}
