/*
 * Loads collections of `MandantenBenutzerItem` for a client through an `IEntityAdapter`, and looks
 * up one entry by its four-part key (`Eigenschaft`, `UserName`, `Mandant`, `PartnerId`) within a
 * loaded set. The client-only fetch passes `uncommittedSnapshot` = `false` to the overload that
 * builds a `Mandant` clause, which then passes the parameters on to the adapter.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class MandantenBenutzerSet : EntitySet<MandantenBenutzerItem>
	{
		#region Constructors

		public MandantenBenutzerSet()
			: base()
		{}

		#endregion

		#region IEntitySet Members

		public override Type EntityType
		{
			get {return typeof(MandantenBenutzerItem);}
		}

		#endregion

		#region Additional Fetch

		/// <param name="adapter">IEntityAdapter.</param>
		/// <returns>MandantenBenutzerSet.</returns>
		public static MandantenBenutzerSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Reads committed data by passing `false`.
			return Fetch(adapter, mandant, false);
		}

		/// <param name="adapter">IEntityAdapter.</param>
		/// <param name="uncommittedSnapshot">Indicates whether the fetched items should be committed or not.</param>
		/// <returns>MandantenBenutzerSet.</returns>
		public static MandantenBenutzerSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList {UncommittedSnapshot = uncommittedSnapshot};
			// Only the client is filtered, so the result mixes every user, property and partner of
			// that client; `FindItem` can then pick single entries out of it.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		#endregion

		#region IEntityCollection Members

		/// <param name="adapter">IEntityAdapter.</param>
		/// <param name="parameters">QueryParameterList.</param>
		/// <returns>MandantenBenutzerSet.</returns>
		public static MandantenBenutzerSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter runs the query and fills the typed set.
			return adapter.Fetch<MandantenBenutzerSet>(parameters);
		}

		#endregion

		#region FindItem

		/// <summary>
		/// All four key parts must match with equality terms through the inherited `FindFirst`. For
		/// example, the same property and user under another `PartnerId` does not match.
		/// </summary>
		public MandantenBenutzerItem FindItem(int eigenschaft, string userName, short mandant, string partnerId)
		{
			var predicate = new PredicatePropertyCollection();
			predicate.AddEquals(MandantenBenutzerItem.EigenschaftFieldID, eigenschaft);
			predicate.AddEquals(MandantenBenutzerItem.UserNameFieldID, userName);
			predicate.AddEquals(MandantenBenutzerItem.MandantFieldID, mandant);
			predicate.AddEquals(MandantenBenutzerItem.PartnerIdFieldID, partnerId);
			// No adapter is involved, so only entries already held by this set are searched.
			return FindFirst(predicate);
		}

		#endregion
	}
}
