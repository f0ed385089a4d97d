/*
 * Forwards EdiImportVDASatz513 operations to static members of EdiImportVDASatz513Item and
 * EdiImportVDASatz513Set, with the Adapter kept by the EntityFactory base. New items are created
 * without a key, and existing ones are addressed by an int id. Lists come per mandant or per
 * stapelPosID.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Sql;
using System.Data.SqlClient;

		namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
		{
			public partial class EdiImportVDASatz513Factory : EntityFactory<EdiImportVDASatz513Item, EdiImportVDASatz513Set>
			{
				public EdiImportVDASatz513Factory(IEntityAdapter adapter) : base(adapter)
				{ }
				
				/// <summary>
				/// Receives no key, so only the adapter is passed on.
				/// </summary>
				public EdiImportVDASatz513Item Create()
				{
					return EdiImportVDASatz513Item.Create(Adapter);
				}
				
				public EdiImportVDASatz513Item GetItem(int id)
				{
					return EdiImportVDASatz513Item.Fetch(Adapter, id, false);
				}

				public EdiImportVDASatz513Item GetItem(int id, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz513Item.Fetch(Adapter, id, uncommittedSnapshot);
				}

				public new bool Delete(int id)
				{
					return EdiImportVDASatz513Item.Delete(Adapter, id);
				} 				
				
				/// <summary>
				/// Requires a short argument. Calling GetList(3, true) with an int literal resolves
				/// to the stapelPosID overload below.
				/// </summary>
				public EdiImportVDASatz513Set GetList(short mandant)
				{
					return EdiImportVDASatz513Set.Fetch(Adapter, mandant, false);
				}

				public EdiImportVDASatz513Set GetList(short mandant, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz513Set.Fetch(Adapter, mandant, uncommittedSnapshot);
				}
				
				/// <summary>
				/// The int parameter decides this overload against the short mandant version with
				/// the same count.
				/// </summary>
				public EdiImportVDASatz513Set GetList(int stapelPosID, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz513Set.Fetch(Adapter, stapelPosID, uncommittedSnapshot);
				}
			}
		}
