using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region PpsStlImportClassCopySet Definition
	/// <summary>
	/// The <b>PpsStlImportClassCopySet</b> class encapsulates 
	/// the <b>PpsStlImportClassCopy</b> entity.
	/// <para>
	/// <b>Description</b><br/>
	/// </para>
	/// </summary>
	[Serializable()]
	public class PpsStlImportClassCopySet : EntitySet<PpsStlImportClassCopyItem>
	{
		#region Constructors/Destructors

		/// <summary>
		/// Initializes a new, empty instance of the PpsStlImportClassCopySet class.
		/// </summary>
		public PpsStlImportClassCopySet() : base()
		{
		}

		#endregion

		#region Instance properties

		/// <summary>
		/// Gets the System.Type of the EntitySet.
		/// </summary>
		public override System.Type EntityType
		{
			get
			{
				return typeof(PpsStlImportClassCopyItem);
			}
		}
		#endregion

		#region Shared methods

		/// <summary>
		/// Load all the PpsStlImportClassCopy data in the database.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that the query will use.</param>
		/// <returns>A new instance of the PpsStlImportClassCopySet class containing the data.</returns>
		public static PpsStlImportClassCopySet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			// Only rows of the given Mandant are returned; there is no overload here that loads
			// every company at once.
			return (PpsStlImportClassCopySet.Fetch(adapter, mandant, false));
		}

		/// <summary>
		/// Load all the PpsStlImportClassCopy data in the database.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that the query will use.</param>
		/// <returns>A new instance of the PpsStlImportClassCopySet class containing the data.</returns>
		public static PpsStlImportClassCopySet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			Renlarex.OfficeLine.Data.QueryParameterList qpl = new Renlarex.OfficeLine.Data.QueryParameterList();
			qpl.UncommittedSnapshot = uncommittedSnapshot;
			// The Mandant filter is added after the snapshot flag and is the only clause, so every
			// row of that company comes back.
			qpl.AddClauseParameter("Mandant", mandant);
			
			return(PpsStlImportClassCopySet.Fetch(adapter, qpl));
		}

		/// <summary>
		/// Load PpsStlImportClassCopy data based on a list of parameters.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that the query will use.</param>
		/// <param name="parameters">A collection of parameters used to filter the query.</param>
		/// <returns>A new instance of the PpsStlImportClassCopySet class containing the data.</returns>
		public static PpsStlImportClassCopySet Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			// Hand-built lists should add a Mandant clause if the result has to stay within one
			// company.
			return(adapter.Fetch<PpsStlImportClassCopySet>(parameters));
		}

		/// <summary>
		/// Finds an item in this set with the given primary key.
		/// </summary>
		/// <returns>The element found or null if no element is found.</returns>
		public PpsStlImportClassCopyItem FindItem(string classValue, string classTable, string classField, Int16 mandant)
		{
			Renlarex.Core.ComponentModel.PredicatePropertyCollection pdc = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			// "Class" is the stored field name behind ClassValue.
			pdc.AddEquals("Class", classValue);
			pdc.AddEquals("ClassTable", classTable);
			pdc.AddEquals("ClassField", classField);
			// Mandant is part of the key, so a set loaded for another company never finds this
			// item.
			pdc.AddEquals("Mandant", mandant);
			
			// Searches only items already in memory; returns null when no item matches.
			return(this.FindFirst(pdc));
		}
		#endregion

	}
	#endregion
}
