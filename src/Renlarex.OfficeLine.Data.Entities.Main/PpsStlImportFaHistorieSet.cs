using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region PpsStlImportFaHistorieSet Definition
	/// <summary>
	/// The <b>PpsStlImportFaHistorieSet</b> class encapsulates 
	/// the <b>PpsStlImportFaHistorie</b> entity.
	/// <para>
	/// <b>Description</b><br/>
	/// </para>
	/// </summary>
	[Serializable()]
	public class PpsStlImportFaHistorieSet : EntitySet<PpsStlImportFaHistorieItem>
	{
		#region Constructors/Destructors

		/// <summary>
		/// Initializes a new, empty instance of the PpsStlImportFaHistorieSet class.
		/// </summary>
		public PpsStlImportFaHistorieSet() : base()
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
				return typeof(PpsStlImportFaHistorieItem);
			}
		}
		#endregion

		#region Shared methods

		/// <summary>
		/// Load all the PpsStlImportFaHistorie data in the database.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that the query will use.</param>
		/// <returns>A new instance of the PpsStlImportFaHistorieSet class containing the data.</returns>
		public static PpsStlImportFaHistorieSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			// Loads the history of one company only; rows of other companies are never included.
			return (PpsStlImportFaHistorieSet.Fetch(adapter, mandant, false));
		}

		/// <summary>
		/// Load all the PpsStlImportFaHistorie data in the database.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that the query will use.</param>
		/// <returns>A new instance of the PpsStlImportFaHistorieSet class containing the data.</returns>
		public static PpsStlImportFaHistorieSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			Renlarex.OfficeLine.Data.QueryParameterList qpl = new Renlarex.OfficeLine.Data.QueryParameterList();
			qpl.UncommittedSnapshot = uncommittedSnapshot;
			// Mandant is the only clause, so every history row of that company comes back.
			qpl.AddClauseParameter("Mandant", mandant);
			
			return(PpsStlImportFaHistorieSet.Fetch(adapter, qpl));
		}

		/// <summary>
		/// Load PpsStlImportFaHistorie data based on a list of parameters.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that the query will use.</param>
		/// <param name="parameters">A collection of parameters used to filter the query.</param>
		/// <returns>A new instance of the PpsStlImportFaHistorieSet class containing the data.</returns>
		public static PpsStlImportFaHistorieSet Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			// The caller's parameter list is used as given, so a Mandant clause has to be added
			// there if the result must stay within one company.
			return(adapter.Fetch<PpsStlImportFaHistorieSet>(parameters));
		}

		/// <summary>
		/// Finds an item in this set with the given primary key.
		/// </summary>
		/// <returns>The element found or null if no element is found.</returns>
		public PpsStlImportFaHistorieItem FindItem(Int32 belIdFa, Int32 importTan, Int16 mandant)
		{
			Renlarex.Core.ComponentModel.PredicatePropertyCollection pdc = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			pdc.AddEquals("BelIdFa", belIdFa);
			pdc.AddEquals("ImportTan", importTan);
			// All three key parts must match, Mandant included.
			pdc.AddEquals("Mandant", mandant);
			
			// Searches only the items already loaded; returns null when no item matches.
			return(this.FindFirst(pdc));
		}
		#endregion

	}
	#endregion
}
