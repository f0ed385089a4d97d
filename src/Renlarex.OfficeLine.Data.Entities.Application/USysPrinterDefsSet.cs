using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application
{
	/// <summary>
	/// 
	/// <para>Represents a set of records of the USysPrinterDefs data table in the OfficeLine Application database.</para>
	/// <para>Section description: based on EntitySet.</para>
	/// </summary>
	[SerializableAttribute()]
	public class USysPrinterDefsSet : EntitySet<USysPrinterDefsItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new empty instance of the USysPrinterDefsSet class.
		/// </summary>
		public USysPrinterDefsSet()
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
			// Names the item type so the base set can build and type its members.
			get { return typeof(USysPrinterDefsItem); }
		}


		/// <summary>
		/// Retrieves USysPrinterDefsItem instances.
		/// </summary>
		public static USysPrinterDefsSet Fetch(IEntityAdapter adapter)
		{
			// Takes the whole table with no clause, reading committed data.
			return USysPrinterDefsSet.Fetch(adapter, false);
		}

		/// <summary>
		/// Retrieves USysPrinterDefsItem instances.
		/// </summary>
		public static USysPrinterDefsSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList();
			qpl.UncommittedSnapshot = uncommittedSnapshot;
			// An empty parameter list adds no clause, so every row is returned.
			return USysPrinterDefsSet.Fetch(adapter, qpl);
		}

		/// <summary>
		/// Retrieves USysPrinterDefsItem instances.
		/// </summary>
		public static USysPrinterDefsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysPrinterDefsSet>(parameters);
		}

		/// <summary>
		/// 
		/// <para>Finds item given key values.</para>
		/// </summary>
		public USysPrinterDefsItem FindItem(string bericht, short country)
		{
			// Searches only the items already loaded in this set; no database call is made.
			PredicatePropertyCollection finder = new PredicatePropertyCollection();
			finder.AddEquals("Bericht", bericht);
			finder.AddEquals("Country", country);
			// Both key values must match; the first hit is returned when several loaded items
			// share the key.
			return FindFirst(finder);
		}

		#endregion

	}
}
