/*
 * Holds a collection of EdiImportVDASatz514Item rows, loaded through an IEntityAdapter and
 * filtered either by Mandant or by StapelPosId, with every Fetch overload ending in adapter.Fetch.
 */
using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class EdiImportVDASatz514Set : EntitySet<EdiImportVDASatz514Item>
	{
		public EdiImportVDASatz514Set()
		{}

        public override Type EntityType
		{
            get {return typeof(EdiImportVDASatz514Item);}
		} 
		
		/// <summary>
		/// Defaults uncommittedSnapshot to false. A constant such as 3 converts to short, but a
		/// non-constant int variable does not, so callers cast first.
		/// </summary>
		public static EdiImportVDASatz514Set Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch( adapter, mandant, false );
		}
			
		public static EdiImportVDASatz514Set Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
            QueryParameterList parameters = new QueryParameterList();
            
            parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Mandant", mandant);

			return Fetch( adapter, parameters );
		}
        
        public static EdiImportVDASatz514Set Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<EdiImportVDASatz514Set>(parameters);
        }

        public EdiImportVDASatz514Item FindItem( int id )
		{
			return FindFirst("Id", id);
		}

	
		
		/// <summary>
		/// Because an int is an exact match, Fetch(adapter, 3, false) binds here and filters
		/// StapelPosId, not Mandant.
		/// </summary>
		public static EdiImportVDASatz514Set Fetch(IEntityAdapter adapter, int stapelPosId, bool uncommittedSnapshot)
		{
            QueryParameterList parameters = new QueryParameterList();
            
            parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("StapelPosId", stapelPosId);

			return Fetch( adapter, parameters );
		}
		
		
	}
}
