/*
 * Forwards EdiExportStapelpositionen operations to static members of EdiExportStapelpositionenItem
 * and EdiExportStapelpositionenSet, adding the base class's Adapter. A single position is keyed by
 * six values: feld, satzart, kennung, typ, stapelID and mandant. Lists can be fetched per mandant
 * or per stapel within a mandant. The factory has no state of its own beyond the adapter.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Sql;
using System.Data.SqlClient;

		namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
		{
			public partial class EdiExportStapelpositionenFactory : EntityFactory<EdiExportStapelpositionenItem, EdiExportStapelpositionenSet>
			{
				public EdiExportStapelpositionenFactory(IEntityAdapter adapter) : base(adapter)
				{ }
				
				/// <summary>
				/// The three string keys are forwarded as they are, with no null or trimming check
				/// here. Any such handling is left to the Item's Create.
				/// </summary>
				public EdiExportStapelpositionenItem Create(short feld, string satzart, string kennung, string typ, int stapelID, short mandant)
				{
					return EdiExportStapelpositionenItem.Create(Adapter, feld, satzart, kennung, typ, stapelID, mandant);
				}
				
				/// <summary>
				/// Use the same six values, in the same order, as were used in Create. The strings
				/// satzart, kennung and typ share a type, so swapping them still compiles.
				/// </summary>
				public EdiExportStapelpositionenItem GetItem(short feld, string satzart, string kennung, string typ, int stapelID, short mandant)
				{
					return EdiExportStapelpositionenItem.Fetch(Adapter, feld, satzart, kennung, typ, stapelID, mandant, false);
				}

				public EdiExportStapelpositionenItem GetItem(short feld, string satzart, string kennung, string typ, int stapelID, short mandant, bool uncommittedSnapshot)
				{
					return EdiExportStapelpositionenItem.Fetch(Adapter, feld, satzart, kennung, typ, stapelID, mandant, uncommittedSnapshot);
				}

				/// <summary>
				/// The new modifier hides a base Delete. The bool result is passed straight back
				/// from the Item.
				/// </summary>
				public new bool Delete(short feld, string satzart, string kennung, string typ, int stapelID, short mandant)
				{
					return EdiExportStapelpositionenItem.Delete(Adapter, feld, satzart, kennung, typ, stapelID, mandant);
				} 				
				
				public EdiExportStapelpositionenSet GetList(short mandant)
				{
					return EdiExportStapelpositionenSet.Fetch(Adapter, mandant, false);
				}

				public EdiExportStapelpositionenSet GetList(short mandant, bool uncommittedSnapshot)
				{
					return EdiExportStapelpositionenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
				}
				
				/// <summary>
				/// With three arguments this overload is chosen. The two-argument form lists the
				/// whole mandant.
				/// </summary>
				public EdiExportStapelpositionenSet GetList(int stapelID, short mandant, bool uncommittedSnapshot)
				{
					return EdiExportStapelpositionenSet.Fetch(Adapter, stapelID, mandant, uncommittedSnapshot);
				}
			}
		}
