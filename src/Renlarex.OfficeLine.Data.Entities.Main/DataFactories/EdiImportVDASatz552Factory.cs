/*
 * Forwards EdiImportVDASatz552 operations to static members of EdiImportVDASatz552Item and
 * EdiImportVDASatz552Set, adding the base class's Adapter. Creation takes no key, and lookup and
 * deletion use an int id. Lists come per mandant or per stapelPosId, and the type of the first
 * argument picks between them.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Sql;
using System.Data.SqlClient;

		namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
		{
			public partial class EdiImportVDASatz552Factory : EntityFactory<EdiImportVDASatz552Item, EdiImportVDASatz552Set>
			{
				public EdiImportVDASatz552Factory(IEntityAdapter adapter) : base(adapter)
				{ }
				
				/// <summary>
				/// Create forwards the adapter alone, since no key is given.
				/// </summary>
				public EdiImportVDASatz552Item Create()
				{
					return EdiImportVDASatz552Item.Create(Adapter);
				}
				
				public EdiImportVDASatz552Item GetItem(int id)
				{
					return EdiImportVDASatz552Item.Fetch(Adapter, id, false);
				}

				public EdiImportVDASatz552Item GetItem(int id, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz552Item.Fetch(Adapter, id, uncommittedSnapshot);
				}

				/// <summary>
				/// The new modifier hides the base Delete. The bool result comes straight from the
				/// Item.
				/// </summary>
				public new bool Delete(int id)
				{
					return EdiImportVDASatz552Item.Delete(Adapter, id);
				} 				
				
				/// <summary>
				/// Only a short argument lands here. With an int literal such as 5, the stapelPosId
				/// overload is called instead, so cast with (short)5 to list by mandant.
				/// </summary>
				public EdiImportVDASatz552Set GetList(short mandant)
				{
					return EdiImportVDASatz552Set.Fetch(Adapter, mandant, false);
				}

				public EdiImportVDASatz552Set GetList(short mandant, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz552Set.Fetch(Adapter, mandant, uncommittedSnapshot);
				}
				
				public EdiImportVDASatz552Set GetList(int stapelPosId, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz552Set.Fetch(Adapter, stapelPosId, uncommittedSnapshot);
				}
			}
		}
