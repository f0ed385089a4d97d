/*
 * Handles EdiImportVDASatz512 records by forwarding to static Create, Fetch and Delete members on
 * EdiImportVDASatz512Item, and Fetch on EdiImportVDASatz512Set, with the base class's Adapter.
 * Creation takes no key, and later lookup and deletion use an int id. Lists are filtered by
 * mandant or by stapelPosId.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Sql;
using System.Data.SqlClient;

		namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
		{
			public partial class EdiImportVDASatz512Factory : EntityFactory<EdiImportVDASatz512Item, EdiImportVDASatz512Set>
			{
				public EdiImportVDASatz512Factory(IEntityAdapter adapter) : base(adapter)
				{ }
				
				/// <summary>
				/// Create gets no key argument, only the adapter.
				/// </summary>
				public EdiImportVDASatz512Item Create()
				{
					return EdiImportVDASatz512Item.Create(Adapter);
				}
				
				public EdiImportVDASatz512Item GetItem(int id)
				{
					return EdiImportVDASatz512Item.Fetch(Adapter, id, false);
				}

				public EdiImportVDASatz512Item GetItem(int id, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz512Item.Fetch(Adapter, id, uncommittedSnapshot);
				}

				/// <summary>
				/// Declared new to hide the base Delete, so it is reached only through this
				/// factory's type.
				/// </summary>
				public new bool Delete(int id)
				{
					return EdiImportVDASatz512Item.Delete(Adapter, id);
				} 				
				
				public EdiImportVDASatz512Set GetList(short mandant)
				{
					return EdiImportVDASatz512Set.Fetch(Adapter, mandant, false);
				}

				public EdiImportVDASatz512Set GetList(short mandant, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz512Set.Fetch(Adapter, mandant, uncommittedSnapshot);
				}
				
				/// <summary>
				/// Both list overloads take two arguments, so an int first argument selects this
				/// one. A literal such as 7 is an int, so a short cast is needed to reach the
				/// mandant overload.
				/// </summary>
				public EdiImportVDASatz512Set GetList(int stapelPosId, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz512Set.Fetch(Adapter, stapelPosId, uncommittedSnapshot);
				}
			}
		}
