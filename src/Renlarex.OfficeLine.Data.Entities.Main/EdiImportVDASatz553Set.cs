/*
 * Loads and searches collections of EdiImportVDASatz553Item. The static Fetch overloads turn a
 * Mandant or StapelPosID value into a QueryParameterList for IEntityAdapter.Fetch. FindItem looks
 * up by Id within the set without calling the adapter.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{	
	[Serializable]
	public class EdiImportVDASatz553Set : EntitySet<EdiImportVDASatz553Item>
	{			
		public EdiImportVDASatz553Set()
		{
		}

        public override System.Type EntityType
		{
			get { return typeof(EdiImportVDASatz553Item); }			
		}
		
		public static EdiImportVDASatz553Set Fetch(
			IEntityAdapter adapter,
			short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static EdiImportVDASatz553Set Fetch(
			IEntityAdapter adapter,
			short mandant,
			bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(EdiImportVDASatz553Item.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		
		public static EdiImportVDASatz553Set Fetch(
			IEntityAdapter adapter,
			QueryParameterList parameters)
		{	
			return adapter.Fetch<EdiImportVDASatz553Set>(parameters);
		}					

		public EdiImportVDASatz553Item FindItem(
			Int32 id)
		{
			return FindFirst(EdiImportVDASatz553Item.IdFieldID, id);
		}
		
		/// <summary>
		/// Differs from the Mandant overload only by parameter type. An int argument, including a
		/// literal such as 3, binds here and filters on the StapelPosID key, while a short binds to
		/// the Mandant overload.
		/// </summary>
		public static EdiImportVDASatz553Set Fetch(
			IEntityAdapter adapter,
			int stapelPosID,
			bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(EdiImportVDASatz553Item.StapelPosIDFieldID, stapelPosID);
			return Fetch(adapter, parameters);
		}
	}
}
