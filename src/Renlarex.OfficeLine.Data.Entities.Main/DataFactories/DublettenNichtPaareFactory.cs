/*
 * Routes every operation on DublettenNichtPaare records to static members of
 * DublettenNichtPaareItem and DublettenNichtPaareSet, adding the base class's Adapter. A record is
 * keyed by two addresses plus a mandant. Listing is always limited to one mandant.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Sql;
using System.Data.SqlClient;

		namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
		{
			public partial class DublettenNichtPaareFactory : EntityFactory<DublettenNichtPaareItem, DublettenNichtPaareSet>
			{
				public DublettenNichtPaareFactory(IEntityAdapter adapter) : base(adapter)
				{ }
				
				/// <summary>
				/// adresse1 and adresse2 are forwarded in the order given, and nothing here sorts
				/// or compares them. Since both are int, passing them the other way round still
				/// compiles.
				/// </summary>
				public DublettenNichtPaareItem Create(int adresse1, int adresse2, short mandant)
				{
					return DublettenNichtPaareItem.Create(Adapter, adresse1, adresse2, mandant);
				}
				
				public DublettenNichtPaareItem GetItem(int adresse1, int adresse2, short mandant)
				{
					return DublettenNichtPaareItem.Fetch(Adapter, adresse1, adresse2, mandant, false);
				}

				public DublettenNichtPaareItem GetItem(int adresse1, int adresse2, short mandant, bool uncommittedSnapshot)
				{
					return DublettenNichtPaareItem.Fetch(Adapter, adresse1, adresse2, mandant, uncommittedSnapshot);
				}

				/// <summary>
				/// Hides the inherited Delete through new. The three keys are forwarded in the same
				/// order as for Create.
				/// </summary>
				public new bool Delete(int adresse1, int adresse2, short mandant)
				{
					return DublettenNichtPaareItem.Delete(Adapter, adresse1, adresse2, mandant);
				} 				
				
				public DublettenNichtPaareSet GetList(short mandant)
				{
					return DublettenNichtPaareSet.Fetch(Adapter, mandant, false);
				}

				/// <summary>
				/// Only a mandant filter exists. There is no overload that lists by address.
				/// </summary>
				public DublettenNichtPaareSet GetList(short mandant, bool uncommittedSnapshot)
				{
					return DublettenNichtPaareSet.Fetch(Adapter, mandant, uncommittedSnapshot);
				}
			}
		}
