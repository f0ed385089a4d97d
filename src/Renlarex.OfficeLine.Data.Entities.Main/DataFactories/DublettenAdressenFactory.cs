/*
 * Hands out DublettenAdressen items and sets by calling static Create, Fetch and Delete members on
 * DublettenAdressenItem and DublettenAdressenSet, with the Adapter held by the EntityFactory base
 * as their first argument. Items are keyed by adresse together with mandant. Lists need a mandant,
 * and this factory has no unfiltered list.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Sql;
using System.Data.SqlClient;

		namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
		{
			public partial class DublettenAdressenFactory : EntityFactory<DublettenAdressenItem, DublettenAdressenSet>
			{
				public DublettenAdressenFactory(IEntityAdapter adapter) : base(adapter)
				{ }
				
				public DublettenAdressenItem Create(int adresse, short mandant)
				{
					return DublettenAdressenItem.Create(Adapter, adresse, mandant);
				}
				
				public DublettenAdressenItem GetItem(int adresse, short mandant)
				{
					return DublettenAdressenItem.Fetch(Adapter, adresse, mandant, false);
				}

				public DublettenAdressenItem GetItem(int adresse, short mandant, bool uncommittedSnapshot)
				{
					return DublettenAdressenItem.Fetch(Adapter, adresse, mandant, uncommittedSnapshot);
				}

				/// <summary>
				/// The new modifier hides a Delete inherited from EntityFactory, so base-typed
				/// callers bypass this two-key form.
				/// </summary>
				public new bool Delete(int adresse, short mandant)
				{
					return DublettenAdressenItem.Delete(Adapter, adresse, mandant);
				} 				
				
				public DublettenAdressenSet GetList(short mandant)
				{
					return DublettenAdressenSet.Fetch(Adapter, mandant, false);
				}

				public DublettenAdressenSet GetList(short mandant, bool uncommittedSnapshot)
				{
					// The mandant and the flag reach Fetch unchanged.
					return DublettenAdressenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
				}
			}
		}
