/*
 * Typed collection of TempIntrastatMeldungItem rows. The Fetch overloads load rows through the
 * adapter with Mandant as the only clause parameter, and FindItem picks one of the loaded items by
 * ID without calling the adapter.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.Core.ComponentModel;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Contains a collection of TempIntrastatMeldungItem objects. The ItemType is TempIntrastatMeldungItem.
	/// </summary>
	[Serializable()]
	public class TempIntrastatMeldungSet : EntitySet<TempIntrastatMeldungItem>
	{
		#region Class Methods
		public TempIntrastatMeldungSet()
		{
		}
		#endregion
		#region " Entity Properties "
		/// <summary>
		/// Reports the item type, not the set type.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(TempIntrastatMeldungItem);
			}
		}
		#endregion
		#region Class Fetch Methods
		public static TempIntrastatMeldungSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults uncommittedSnapshot to false.
			return TempIntrastatMeldungSet.Fetch(adapter, mandant, false);
		}
		public static TempIntrastatMeldungSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// This is the only clause parameter, named by TempIntrastatMeldungItem.MandantFieldID.
			parameters.AddClauseParameter(TempIntrastatMeldungItem.MandantFieldID, mandant);
			return TempIntrastatMeldungSet.Fetch(adapter, parameters);
		}
		public static TempIntrastatMeldungSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempIntrastatMeldungSet>(parameters);
		}
		public TempIntrastatMeldungItem FindItem(int iD)
		{
			// Uses the name-and-value overload of FindFirst because only one field is compared,
			// unlike the two-predicate search in TempGRPRessourcenbelegungSet.
			return this.FindFirst(TempIntrastatMeldungItem.IDFieldID, iD);
		}
		#endregion
	}
}
