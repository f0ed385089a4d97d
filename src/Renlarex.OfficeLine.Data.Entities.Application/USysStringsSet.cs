using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application
{
	/// <summary>
	/// 
	/// <para>Represents a set of records of the USysStrings data table in the OfficeLine Application database.</para>
	/// <para>Section description: based on EntitySet.</para>
	/// </summary>
	[SerializableAttribute()]
	public class USysStringsSet : EntitySet<USysStringsItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new empty instance of the USysStringsSet class.
		/// </summary>
		public USysStringsSet()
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
			get { return typeof(USysStringsItem); }
		}


		/// <summary>
		/// Retrieves USysStringsItem instances.
		/// </summary>
		public static USysStringsSet Fetch(IEntityAdapter adapter)
		{
			return USysStringsSet.Fetch(adapter, false);
		}

		/// <summary>
		/// Retrieves USysStringsItem instances.
		/// </summary>
		public static USysStringsSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList();
			qpl.UncommittedSnapshot = uncommittedSnapshot;
			// An empty parameter list adds no clause, so the whole table is read.
			return USysStringsSet.Fetch(adapter, qpl);
		}

		/// <summary>
		/// Retrieves USysStringsItem instances.
		/// </summary>
		public static USysStringsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysStringsSet>(parameters);
		}

		/// <summary>
		/// 
		/// <para>Finds item given key values.</para>
		/// </summary>
		public USysStringsItem FindItem(string resource, int iD)
		{
			// Searches only the loaded items; no database call is made.
			PredicatePropertyCollection finder = new PredicatePropertyCollection();
			finder.AddEquals("Resource", resource);
			finder.AddEquals("ID", iD);
			// Resource and ID must both match; the first loaded hit is returned.
			return FindFirst(finder);
		}

		#endregion

	}
}
