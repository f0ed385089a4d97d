/*
 * Holds a collection of TempPrintPJRechnungenSteuerItem objects, which are loaded through an
 * IEntityAdapter with an optional uncommitted-snapshot flag. FindItem searches the loaded items in
 * memory by a six-part key, which adds Steuercode to the five key values used by the Main set.
 */
using System;
using System.Security.Principal;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{ 
	/// <summary>
	/// TempPrintPJRechnungenSteuerへのセット。
	/// </summary>
	[Serializable]
	public class TempPrintPJRechnungenSteuerSet : EntitySet< TempPrintPJRechnungenSteuerItem >
	{ 
		#region Constructors
		
		public TempPrintPJRechnungenSteuerSet()
		{
		}

		#endregion

		#region IEntitySet Overrides

		public override Type EntityType
		{
			get { return typeof(TempPrintPJRechnungenSteuerItem); }
		}
		#endregion

		public static TempPrintPJRechnungenSteuerSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}

		public static TempPrintPJRechnungenSteuerSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}
		public static TempPrintPJRechnungenSteuerSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPrintPJRechnungenSteuerSet>(parameters);
		}

		/// <summary>
		/// Each argument becomes an equality test under a literal property name. The Int16
		/// steuercode sits between printPosID and infodruckId, so it must be passed in that
		/// position. FindFirst returns the first held item that matches all six values.
		/// </summary>
		public TempPrintPJRechnungenSteuerItem FindItem(int connID, Int16 iD, int printPosID, Int16 steuercode, int infodruckId, DateTime infodruckDatum)
		{
			PredicatePropertyCollection predicate = new PredicatePropertyCollection();
			predicate.AddEquals("ConnID",      connID);
			predicate.AddEquals("ID",      iD);
			predicate.AddEquals("PrintPosID",      printPosID);
			predicate.AddEquals("Steuercode",      steuercode);
			predicate.AddEquals("InfodruckId",      infodruckId);
			predicate.AddEquals("InfodruckDatum",      infodruckDatum);
			return FindFirst(predicate);
		}
	}
}
