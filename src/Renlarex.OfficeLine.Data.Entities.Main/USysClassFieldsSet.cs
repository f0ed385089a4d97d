/*
 * Wraps a collection of USysClassFieldsItem rows and offers two ways in. The static Fetch
 * overloads narrow down step by step to a single call on the adapter, which loads the set.
 * FindItem then matches the items already held in the set by the two key columns, Class and Field.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

///--------------------------------------------------------------------------------
/// <summary>
/// Datenbanktabelle [USysClassFields]
/// Haupt-Entity
/// </summary>
///--------------------------------------------------------------------------------
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[global::System.Serializable()]
	public class USysClassFieldsSet : EntitySet<USysClassFieldsItem>
	{
		public USysClassFieldsSet() : base()
		{
		}

		public override Type EntityType 
		{ 
			get { return typeof(USysClassFieldsItem); }
		}

		public static USysClassFieldsSet Fetch(IEntityAdapter adapter)
		{
			// Sets uncommittedSnapshot to false when the caller gives none.
			return Fetch(adapter, false);
		}

        public static USysClassFieldsSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            // Only the snapshot flag is set, and no clause parameter is added, so this query puts
            // no condition on Class or Field.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return Fetch(adapter, parameters);
		}

		public static USysClassFieldsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Every overload ends here, and the adapter builds the set from the parameter list.
			return adapter.Fetch<USysClassFieldsSet>(parameters);
		}

		/// <summary>
		/// Searches set for item with given values
		/// </summary>
		/// <param name="classValue">value to search for in field [Class]</param>
		/// <param name="field">value to search for in field [Field]</param>
		public USysClassFieldsItem  FindItem(string classValue, string field)
		{
			PredicatePropertyCollection criteria = new PredicatePropertyCollection();

			// The column names come from the item's constants, the same ones its properties use,
			// so renaming a column in one place keeps both in step.
			criteria.AddEquals(USysClassFieldsItem.ClassValueFieldID, classValue);
			criteria.AddEquals(USysClassFieldsItem.FieldFieldID, field);
			return this.FindFirst(criteria);
		}
	}
}
