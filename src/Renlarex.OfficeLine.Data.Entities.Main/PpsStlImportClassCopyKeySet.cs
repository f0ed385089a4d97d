using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region PpsStlImportClassCopyKeySet Definition
	/// <summary>
	/// The <b>PpsStlImportClassCopyKeySet</b> class encapsulates 
	/// the <b>PpsStlImportClassCopyKey</b> entity.
	/// <para>
	/// <b>Description</b><br/>
	/// </para>
	/// </summary>
	[Serializable()]
	public class PpsStlImportClassCopyKeySet : EntitySet<PpsStlImportClassCopyKeyItem>
	{
		#region Constructors/Destructors

		/// <summary>
		/// Initializes a new, empty instance of the PpsStlImportClassCopyKeySet class.
		/// </summary>
		public PpsStlImportClassCopyKeySet() : base()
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
				return typeof(PpsStlImportClassCopyKeyItem);
			}
		}
		#endregion

		#region Shared methods

		/// <summary>
		/// Load all the PpsStlImportClassCopyKey data in the database.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that the query will use.</param>
		/// <returns>A new instance of the PpsStlImportClassCopyKeySet class containing the data.</returns>
		public static PpsStlImportClassCopyKeySet Fetch(IEntityAdapter adapter)
		{
			// With no filter this loads every row of the table; unlike the class-copy set, these
			// rows carry no Mandant, so nothing is split by company.
			return(PpsStlImportClassCopyKeySet.Fetch(adapter, false));
		}

		/// <summary>
		/// Load all the PpsStlImportClassCopyKey data in the database.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that the query will use.</param>
		/// <returns>A new instance of the PpsStlImportClassCopyKeySet class containing the data.</returns>
		public static PpsStlImportClassCopyKeySet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			Renlarex.OfficeLine.Data.QueryParameterList qpl = new Renlarex.OfficeLine.Data.QueryParameterList();
			// No clause parameters are added, so the query is unfiltered.
			qpl.UncommittedSnapshot = uncommittedSnapshot;
			
			return(PpsStlImportClassCopyKeySet.Fetch(adapter, qpl));
		}

		/// <summary>
		/// Load PpsStlImportClassCopyKey data based on a list of parameters.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that the query will use.</param>
		/// <param name="parameters">A collection of parameters used to filter the query.</param>
		/// <returns>A new instance of the PpsStlImportClassCopyKeySet class containing the data.</returns>
		public static PpsStlImportClassCopyKeySet Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			// The caller's parameter list is passed on unchanged, so any filter has to be built
			// there.
			return(adapter.Fetch<PpsStlImportClassCopyKeySet>(parameters));
		}

		/// <summary>
		/// Finds an item in this set with the given primary key.
		/// </summary>
		/// <returns>The element found or null if no element is found.</returns>
		public PpsStlImportClassCopyKeyItem FindItem(string classValue, string classKey)
		{
			Renlarex.Core.ComponentModel.PredicatePropertyCollection pdc = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			// These are literal field names and must match ClassValueFieldID and ClassKeyFieldID
			// on the item.
			pdc.AddEquals("Class", classValue);
			pdc.AddEquals("ClassKey", classKey);
			
			// Searches only the items already loaded into this set, without going to the database.
			// It returns the first match, or null when nothing matches.
			return(this.FindFirst(pdc));
		}
		#endregion

	}
	#endregion
}
