/*
 * Forwards EdiImportStapelPositionen calls to static members of EdiImportStapelPositionenItem and
 * EdiImportStapelPositionenSet, adding the Adapter held by the base. Single positions are keyed by
 * one int id with no mandant. Lists, however, take a mandant, optionally with a stapelId.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Sql;
using System.Data.SqlClient;

		namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
		{
			public partial class EdiImportStapelPositionenFactory : EntityFactory<EdiImportStapelPositionenItem, EdiImportStapelPositionenSet>
			{
				public EdiImportStapelPositionenFactory(IEntityAdapter adapter) : base(adapter)
				{ }
				
				/// <summary>
				/// Only an id is taken. Unlike the lists below, the single-item methods take no
				/// mandant.
				/// </summary>
				public EdiImportStapelPositionenItem Create(int id)
				{
					return EdiImportStapelPositionenItem.Create(Adapter, id);
				}
				
				public EdiImportStapelPositionenItem GetItem(int id)
				{
					return EdiImportStapelPositionenItem.Fetch(Adapter, id, false);
				}

				public EdiImportStapelPositionenItem GetItem(int id, bool uncommittedSnapshot)
				{
					return EdiImportStapelPositionenItem.Fetch(Adapter, id, uncommittedSnapshot);
				}

				/// <summary>
				/// The new modifier hides the inherited Delete. Only the id is needed.
				/// </summary>
				public new bool Delete(int id)
				{
					return EdiImportStapelPositionenItem.Delete(Adapter, id);
				} 				
				
				public EdiImportStapelPositionenSet GetList(short mandant)
				{
					return EdiImportStapelPositionenSet.Fetch(Adapter, mandant, false);
				}

				public EdiImportStapelPositionenSet GetList(short mandant, bool uncommittedSnapshot)
				{
					return EdiImportStapelPositionenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
				}
				
				/// <summary>
				/// The three-argument form narrows the mandant's list to one stapelId.
				/// </summary>
				public EdiImportStapelPositionenSet GetList(int stapelId, short mandant, bool uncommittedSnapshot)
				{
					return EdiImportStapelPositionenSet.Fetch(Adapter, stapelId, mandant, uncommittedSnapshot);
				}
			}
		}
