/*
 * Manages EdiExportStapel records by forwarding each method to a static member of
 * EdiExportStapelItem or EdiExportStapelSet, together with the Adapter supplied through the
 * constructor to EntityFactory. A record is keyed by stapelId and mandant. Lists are always
 * filtered by mandant.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Sql;
using System.Data.SqlClient;

		namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
		{
			public partial class EdiExportStapelFactory : EntityFactory<EdiExportStapelItem, EdiExportStapelSet>
			{
				public EdiExportStapelFactory(IEntityAdapter adapter) : base(adapter)
				{ }
				
				public EdiExportStapelItem Create(int stapelId, short mandant)
				{
					return EdiExportStapelItem.Create(Adapter, stapelId, mandant);
				}
				
				public EdiExportStapelItem GetItem(int stapelId, short mandant)
				{
					return EdiExportStapelItem.Fetch(Adapter, stapelId, mandant, false);
				}

				public EdiExportStapelItem GetItem(int stapelId, short mandant, bool uncommittedSnapshot)
				{
					return EdiExportStapelItem.Fetch(Adapter, stapelId, mandant, uncommittedSnapshot);
				}

				/// <summary>
				/// Declared new to hide an inherited Delete. The result is whatever
				/// EdiExportStapelItem.Delete returns.
				/// </summary>
				public new bool Delete(int stapelId, short mandant)
				{
					return EdiExportStapelItem.Delete(Adapter, stapelId, mandant);
				} 				
				
				public EdiExportStapelSet GetList(short mandant)
				{
					// A flag of false is passed. The next overload lets the caller choose the
					// flag.
					return EdiExportStapelSet.Fetch(Adapter, mandant, false);
				}

				public EdiExportStapelSet GetList(short mandant, bool uncommittedSnapshot)
				{
					return EdiExportStapelSet.Fetch(Adapter, mandant, uncommittedSnapshot);
				}
			}
		}
