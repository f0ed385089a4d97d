/*
 * Loads the matrix cells of one Mandant, or any set matching a caller's QueryParameterList,
 * through the adapter. FindItem then locates a single cell among the loaded items by its
 * three-part key.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class RabattmatrixSet : EntitySet<RabattmatrixItem>
	{
		public RabattmatrixSet()
		{
		}
	 
		public override Type EntityType
		{
			get { return typeof(RabattmatrixItem); }
		}
		
		public static RabattmatrixSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to a committed read.
			return Fetch(adapter,mandant,false);
		}

		public static RabattmatrixSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(RabattmatrixItem.MandantFieldID, mandant);

			return Fetch(adapter,parameters);
		}

		
		public static RabattmatrixSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<RabattmatrixSet>(@parameters);
		}
		
		public RabattmatrixItem FindItem(string rabattgruppeArtikel,string rabattgruppeKunde,short mandant  )
		{
			// All three equality conditions must hold for a match, so a cell is found only by its
			// full key of article group, customer group and Mandant, searched among this set's
			// items.
			PredicatePropertyCollection predicate = new PredicatePropertyCollection();
			predicate.AddEquals(RabattmatrixItem.RabattgruppeArtikelFieldID,rabattgruppeArtikel);
			predicate.AddEquals(RabattmatrixItem.RabattgruppeKundeFieldID,rabattgruppeKunde);
			predicate.AddEquals(RabattmatrixItem.MandantFieldID,mandant);

			return base.FindFirst(predicate);
		}


	}

}
