/*
 * Forwards EdiImportVDASatz511 operations to static members of EdiImportVDASatz511Item and
 * EdiImportVDASatz511Set, adding the Adapter held by the EntityFactory base. Items are created
 * without any key and are later found or deleted by an int id. Lists are selected by mandant or by
 * stapelPosId.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Sql;
using System.Data.SqlClient;

		namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
		{
			public partial class EdiImportVDASatz511Factory : EntityFactory<EdiImportVDASatz511Item, EdiImportVDASatz511Set>
			{
				public EdiImportVDASatz511Factory(IEntityAdapter adapter) : base(adapter)
				{ }
				
				/// <summary>
				/// No key is passed in, so Create receives only the adapter.
				/// </summary>
				public EdiImportVDASatz511Item Create()
				{
					return EdiImportVDASatz511Item.Create(Adapter);
				}
				
				public EdiImportVDASatz511Item GetItem(int id)
				{
					return EdiImportVDASatz511Item.Fetch(Adapter, id, false);
				}

				public EdiImportVDASatz511Item GetItem(int id, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz511Item.Fetch(Adapter, id, uncommittedSnapshot);
				}

				public new bool Delete(int id)
				{
					return EdiImportVDASatz511Item.Delete(Adapter, id);
				} 				
				
				/// <summary>
				/// A short mandant picks this overload. GetList(5, false) would call the
				/// stapelPosId overload instead, because the int literal matches int exactly, so
				/// cast with (short)5 to list by mandant.
				/// </summary>
				public EdiImportVDASatz511Set GetList(short mandant)
				{
					return EdiImportVDASatz511Set.Fetch(Adapter, mandant, false);
				}

				public EdiImportVDASatz511Set GetList(short mandant, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz511Set.Fetch(Adapter, mandant, uncommittedSnapshot);
				}
				
				/// <summary>
				/// Chosen for int arguments. Its parameter count matches the mandant overload, so
				/// the argument type alone decides which one runs.
				/// </summary>
				public EdiImportVDASatz511Set GetList(int stapelPosId, bool uncommittedSnapshot)
				{
					return EdiImportVDASatz511Set.Fetch(Adapter, stapelPosId, uncommittedSnapshot);
				}
			}
		}
