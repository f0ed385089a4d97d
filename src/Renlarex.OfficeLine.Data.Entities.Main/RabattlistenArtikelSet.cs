/*
 * Loads collections of discount-list article rows through an IEntityAdapter. Each convenience
 * overload builds a QueryParameterList of equality clauses and hands it to Fetch(adapter,
 * parameters), which passes it to the generic adapter fetch. The clause names used here must
 * therefore match the column names the adapter resolves. The filters cover a whole Mandant, one
 * discount list, or one article variant, and FindItem then searches the rows this set already
 * holds.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Data.Entities.Main;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class RabattlistenArtikelSet : EntitySet<RabattlistenArtikelItem>
	{
		public RabattlistenArtikelSet()
		{
		}
	 
		public override Type EntityType
		{
			get { return typeof(RabattlistenArtikelItem); }
		}
		
		public static RabattlistenArtikelSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to a committed read; use the three-argument overload with true to get an
			// uncommitted snapshot.
			return Fetch(adapter,mandant,false);
		}

		public static RabattlistenArtikelSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter,parameters);
		}

		
		public static RabattlistenArtikelSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<RabattlistenArtikelSet>(@parameters);
		}
		
		public RabattlistenArtikelItem FindItem( int iD )
		{
			// Matches on the ID field alone, not on Mandant, among this set's items.
			return base.FindFirst("ID",iD);
		}

		public static RabattlistenArtikelSet FetchByRabattlisten(IEntityAdapter adapter, short mandant, int listeID, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Mandant", mandant);
			// ListeID is the column that RabattlistenItem.UpdateConstrainedData fills from the
			// parent list's ID, so this returns the rows linked to that list.
			parameters.AddClauseParameter("ListeID", listeID);

			return Fetch(adapter,parameters);
		}

		public static RabattlistenArtikelSet FetchByArtikelVarianten(IEntityAdapter adapter, string artikelnummer, short mandant, int auspraegungID, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Artikelnummer", artikelnummer);
			parameters.AddClauseParameter("Mandant", mandant);
			parameters.AddClauseParameter("AuspraegungID", auspraegungID);

			return Fetch(adapter,parameters);
		}


	}

}
