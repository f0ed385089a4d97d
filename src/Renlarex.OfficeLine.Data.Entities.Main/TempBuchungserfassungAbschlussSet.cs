/*
 * Loads and searches collections of TempBuchungserfassungAbschlussItem through an IEntityAdapter.
 * The Fetch overloads go from a Mandant value to a QueryParameterList handed to the adapter, and
 * FindItem picks one item from a loaded set by its three key values.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class TempBuchungserfassungAbschlussSet : EntitySet<TempBuchungserfassungAbschlussItem>
	{
		public TempBuchungserfassungAbschlussSet()
		{
		}

		public override Type EntityType 
		{
			get
			{ 
				return typeof(TempBuchungserfassungAbschlussItem); 
			}
		}

 
		public static TempBuchungserfassungAbschlussSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter,mandant,false);
		}

		/// <summary>
		/// The set is filtered by Mandant alone, so it may hold rows from many journals; ID and
		/// Journal are matched later by FindItem.
		/// </summary>
		public static TempBuchungserfassungAbschlussSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			
			parameters.AddClauseParameter("Mandant", mandant);
			

			return Fetch(adapter, parameters);
		}

		public static TempBuchungserfassungAbschlussSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{			
			// The adapter's result is cast to this set type, so a null result comes back as null.
			return (TempBuchungserfassungAbschlussSet)adapter.Fetch<TempBuchungserfassungAbschlussSet>(parameters);
		}

		/// <summary>
		/// The literals "ID", "Mandant" and "Journal" must stay equal to the item's field
		/// constants. The result is whatever FindFirst returns for the three equality predicates.
		/// </summary>
		public TempBuchungserfassungAbschlussItem FindItem(int iD, short mandant, short journal)
		{
			PredicatePropertyCollection propertyPredicates = new PredicatePropertyCollection();
			
			
			
			propertyPredicates.AddEquals("ID", iD);
			
			
			propertyPredicates.AddEquals("Mandant", mandant);
			
			
			propertyPredicates.AddEquals("Journal", journal);
			

			return this.FindFirst(propertyPredicates);
		}

    } // class
} //namespace
