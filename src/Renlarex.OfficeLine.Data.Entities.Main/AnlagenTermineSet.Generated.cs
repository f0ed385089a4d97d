/*
 * Collection of AnlagenTermineItem records loaded through an adapter, either for one Mandant or
 * for one Anlage within a Mandant. It also offers a lookup of a single item by its three key
 * fields. Every Fetch overload builds a QueryParameterList and ends in the adapter overload that
 * takes one.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System; 
	using System.Security.Cryptography; 

	
	using Renlarex.Core.ComponentModel; 
	using Renlarex.OfficeLine.Data;
	
	/// <summary>
	/// Speichert anlagen Termin Vorlagen. Die Termine werden in Wiedervorlagen kopiert. Löschen, falls Anlagenbeschreibung gelöscht wird
	/// </summary>
	[Serializable]
	public class AnlagenTermineSet : EntitySet<AnlagenTermineItem>
	{
		/// <summary>
		/// Standardkonstruktor.
		/// </summary>
		public AnlagenTermineSet()
		{
		}

		/// <summary>
		/// gibt den System.Type des Entity zurück.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(AnlagenTermineItem);
			}
		}

		#region Static methods

		public static AnlagenTermineSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static AnlagenTermineSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// This filters on Mandant only, so items of every Anlage under that Mandant are
			// loaded.
			parameters.AddClauseParameter(AnlagenTermineItem.MandantFieldID, mandant);

			return Fetch(adapter, parameters);
		}

		public static AnlagenTermineSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<AnlagenTermineSet>(parameters);
		}

		public AnlagenTermineItem FindItem(string anlage, int iD, short mandant)
		{
			var predicates = new PredicatePropertyCollection();

			predicates.AddEquals(AnlagenTermineItem.AnlageFieldID, anlage);

			// ID and Mandant join the Anlage predicate, because items of the same Anlage and
			// Mandant differ only by ID under the three-field key.
			predicates.AddEquals(AnlagenTermineItem.IDFieldID, iD);
			predicates.AddEquals(AnlagenTermineItem.MandantFieldID, mandant);

			return FindFirst(predicates);
		}

		#endregion

		/// <summary>
		/// Narrows by Anlage and Mandant. This overload has no shorter form without
		/// uncommittedSnapshot, so callers always pass the flag.
		/// </summary>
		public static AnlagenTermineSet Fetch(IEntityAdapter adapter, string anlage, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			parameters.AddClauseParameter(AnlagenTermineItem.AnlageFieldID, anlage);
			parameters.AddClauseParameter(AnlagenTermineItem.MandantFieldID, mandant);

			return Fetch(adapter, parameters);
		}
	}
}
