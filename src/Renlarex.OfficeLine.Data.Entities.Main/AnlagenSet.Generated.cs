/*
 * Collection of AnlagenItem records loaded through an adapter for one Mandant value or for
 * caller-built parameters, with a lookup that picks an item by Anlage and Mandant. Field names
 * come from AnlagenItem's constants, so the set's filters follow that class.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System; 
	using System.Security.Cryptography; 

	
	using Renlarex.Core.ComponentModel; 
	using Renlarex.OfficeLine.Data;
	
	[Serializable]
	public class AnlagenSet : EntitySet<AnlagenItem>
	{
		/// <summary>
		/// Standardkonstruktor.
		/// </summary>
		public AnlagenSet()
		{
		}

		/// <summary>
		/// gibt den System.Type des Entity zurück.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(AnlagenItem);
			}
		}

		#region Static methods

		public static AnlagenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static AnlagenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// Only Mandant is filtered, so the set holds every Anlage of that Mandant.
			parameters.AddClauseParameter(AnlagenItem.MandantFieldID, mandant);

			return Fetch(adapter, parameters);
		}

		public static AnlagenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<AnlagenSet>(parameters);
		}

		public AnlagenItem FindItem(string anlage, short mandant)
		{
			var predicates = new PredicatePropertyCollection();

			predicates.AddEquals(AnlagenItem.AnlageFieldID, anlage);
			// Mandant is checked again even though the short Fetch already filters on it, because
			// the set can also be filled through the QueryParameterList overload with any clauses.
			predicates.AddEquals(AnlagenItem.MandantFieldID, mandant);

			return FindFirst(predicates);
		}

		#endregion
	}
}
