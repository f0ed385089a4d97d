/*
 * Loads collections of `MahntexteItem` for a client through an `IEntityAdapter`, and finds a
 * single text by its three-part key within a set already in memory. The fetch overloads call one
 * another in turn: the client-only form, then the one that adds the snapshot flag and the
 * `Mandant` clause, then the adapter call.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class MahntexteSet : EntitySet<MahntexteItem>
	{
		#region Constructors

		public MahntexteSet()
			: base()
		{}

		#endregion

		#region IEntitySet Members

		public override Type EntityType
		{
			get {return typeof(MahntexteItem);}
		}

		#endregion

		#region Additional Fetch

		/// <param name="adapter">IEntityAdapter.</param>
		/// <returns>MahntexteSet.</returns>
		public static MahntexteSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Passes `false` for `uncommittedSnapshot`.
			return Fetch(adapter, mandant, false);
		}

		/// <param name="adapter">IEntityAdapter.</param>
		/// <param name="uncommittedSnapshot">Indicates whether the fetched items should be committed or not.</param>
		/// <returns>MahntexteSet.</returns>
		public static MahntexteSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList {UncommittedSnapshot = uncommittedSnapshot};
			// Filters on the client only, so the set holds the texts for every dunning level and
			// language of that client.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		#endregion

		#region IEntityCollection Members

		/// <param name="adapter">IEntityAdapter.</param>
		/// <param name="parameters">QueryParameterList.</param>
		/// <returns>MahntexteSet.</returns>
		public static MahntexteSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Final step of every set fetch: the adapter runs the query.
			return adapter.Fetch<MahntexteSet>(parameters);
		}

		#endregion

		#region FindItem

		/// <summary>
		/// Matches all three key fields with equality terms through the inherited `FindFirst`. No
		/// adapter is passed, so a text is found only if it is already in this set, for example
		/// after `Fetch(adapter, mandant)`.
		/// </summary>
		public MahntexteItem FindItem(short mahnstufe, string sprache, short mandant)
		{
			var predicate = new PredicatePropertyCollection();
			predicate.AddEquals(MahntexteItem.MahnstufeFieldID, mahnstufe);
			predicate.AddEquals(MahntexteItem.SpracheFieldID, sprache);
			predicate.AddEquals(MahntexteItem.MandantFieldID, mandant);
			return FindFirst(predicate);
		}

		#endregion
	}
}
