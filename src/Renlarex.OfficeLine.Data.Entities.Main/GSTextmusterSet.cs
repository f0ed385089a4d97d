using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// A strong-named, <see cref="Component"/> based implementation of a GSTextmusterSet.
	/// </summary>
	[Serializable]
	public class GSTextmusterSet : EntitySet<GSTextmusterItem>
	{
		/// <summary>
		/// Initialize a new instance of the <see cref="GSTextmusterSet"/> class.
		/// </summary>
		public GSTextmusterSet()
		{}

		/// <summary>
		/// Gets the subclass type of the <see cref="EntitySet"/>-item.
		/// </summary> 
		public override Type EntityType
		{ 
			// The set reports the item type, not its own type, so the adapter knows which entity
			// to build for each row it loads.
			get { return typeof(GSTextmusterItem); }
		}
		
		/// <summary>
		/// Fetchs the <see cref="GSTextmusterSet"/> entity using the specified constraint parameters.
		/// </summary>
        /// <param name="adapter">A <see cref="IEntityAdapter"/> containig the set.</param>
		/// <param name="mandant">The value of the field <b>Mandant</b></param>
		public static GSTextmusterSet Fetch(
            IEntityAdapter adapter
			,System.Int16 mandant
		)
		{
			// The list fetch defaults to uncommittedSnapshot false, like the single item fetch.
			return Fetch(adapter, mandant, false);
		}
		
		/// <summary>
		/// Fetchs the <see cref="GSTextmusterSet"/> entity using the specified constraint parameters.
		/// </summary>
		/// <param name="adapter">A <see cref="IEntityAdapter"/> containing the set.</param>
		/// <param name="mandant">The value of the field <b>Mandant</b></param>
		/// <param name="uncommittedSnapshot">The value of the field the value for the UncommittedSnapshot field in the QueryParameterList.</param>
		public static GSTextmusterSet Fetch(
            IEntityAdapter adapter
			,System.Int16 mandant
			,System.Boolean uncommittedSnapshot			
		)
		{
			var parameterList = new QueryParameterList
            {
                UncommittedSnapshot = uncommittedSnapshot
            };
		    // Only the client is constrained here, so the set holds every text template of that
		    // client.
		    parameterList.AddClauseParameter(GSTextmusterItem.MandantFieldID, mandant);
            return Fetch(adapter, parameterList);
		}
		
		/// <summary>
		/// Fetchs the <see cref="GSTextmusterSet"/> entity using the specified query parameters.
		/// </summary>
        /// <param name="adapter">A <see cref="IEntityAdapter"/> containing the set.</param>
		/// <param name="parameters">The query parameters.</param>
		public static GSTextmusterSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The query is built by the adapter from these parameters; this overload adds no
			// constraint of its own.
			return adapter.Fetch<GSTextmusterSet>(parameters);
		}
		
		/// <summary>
		/// Finds the <see cref="GSTextmusterItem"/> that corresponds to the specified constraint parameters.
		/// </summary>
		/// <param name="muster">The value of the field <b>Muster</b></param>
		/// <param name="mandant">The value of the field <b>Mandant</b></param>
		public GSTextmusterItem FindItem(
            System.String muster
			,System.Int16 mandant
		)
		{
			//
			// Define the constraint parameters.
			//
			var parameters = new PredicatePropertyCollection();
			
			// FindItem searches only the items already loaded into this set and does not query the
			// database, so the result depends on which Fetch filled the set.
			parameters.AddEquals(GSTextmusterItem.MusterFieldID, muster);
			parameters.AddEquals(GSTextmusterItem.MandantFieldID, mandant);
										
			// FindFirst returns the first match only; because both key parts are matched, at most
			// one item is expected.
			return FindFirst(parameters);
		}
	}
}
