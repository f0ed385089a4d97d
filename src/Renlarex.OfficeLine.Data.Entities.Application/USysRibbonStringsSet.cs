using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application
{
	/// <summary>
	/// 
	/// <para>Represents a set of records of the USysRibbonStrings data table in the OfficeLine Application database.</para>
	/// <para>Section description: based on EntitySet.</para>
	/// </summary>
	[SerializableAttribute()]
	public class USysRibbonStringsSet : EntitySet<USysRibbonStringsItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new empty instance of the USysRibbonStringsSet class.
		/// </summary>
		public USysRibbonStringsSet()
			: base()
		{
		}

		#endregion

		#region Type Specific

		/// <summary>
		/// 
		/// <para>Returns the runtime type of the EntityItem instances in this collection.</para>
		/// <para>Method description: Implements IEntity.EntityType.</para>
		/// </summary>
		public override System.Type EntityType
		{
			// Names the item type so the base set can build its members.
			get { return typeof(USysRibbonStringsItem); }
		}


		/// <summary>
		/// Retrieves USysRibbonStringsItem instances.
		/// </summary>
		public static USysRibbonStringsSet Fetch(IEntityAdapter adapter)
		{
			return USysRibbonStringsSet.Fetch(adapter, false);
		}

		/// <summary>
		/// Retrieves USysRibbonStringsItem instances.
		/// </summary>
		public static USysRibbonStringsSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList();
			qpl.UncommittedSnapshot = uncommittedSnapshot;
			// An empty parameter list adds no clause, so the whole table is read.
			return USysRibbonStringsSet.Fetch(adapter, qpl);
		}

		/// <summary>
		/// Retrieves USysRibbonStringsItem instances.
		/// </summary>
		public static USysRibbonStringsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysRibbonStringsSet>(parameters);
		}

		/// <summary>
		/// 
		/// <para>Finds item given key values.</para>
		/// </summary>
		public USysRibbonStringsItem FindItem(string controlID)
		{
			// With a single key column, the name and value overload of FindFirst is used instead
			// of a predicate collection. Only loaded items are searched.
			return FindFirst("ControlID", controlID);
		}

		#endregion

	}
}
