/*
 * Holds a collection of EdiImportVDASatz513Item rows, loaded through an IEntityAdapter and
 * filtered by Mandant or by StapelPosID. Each Fetch overload builds a QueryParameterList that ends
 * in adapter.Fetch.
 */
using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class EdiImportVDASatz513Set : EntitySet<EdiImportVDASatz513Item>
	{
		public EdiImportVDASatz513Set()
		{}

        public override Type EntityType
		{
            get {return typeof(EdiImportVDASatz513Item);}
		} 
		
		public static EdiImportVDASatz513Set Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch( adapter, mandant, false );
		}
			
		public static EdiImportVDASatz513Set Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
            QueryParameterList parameters = new QueryParameterList();
            
            parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Mandant", mandant);

			return Fetch( adapter, parameters );
		}
        
        public static EdiImportVDASatz513Set Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<EdiImportVDASatz513Set>(parameters);
        }

        /// <summary>
        /// FindItem takes no adapter and builds no query; it hands "Id" and the value to the base
        /// FindFirst.
        /// </summary>
        public EdiImportVDASatz513Item FindItem( int id )
		{
			return FindFirst("Id", id);
		}

	
		
		/// <summary>
		/// Overloads are picked by argument type: Fetch(adapter, 7, false) passes an int and binds
		/// here, filtering StapelPosID, while a short argument binds to the Mandant overload.
		/// </summary>
		public static EdiImportVDASatz513Set Fetch(IEntityAdapter adapter, int stapelPosID, bool uncommittedSnapshot)
		{
            QueryParameterList parameters = new QueryParameterList();
            
            parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("StapelPosID", stapelPosID);

			return Fetch( adapter, parameters );
		}
		
		
	}
}
