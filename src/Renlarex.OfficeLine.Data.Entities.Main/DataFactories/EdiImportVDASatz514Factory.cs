/*
 * Forwards EdiImportVDASatz514 calls to static members of EdiImportVDASatz514Item and
 * EdiImportVDASatz514Set, adding the Adapter held by the base class. Create takes no key, and
 * GetItem and Delete take an int id. Lists are selected by mandant or by stapelPosId, and the two
 * overloads differ only in the type of the first argument.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Sql;
using System.Data.SqlClient;

		namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
		{
			public partial class EdiImportVDASatz514Factory : EntityFactory<EdiImportVDASatz514Item, EdiImportVDASatz514Set>
			{
				public EdiImportVDASatz514Factory(IEntityAdapter adapter) : base(adapter)
				{ }
				
				/// <summary>
				/// No key goes in, so Create is called with the adapter alone.
				/// </summary>
				public EdiImportVDASatz514Item Create()
				{
					return EdiImportVDASatz514Item.Create(Adapter);
				}
				
				public EdiImportVDASatz514Item GetItem(int id)
				{
					return EdiImportVDASatz514Item.Fetch(Adapter, id, false);
				}

				public EdiImportVDASatz514Item GetItem(int id, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz514Item.Fetch(Adapter, id, uncommittedSnapshot);
				}

				/// <summary>
				/// The new modifier hides the inherited Delete. The id is the only key needed.
				/// </summary>
				public new bool Delete(int id)
				{
					return EdiImportVDASatz514Item.Delete(Adapter, id);
				} 				
				
				/// <summary>
				/// Passing a short selects this. An int literal such as 2 picks the stapelPosId
				/// overload, so write (short)2 for a mandant.
				/// </summary>
				public EdiImportVDASatz514Set GetList(short mandant)
				{
					return EdiImportVDASatz514Set.Fetch(Adapter, mandant, false);
				}

				public EdiImportVDASatz514Set GetList(short mandant, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz514Set.Fetch(Adapter, mandant, uncommittedSnapshot);
				}
				
				public EdiImportVDASatz514Set GetList(int stapelPosId, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz514Set.Fetch(Adapter, stapelPosId, uncommittedSnapshot);
				}
			}
		}
