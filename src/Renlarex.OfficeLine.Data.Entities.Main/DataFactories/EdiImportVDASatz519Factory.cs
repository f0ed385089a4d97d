/*
 * Forwards EdiImportVDASatz519 operations to static members of EdiImportVDASatz519Item and
 * EdiImportVDASatz519Set, adding the Adapter from the EntityFactory base. Create is keyless, and
 * GetItem and Delete take an int id. Lists can be fetched per mandant or per stapelPosId.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Sql;
using System.Data.SqlClient;

		namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
		{
			public partial class EdiImportVDASatz519Factory : EntityFactory<EdiImportVDASatz519Item, EdiImportVDASatz519Set>
			{
				public EdiImportVDASatz519Factory(IEntityAdapter adapter) : base(adapter)
				{ }
				
				/// <summary>
				/// No key is supplied, so the Item's Create receives just the adapter.
				/// </summary>
				public EdiImportVDASatz519Item Create()
				{
					return EdiImportVDASatz519Item.Create(Adapter);
				}
				
				public EdiImportVDASatz519Item GetItem(int id)
				{
					return EdiImportVDASatz519Item.Fetch(Adapter, id, false);
				}

				public EdiImportVDASatz519Item GetItem(int id, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz519Item.Fetch(Adapter, id, uncommittedSnapshot);
				}

				/// <summary>
				/// The new modifier hides the base Delete. Only the id is forwarded.
				/// </summary>
				public new bool Delete(int id)
				{
					return EdiImportVDASatz519Item.Delete(Adapter, id);
				} 				
				
				/// <summary>
				/// A short argument selects this overload. An int literal such as 6 selects the
				/// stapelPosId one, so cast to short for a mandant.
				/// </summary>
				public EdiImportVDASatz519Set GetList(short mandant)
				{
					return EdiImportVDASatz519Set.Fetch(Adapter, mandant, false);
				}

				public EdiImportVDASatz519Set GetList(short mandant, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz519Set.Fetch(Adapter, mandant, uncommittedSnapshot);
				}
				
				public EdiImportVDASatz519Set GetList(int stapelPosId, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz519Set.Fetch(Adapter, stapelPosId, uncommittedSnapshot);
				}
			}
		}
