/*
 * Forwards EdiImportVDASatz517 operations to static members of EdiImportVDASatz517Item and
 * EdiImportVDASatz517Set, adding the Adapter held by the EntityFactory base. Creation is keyless,
 * and lookup and deletion use an int iD. Lists are selected by mandant or stapelPosId, two
 * overloads with the same argument count.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Sql;
using System.Data.SqlClient;

		namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
		{
			public partial class EdiImportVDASatz517Factory : EntityFactory<EdiImportVDASatz517Item, EdiImportVDASatz517Set>
			{
				public EdiImportVDASatz517Factory(IEntityAdapter adapter) : base(adapter)
				{ }
				
				/// <summary>
				/// Takes no key, so only the adapter is forwarded.
				/// </summary>
				public EdiImportVDASatz517Item Create()
				{
					return EdiImportVDASatz517Item.Create(Adapter);
				}
				
				public EdiImportVDASatz517Item GetItem(int iD)
				{
					return EdiImportVDASatz517Item.Fetch(Adapter, iD, false);
				}

				public EdiImportVDASatz517Item GetItem(int iD, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz517Item.Fetch(Adapter, iD, uncommittedSnapshot);
				}

				/// <summary>
				/// The new modifier hides the inherited Delete. The key here is iD.
				/// </summary>
				public new bool Delete(int iD)
				{
					return EdiImportVDASatz517Item.Delete(Adapter, iD);
				} 				
				
				/// <summary>
				/// Needs a short. An int literal argument, for example 1, binds to the stapelPosId
				/// overload, so a cast is required to list by mandant.
				/// </summary>
				public EdiImportVDASatz517Set GetList(short mandant)
				{
					return EdiImportVDASatz517Set.Fetch(Adapter, mandant, false);
				}

				public EdiImportVDASatz517Set GetList(short mandant, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz517Set.Fetch(Adapter, mandant, uncommittedSnapshot);
				}
				
				public EdiImportVDASatz517Set GetList(int stapelPosId, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz517Set.Fetch(Adapter, stapelPosId, uncommittedSnapshot);
				}
			}
		}
