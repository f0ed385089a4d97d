/*
 * Typed collection of HausbankenLItem rows, with static loaders that filter by Mandant or by HB
 * and Mandant, plus an instance lookup. Every static Fetch ends in the QueryParameterList
 * overload, which passes the filter to adapter.Fetch. The shorter overloads only fill in defaults,
 * such as uncommittedSnapshot set to false.
 */
using System;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	// ************************* entity set ************************* //

		/// <summary>
		/// HAUSBANKEN_L
		/// </summary>
		[Serializable()]
		public class HausbankenLSet : EntitySet<HausbankenLItem>
		{
			public HausbankenLSet() {}
			
			public override Type EntityType
			{ 
				get
				{
					return typeof(HausbankenLItem);
				}
			}


			public static new HausbankenLSet Fetch(IEntityAdapter adapter, Int16 mandant)
			{
				return Fetch(adapter, mandant, false);
			}

			public static new HausbankenLSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
			{
   				QueryParameterList parameters = new QueryParameterList();
   				parameters.UncommittedSnapshot = uncommittedSnapshot;
   				
				// One clause parameter, "Mandant", narrows the result to that mandant's rows.
				parameters.AddClauseParameter("Mandant", mandant);
				
				return Fetch(adapter, parameters);
			}

			public static new HausbankenLSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				return adapter.Fetch<HausbankenLSet>(parameters);
			}

			/// <summary>
			/// Matches equality on both HB and Mandant and returns the first item that
			/// base.FindFirst yields; this method takes no adapter.
			/// </summary>
			public HausbankenLItem FindItem(string hB, Int16 mandant)
			{
				PredicatePropertyCollection properties = new PredicatePropertyCollection();
				properties.AddEquals("HB", hB);
				properties.AddEquals("Mandant", mandant);
				
				return base.FindFirst(properties);
			}

			/// <summary>
			/// Unlike the other overloads, this one is not marked new and has no variant without
			/// uncommittedSnapshot, so callers must always pass the flag.
			/// </summary>
			public static HausbankenLSet Fetch(IEntityAdapter adapter, string hB, Int16 mandant, bool uncommittedSnapshot)
			{
   				QueryParameterList parameters = new QueryParameterList();
   				parameters.UncommittedSnapshot = uncommittedSnapshot;
   				
				parameters.AddClauseParameter("HB", hB);
				parameters.AddClauseParameter("Mandant", mandant);
				
				return Fetch(adapter, parameters);
			}


		}
}
