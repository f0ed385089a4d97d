/*
 * Forwards EdiImportVDASatz518 operations to static members of EdiImportVDASatz518Item and
 * EdiImportVDASatz518Set, with the Adapter held by the base. Items are created without a key and
 * found or deleted by an int id. Lists are by mandant or by stapelPosId, told apart only by the
 * type of the first argument.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Sql;
using System.Data.SqlClient;

		namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
		{
			public partial class EdiImportVDASatz518Factory : EntityFactory<EdiImportVDASatz518Item, EdiImportVDASatz518Set>
			{
				public EdiImportVDASatz518Factory(IEntityAdapter adapter) : base(adapter)
				{ }
				
				/// <summary>
				/// Forwards only the adapter, since no key is given.
				/// </summary>
				public EdiImportVDASatz518Item Create()
				{
					return EdiImportVDASatz518Item.Create(Adapter);
				}
				
				public EdiImportVDASatz518Item GetItem(int id)
				{
					return EdiImportVDASatz518Item.Fetch(Adapter, id, false);
				}

				public EdiImportVDASatz518Item GetItem(int id, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz518Item.Fetch(Adapter, id, uncommittedSnapshot);
				}

				/// <summary>
				/// Declared new, so base-typed callers reach the inherited Delete instead.
				/// </summary>
				public new bool Delete(int id)
				{
					return EdiImportVDASatz518Item.Delete(Adapter, id);
				} 				
				
				/// <summary>
				/// Reached only with a short argument. GetList(9, true) resolves to the stapelPosId
				/// overload, because 9 is an int literal.
				/// </summary>
				public EdiImportVDASatz518Set GetList(short mandant)
				{
					return EdiImportVDASatz518Set.Fetch(Adapter, mandant, false);
				}

				public EdiImportVDASatz518Set GetList(short mandant, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz518Set.Fetch(Adapter, mandant, uncommittedSnapshot);
				}
				
				public EdiImportVDASatz518Set GetList(int stapelPosId, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz518Set.Fetch(Adapter, stapelPosId, uncommittedSnapshot);
				}
			}
		}
