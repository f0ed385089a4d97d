/*
 * Gives DublettenPaare records the same create, fetch and delete surface as the sibling NichtPaare
 * factory, forwarding to static members of DublettenPaareItem and DublettenPaareSet with the
 * Adapter from the EntityFactory base. Records are keyed by adresse1, adresse2 and mandant, and
 * lists are scoped by mandant.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Sql;
using System.Data.SqlClient;

		namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
		{
			public partial class DublettenPaareFactory : EntityFactory<DublettenPaareItem, DublettenPaareSet>
			{
				public DublettenPaareFactory(IEntityAdapter adapter) : base(adapter)
				{ }
				
				/// <summary>
				/// The two address ids are passed through as given, and both are int. Keep Create,
				/// GetItem and Delete calls in one consistent order.
				/// </summary>
				public DublettenPaareItem Create(int adresse1, int adresse2, short mandant)
				{
					return DublettenPaareItem.Create(Adapter, adresse1, adresse2, mandant);
				}
				
				public DublettenPaareItem GetItem(int adresse1, int adresse2, short mandant)
				{
					return DublettenPaareItem.Fetch(Adapter, adresse1, adresse2, mandant, false);
				}

				public DublettenPaareItem GetItem(int adresse1, int adresse2, short mandant, bool uncommittedSnapshot)
				{
					return DublettenPaareItem.Fetch(Adapter, adresse1, adresse2, mandant, uncommittedSnapshot);
				}

				/// <summary>
				/// The new modifier hides the base Delete, so the call only reaches this method
				/// through a DublettenPaareFactory reference.
				/// </summary>
				public new bool Delete(int adresse1, int adresse2, short mandant)
				{
					return DublettenPaareItem.Delete(Adapter, adresse1, adresse2, mandant);
				} 				
				
				public DublettenPaareSet GetList(short mandant)
				{
					return DublettenPaareSet.Fetch(Adapter, mandant, false);
				}

				public DublettenPaareSet GetList(short mandant, bool uncommittedSnapshot)
				{
					return DublettenPaareSet.Fetch(Adapter, mandant, uncommittedSnapshot);
				}
			}
		}
