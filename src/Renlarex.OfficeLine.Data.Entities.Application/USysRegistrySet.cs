using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application
{
	/// <summary>
	/// 
	/// <para>Represents a set of records of the USysRegistry data table in the OfficeLine Application database.</para>
	/// <para>Section description: based on EntitySet.</para>
	/// </summary>
	[SerializableAttribute()]
	public class USysRegistrySet : EntitySet<USysRegistryItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new empty instance of the USysRegistrySet class.
		/// </summary>
		public USysRegistrySet()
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
			get { return typeof(USysRegistryItem); }
		}


		/// <summary>
		/// Retrieves USysRegistryItem instances.
		/// </summary>
		public static USysRegistrySet Fetch(IEntityAdapter adapter)
		{
			return USysRegistrySet.Fetch(adapter, false);
		}

		/// <summary>
		/// Retrieves USysRegistryItem instances.
		/// </summary>
		public static USysRegistrySet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList();
			qpl.UncommittedSnapshot = uncommittedSnapshot;
			// An empty parameter list adds no clause, so the whole table is read.
			return USysRegistrySet.Fetch(adapter, qpl);
		}

		/// <summary>
		/// Retrieves USysRegistryItem instances.
		/// </summary>
		public static USysRegistrySet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysRegistrySet>(parameters);
		}

		/// <summary>
		/// 
		/// <para>Finds item given key values.</para>
		/// </summary>
		public USysRegistryItem FindItem(string token, string property, short country)
		{
			// Searches only the loaded items; no database call is made.
			PredicatePropertyCollection finder = new PredicatePropertyCollection();
			finder.AddEquals("Token", token);
			finder.AddEquals("Property", property);
			finder.AddEquals("Country", country);
			// All three key values must match; the first hit wins if several loaded items share
			// the key.
			return FindFirst(finder);
		}

		#endregion

	}
}
