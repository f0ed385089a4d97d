using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region PpsStlImportClassCopyTableSet Definition
	/// <summary>
	/// The <b>PpsStlImportClassCopyTableSet</b> class encapsulates 
	/// the <b>PpsStlImportClassCopyTable</b> entity.
	/// <para>
	/// <b>Description</b><br/>
	/// </para>
	/// </summary>
	[Serializable()]
	public class PpsStlImportClassCopyTableSet : EntitySet<PpsStlImportClassCopyTableItem>
	{
		#region Constructors/Destructors

		/// <summary>
		/// Initializes a new, empty instance of the PpsStlImportClassCopyTableSet class.
		/// </summary>
		public PpsStlImportClassCopyTableSet() : base()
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
				return typeof(PpsStlImportClassCopyTableItem);
			}
		}
		#endregion

		#region Shared methods

		/// <summary>
		/// Load all the PpsStlImportClassCopyTable data in the database.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that the query will use.</param>
		/// <returns>A new instance of the PpsStlImportClassCopyTableSet class containing the data.</returns>
		public static PpsStlImportClassCopyTableSet Fetch(IEntityAdapter adapter)
		{
			// Loads every row in the table, because this entity has no Mandant column to filter
			// on.
			return(PpsStlImportClassCopyTableSet.Fetch(adapter, false));
		}

		/// <summary>
		/// Load all the PpsStlImportClassCopyTable data in the database.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that the query will use.</param>
		/// <returns>A new instance of the PpsStlImportClassCopyTableSet class containing the data.</returns>
		public static PpsStlImportClassCopyTableSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			Renlarex.OfficeLine.Data.QueryParameterList qpl = new Renlarex.OfficeLine.Data.QueryParameterList();
			// Only the snapshot flag is set; no clause parameters are added.
			qpl.UncommittedSnapshot = uncommittedSnapshot;
			
			return(PpsStlImportClassCopyTableSet.Fetch(adapter, qpl));
		}

		/// <summary>
		/// Load PpsStlImportClassCopyTable data based on a list of parameters.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that the query will use.</param>
		/// <param name="parameters">A collection of parameters used to filter the query.</param>
		/// <returns>A new instance of the PpsStlImportClassCopyTableSet class containing the data.</returns>
		public static PpsStlImportClassCopyTableSet Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			// The filter comes entirely from the caller's parameter list.
			return(adapter.Fetch<PpsStlImportClassCopyTableSet>(parameters));
		}

		/// <summary>
		/// Finds an item in this set with the given primary key.
		/// </summary>
		/// <returns>The element found or null if no element is found.</returns>
		public PpsStlImportClassCopyTableItem FindItem(string classValue, string classTable)
		{
			Renlarex.Core.ComponentModel.PredicatePropertyCollection pdc = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			// The literal "Class" must match ClassValueFieldID on the item.
			pdc.AddEquals("Class", classValue);
			pdc.AddEquals("ClassTable", classTable);
			
			// Searches only items already in the set; returns null when nothing matches.
			return(this.FindFirst(pdc));
		}
		#endregion

	}
	#endregion
}
