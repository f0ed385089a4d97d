/*
 * Forwards EdiImportVDASatz515 operations to static members of EdiImportVDASatz515Item and
 * EdiImportVDASatz515Set, with the Adapter from the EntityFactory base. Items are created without
 * a key and later accessed by an int id. Lists are filtered by mandant or by stapelPosId.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Sql;
using System.Data.SqlClient;

		namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
		{
			public partial class EdiImportVDASatz515Factory : EntityFactory<EdiImportVDASatz515Item, EdiImportVDASatz515Set>
			{
				public EdiImportVDASatz515Factory(IEntityAdapter adapter) : base(adapter)
				{ }
				
				/// <summary>
				/// The Item's Create is given only the adapter.
				/// </summary>
				public EdiImportVDASatz515Item Create()
				{
					return EdiImportVDASatz515Item.Create(Adapter);
				}
				
				public EdiImportVDASatz515Item GetItem(int id)
				{
					return EdiImportVDASatz515Item.Fetch(Adapter, id, false);
				}

				public EdiImportVDASatz515Item GetItem(int id, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz515Item.Fetch(Adapter, id, uncommittedSnapshot);
				}

				/// <summary>
				/// Declared new, hiding the base Delete for callers typed as this factory.
				/// </summary>
				public new bool Delete(int id)
				{
					return EdiImportVDASatz515Item.Delete(Adapter, id);
				} 				
				
				/// <summary>
				/// Only a short-typed argument reaches this overload. GetList(4, false) goes to the
				/// stapelPosId version, because the int literal is an exact match there.
				/// </summary>
				public EdiImportVDASatz515Set GetList(short mandant)
				{
					return EdiImportVDASatz515Set.Fetch(Adapter, mandant, false);
				}

				public EdiImportVDASatz515Set GetList(short mandant, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz515Set.Fetch(Adapter, mandant, uncommittedSnapshot);
				}
				
				public EdiImportVDASatz515Set GetList(int stapelPosId, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz515Set.Fetch(Adapter, stapelPosId, uncommittedSnapshot);
				}
			}
		}
