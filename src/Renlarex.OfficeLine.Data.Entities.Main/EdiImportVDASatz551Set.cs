/*
 * Loads and searches collections of EdiImportVDASatz551Item. The static Fetch overloads turn a
 * Mandant or StapelPosId value into a QueryParameterList and pass it to IEntityAdapter.Fetch.
 * FindItem looks up by Id within the set without calling the adapter.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{	
	[Serializable]
	public class EdiImportVDASatz551Set : EntitySet<EdiImportVDASatz551Item>
	{			
		public EdiImportVDASatz551Set()
		{
		}

        public override System.Type EntityType
		{
			get { return typeof(EdiImportVDASatz551Item); }			
		}
		
		public static EdiImportVDASatz551Set Fetch(
			IEntityAdapter adapter,
			short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static EdiImportVDASatz551Set Fetch(
			IEntityAdapter adapter,
			short mandant,
			bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(EdiImportVDASatz551Item.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		
		public static EdiImportVDASatz551Set Fetch(
			IEntityAdapter adapter,
			QueryParameterList parameters)
		{	
			return adapter.Fetch<EdiImportVDASatz551Set>(parameters);
		}					

		public EdiImportVDASatz551Item FindItem(
			Int32 id)
		{
			return FindFirst(EdiImportVDASatz551Item.IdFieldID, id);
		}
		
		/// <summary>
		/// Differs from the Mandant overload only by parameter type. An int argument, including a
		/// literal such as 3, binds here and filters on StapelPosId, while a short binds to the
		/// Mandant overload.
		/// </summary>
		public static EdiImportVDASatz551Set Fetch(
			IEntityAdapter adapter,
			int stapelPosId,
			bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(EdiImportVDASatz551Item.StapelPosIdFieldID, stapelPosId);
			return Fetch(adapter, parameters);
		}
	}
}
