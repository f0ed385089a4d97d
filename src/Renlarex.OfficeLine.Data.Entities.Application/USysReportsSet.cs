using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application
{
	/// <summary>
	/// 
	/// <para>Represents a set of records of the USysReports data table in the OfficeLine Application database.</para>
	/// <para>Section description: based on EntitySet.</para>
	/// </summary>
	[SerializableAttribute()]
	public class USysReportsSet : EntitySet<USysReportsItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new empty instance of the USysReportsSet class.
		/// </summary>
		public USysReportsSet()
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
			get { return typeof(USysReportsItem); }
		}


		/// <summary>
		/// Retrieves USysReportsItem instances.
		/// </summary>
		public static USysReportsSet Fetch(IEntityAdapter adapter)
		{
			return USysReportsSet.Fetch(adapter, false);
		}

		/// <summary>
		/// Retrieves USysReportsItem instances.
		/// </summary>
		public static USysReportsSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList();
			qpl.UncommittedSnapshot = uncommittedSnapshot;
			// An empty parameter list adds no clause, so the whole table is read.
			return USysReportsSet.Fetch(adapter, qpl);
		}

		/// <summary>
		/// Retrieves USysReportsItem instances.
		/// </summary>
		public static USysReportsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysReportsSet>(parameters);
		}

		/// <summary>
		/// 
		/// <para>Finds item given key values.</para>
		/// </summary>
		public USysReportsItem FindItem(string applikation, int option, string report, string field )
		{
			// Searches only the loaded items; no database call is made.
			PredicatePropertyCollection finder = new PredicatePropertyCollection();
			finder.AddEquals("Applikation", applikation);
			finder.AddEquals("Option", option);
			finder.AddEquals("Report", report);
			finder.AddEquals("Field", field);
			// All four key values must match; Country is not compared, so the first loaded match
			// wins.
			return FindFirst(finder);
		}

		#endregion

	}
}
