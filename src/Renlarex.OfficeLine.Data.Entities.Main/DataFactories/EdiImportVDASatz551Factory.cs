/*
 * Forwards EdiImportVDASatz551 operations to static members of EdiImportVDASatz551Item and
 * EdiImportVDASatz551Set, with the Adapter held by EntityFactory. Items are created without a key
 * and accessed afterwards by an int id. Lists are filtered by mandant or by stapelPosId, and the
 * two list overloads share an argument count.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Sql;
using System.Data.SqlClient;

		namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
		{
			public partial class EdiImportVDASatz551Factory : EntityFactory<EdiImportVDASatz551Item, EdiImportVDASatz551Set>
			{
				public EdiImportVDASatz551Factory(IEntityAdapter adapter) : base(adapter)
				{ }
				
				/// <summary>
				/// Only the adapter is passed, because this Create has no key.
				/// </summary>
				public EdiImportVDASatz551Item Create()
				{
					return EdiImportVDASatz551Item.Create(Adapter);
				}
				
				public EdiImportVDASatz551Item GetItem(int id)
				{
					return EdiImportVDASatz551Item.Fetch(Adapter, id, false);
				}

				public EdiImportVDASatz551Item GetItem(int id, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz551Item.Fetch(Adapter, id, uncommittedSnapshot);
				}

				/// <summary>
				/// Declared new to hide the inherited Delete, so it applies only through this
				/// factory's type.
				/// </summary>
				public new bool Delete(int id)
				{
					return EdiImportVDASatz551Item.Delete(Adapter, id);
				} 				
				
				/// <summary>
				/// Needs a short-typed mandant. GetList(8, false) binds to the stapelPosId
				/// overload, because the literal is an int.
				/// </summary>
				public EdiImportVDASatz551Set GetList(short mandant)
				{
					return EdiImportVDASatz551Set.Fetch(Adapter, mandant, false);
				}

				public EdiImportVDASatz551Set GetList(short mandant, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz551Set.Fetch(Adapter, mandant, uncommittedSnapshot);
				}
				
				public EdiImportVDASatz551Set GetList(int stapelPosId, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz551Set.Fetch(Adapter, stapelPosId, uncommittedSnapshot);
				}
			}
		}
