using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// A strong-named, <see cref="Component"/> based implementation of a HausbankenCHSet.
	/// </summary>
	[Serializable]
	public class HausbankenCHSet : EntitySet<HausbankenCHItem>
	{
		/// <summary>
		/// Initialize a new instance of the <see cref="HausbankenCHSet"/> class.
		/// </summary>
		public HausbankenCHSet()
		{}

		/// <summary>
		/// Gets the subclass type of the <see cref="EntitySet"/>-item.
		/// </summary> 
		public override Type EntityType
		{ 
			// The set reports the item type so that the adapter can build a HausbankenCHItem for
			// each row.
			get { return typeof(HausbankenCHItem); }
		}
		
		/// <summary>
		/// Fetchs the <see cref="HausbankenCHSet"/> entity using the specified constraint parameters.
		/// </summary>
        /// <param name="adapter">A <see cref="IEntityAdapter"/> containig the set.</param>
		/// <param name="mandant">The value of the field <b>Mandant</b></param>
		public static HausbankenCHSet Fetch(
            IEntityAdapter adapter
			,System.Int16 mandant
		)
		{
			// The list fetch defaults to uncommittedSnapshot false.
			return Fetch(adapter, mandant, false);
		}
		
		/// <summary>
		/// Fetchs the <see cref="HausbankenCHSet"/> entity using the specified constraint parameters.
		/// </summary>
		/// <param name="adapter">A <see cref="IEntityAdapter"/> containing the set.</param>
		/// <param name="mandant">The value of the field <b>Mandant</b></param>
		/// <param name="uncommittedSnapshot">The value of the field the value for the UncommittedSnapshot field in the QueryParameterList.</param>
		public static HausbankenCHSet Fetch(
            IEntityAdapter adapter
			,System.Int16 mandant
			,System.Boolean uncommittedSnapshot			
		)
		{
			var parameterList = new QueryParameterList
            {
                UncommittedSnapshot = uncommittedSnapshot
            };
		    // Only the client is constrained here, so the set holds every Swiss house bank of that
		    // client.
		    parameterList.AddClauseParameter(HausbankenCHItem.MandantFieldID, mandant);
            return Fetch(adapter, parameterList);
		}
		
		/// <summary>
		/// Fetchs the <see cref="HausbankenCHSet"/> entity using the specified query parameters.
		/// </summary>
        /// <param name="adapter">A <see cref="IEntityAdapter"/> containing the set.</param>
		/// <param name="parameters">The query parameters.</param>
		public static HausbankenCHSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The query is built by the adapter from these parameters; this overload adds nothing
			// of its own.
			return adapter.Fetch<HausbankenCHSet>(parameters);
		}
		
		/// <summary>
		/// Finds the <see cref="HausbankenCHItem"/> that corresponds to the specified constraint parameters.
		/// </summary>
		/// <param name="hB">The value of the field <b>HB</b></param>
		/// <param name="mandant">The value of the field <b>Mandant</b></param>
		public HausbankenCHItem FindItem(
            System.String hB
			,System.Int16 mandant
		)
		{
			//
			// Define the constraint parameters.
			//
			var parameters = new PredicatePropertyCollection();
			
			// FindItem searches only the items already loaded into this set and does not query the
			// database.
			parameters.AddEquals(HausbankenCHItem.HBFieldID, hB);
			parameters.AddEquals(HausbankenCHItem.MandantFieldID, mandant);
										
			// FindFirst returns the first match only; with the full key matched at most one item
			// is expected.
			return FindFirst(parameters);
		}
		
		/// <summary>
		/// Fetchs the <see cref="HausbankenCHSet"/> entity using the specified constraint parameters.
		/// </summary>
		/// <param name="adapter">A <see cref="IEntityAdapter"/> containing the set.</param>
		/// <param name="hB">The value of the field <b>HB</b></param>
		/// <param name="mandant">The value of the field <b>Mandant</b></param>
		/// <param name="uncommittedSnapshot">The value of the field the value for the UncommittedSnapshot field in the QueryParameterList.</param>
		public static HausbankenCHSet Fetch(
            IEntityAdapter adapter
            ,System.String hB
			,System.Int16 mandant
			,System.Boolean uncommittedSnapshot			
		)
		{
			var parameterList = new QueryParameterList
            {
                UncommittedSnapshot = uncommittedSnapshot
            };
		    // This set overload uses the same full key as the item Fetch, so the set it returns
		    // holds at most the one matching bank account and not every bank of the client.
		    parameterList.AddClauseParameter(HausbankenCHItem.HBFieldID, hB);
			parameterList.AddClauseParameter(HausbankenCHItem.MandantFieldID, mandant);
            // Both set overloads end here, so any change to how the set is read belongs in this
            // one method.
            return Fetch(adapter, parameterList);
		}
	}
}
