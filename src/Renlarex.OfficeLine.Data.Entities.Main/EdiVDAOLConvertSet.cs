/*
 * Loads EdiVDAOLConvertItem entities as one set through an IEntityAdapter, either by Mandant or by
 * a caller's QueryParameterList. It looks up an entry of the set by Id alone.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region EdiVDAOLConvertSet

	[Serializable]
	public class EdiVDAOLConvertSet : EntitySet<EdiVDAOLConvertItem>
	{
		#region Constructor
		
		public EdiVDAOLConvertSet() : base() {}

		#endregion // Constructor
		
		#region EntitySet implementation
		
		public override Type EntityType
		{
			get { return typeof (EdiVDAOLConvertItem); }
		}
		
		#endregion // EntitySet implementation

		public static EdiVDAOLConvertSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Only the Mandant clause is added, and uncommittedSnapshot is passed on unchanged.
		/// </summary>
		public static EdiVDAOLConvertSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		public static EdiVDAOLConvertSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<EdiVDAOLConvertSet>(parameters);
		}

		/// <summary>
		/// Uses the single-field FindFirst overload, since Id alone is the key that the item's
		/// Fetch and Delete take.
		/// </summary>
		public EdiVDAOLConvertItem FindItem(Int32 id)
		{
			return FindFirst("Id", id);
		}
	}

	#endregion // EdiVDAOLConvertSet
}
