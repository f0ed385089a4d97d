/*
 * Wraps EdiImportStapel records behind instance methods, each calling the matching static Create,
 * Fetch or Delete on EdiImportStapelItem, or Fetch on EdiImportStapelSet, with the Adapter from
 * EntityFactory. Records are keyed by id and mandant. Lists are always per mandant.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Sql;
using System.Data.SqlClient;

		namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
		{
			public partial class EdiImportStapelFactory : EntityFactory<EdiImportStapelItem, EdiImportStapelSet>
			{
				public EdiImportStapelFactory(IEntityAdapter adapter) : base(adapter)
				{ }
				
				public EdiImportStapelItem Create(int id, short mandant)
				{
					return EdiImportStapelItem.Create(Adapter, id, mandant);
				}
				
				public EdiImportStapelItem GetItem(int id, short mandant)
				{
					return EdiImportStapelItem.Fetch(Adapter, id, mandant, false);
				}

				public EdiImportStapelItem GetItem(int id, short mandant, bool uncommittedSnapshot)
				{
					return EdiImportStapelItem.Fetch(Adapter, id, mandant, uncommittedSnapshot);
				}

				/// <summary>
				/// Declared new, which hides the inherited Delete for callers typed as this
				/// factory.
				/// </summary>
				public new bool Delete(int id, short mandant)
				{
					return EdiImportStapelItem.Delete(Adapter, id, mandant);
				} 				
				
				public EdiImportStapelSet GetList(short mandant)
				{
					return EdiImportStapelSet.Fetch(Adapter, mandant, false);
				}

				public EdiImportStapelSet GetList(short mandant, bool uncommittedSnapshot)
				{
					// The mandant and flag go to Fetch unchanged.
					return EdiImportStapelSet.Fetch(Adapter, mandant, uncommittedSnapshot);
				}
			}
		}
