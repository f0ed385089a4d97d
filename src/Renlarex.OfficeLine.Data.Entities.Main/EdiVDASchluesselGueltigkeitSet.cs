/*
 * Loads EdiVDASchluesselGueltigkeitItem entities as one set through an IEntityAdapter and looks
 * one up by Id. Unlike the other sets it takes no Mandant, so its default overloads send no clause
 * parameter at all.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region EdiVDASchluesselGueltigkeitSet

	[Serializable]
	public class EdiVDASchluesselGueltigkeitSet : EntitySet<EdiVDASchluesselGueltigkeitItem>
	{
		#region Constructor
		
		public EdiVDASchluesselGueltigkeitSet() : base() {}

		#endregion // Constructor
		
		#region EntitySet implementation
		
		public override Type EntityType
		{
			get { return typeof (EdiVDASchluesselGueltigkeitItem); }
		}
		
		#endregion // EntitySet implementation

		public static EdiVDASchluesselGueltigkeitSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}

		/// <summary>
		/// The parameter list carries only the uncommittedSnapshot flag and no clause, so nothing
		/// here narrows the rows requested.
		/// </summary>
		public static EdiVDASchluesselGueltigkeitSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}

		public static EdiVDASchluesselGueltigkeitSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<EdiVDASchluesselGueltigkeitSet>(parameters);
		}

		/// <summary>
		/// Looks up by Id only, through the single-field FindFirst overload.
		/// </summary>
		public EdiVDASchluesselGueltigkeitItem FindItem(Int32 id)
		{
			return FindFirst("Id", id);
		}
	}

	#endregion // EdiVDASchluesselGueltigkeitSet
}
