/*
 * Typed collection of HausbankenItem rows that is loaded per Mandant and searched by Hausbank and
 * Mandant. The Mandant overloads default uncommittedSnapshot to false, build a QueryParameterList
 * with a Mandant clause and pass it to the overload that calls adapter.Fetch. Any custom filter
 * enters at that last step.
 */
using System;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	// ************************* entity set ************************* //

		/// <summary>
		/// HAUSBANKEN
		/// </summary>
		[Serializable()]
		public class HausbankenSet : EntitySet<HausbankenItem>
		{
			public HausbankenSet() {}
			
			public override Type EntityType
			{ 
				get
				{
					return typeof(HausbankenItem);
				}
			}


			public static new HausbankenSet Fetch(IEntityAdapter adapter, Int16 mandant)
			{
				return Fetch(adapter, mandant, false);
			}

			public static new HausbankenSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
			{
   				QueryParameterList parameters = new QueryParameterList();
   				parameters.UncommittedSnapshot = uncommittedSnapshot;
   				
				parameters.AddClauseParameter("Mandant", mandant);
				
				return Fetch(adapter, parameters);
			}

			/// <summary>
			/// The new modifier hides the inherited static Fetch with this signature, so calls
			/// through HausbankenSet return this type directly.
			/// </summary>
			public static new HausbankenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				return adapter.Fetch<HausbankenSet>(parameters);
			}

			public HausbankenItem FindItem(string hausbank, Int16 mandant)
			{
				PredicatePropertyCollection properties = new PredicatePropertyCollection();
				// The column names are string literals here and must stay equal to the field names
				// HausbankenItem uses.
				properties.AddEquals("Hausbank", hausbank);
				properties.AddEquals("Mandant", mandant);
				
				return base.FindFirst(properties);
			}


		}
}
