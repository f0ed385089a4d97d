/*
 * Forwards EdiExportStapelbelege operations to static members of EdiExportStapelbelegeItem and
 * EdiExportStapelbelegeSet, adding the Adapter held by the EntityFactory base. An entry is keyed
 * by belID, stapelID and mandant. Lists can cover a whole mandant or one stapel within it.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Sql;
using System.Data.SqlClient;

		namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
		{
			public partial class EdiExportStapelbelegeFactory : EntityFactory<EdiExportStapelbelegeItem, EdiExportStapelbelegeSet>
			{
				public EdiExportStapelbelegeFactory(IEntityAdapter adapter) : base(adapter)
				{ }
				
				/// <summary>
				/// belID comes before stapelID in every keyed method. Both are int, so mixing them
				/// up compiles without warning.
				/// </summary>
				public EdiExportStapelbelegeItem Create(int belID, int stapelID, short mandant)
				{
					return EdiExportStapelbelegeItem.Create(Adapter, belID, stapelID, mandant);
				}
				
				public EdiExportStapelbelegeItem GetItem(int belID, int stapelID, short mandant)
				{
					return EdiExportStapelbelegeItem.Fetch(Adapter, belID, stapelID, mandant, false);
				}

				public EdiExportStapelbelegeItem GetItem(int belID, int stapelID, short mandant, bool uncommittedSnapshot)
				{
					return EdiExportStapelbelegeItem.Fetch(Adapter, belID, stapelID, mandant, uncommittedSnapshot);
				}

				/// <summary>
				/// The new modifier hides the inherited Delete. The three keys are forwarded in the
				/// same order.
				/// </summary>
				public new bool Delete(int belID, int stapelID, short mandant)
				{
					return EdiExportStapelbelegeItem.Delete(Adapter, belID, stapelID, mandant);
				} 				
				
				public EdiExportStapelbelegeSet GetList(short mandant)
				{
					return EdiExportStapelbelegeSet.Fetch(Adapter, mandant, false);
				}

				public EdiExportStapelbelegeSet GetList(short mandant, bool uncommittedSnapshot)
				{
					return EdiExportStapelbelegeSet.Fetch(Adapter, mandant, uncommittedSnapshot);
				}
				
				/// <summary>
				/// Overload resolution uses the parameter count. Three arguments select this stapel
				/// filter, and two select the mandant-only list.
				/// </summary>
				public EdiExportStapelbelegeSet GetList(int stapelID, short mandant, bool uncommittedSnapshot)
				{
					return EdiExportStapelbelegeSet.Fetch(Adapter, stapelID, mandant, uncommittedSnapshot);
				}
			}
		}
