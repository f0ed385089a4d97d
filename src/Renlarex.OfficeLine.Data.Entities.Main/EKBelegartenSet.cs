using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{	
	/// <summary>
	///  Represents a collection of EKBelegartenItem-objects within a single <see cref="EKBelegartenSet"/>.
	/// </summary>
	[Serializable]
    public class EKBelegartenSet : EntitySet<EKBelegartenItem>
	{
		/// <summary>
		/// Empty set, filled by the Fetch methods.
		/// </summary>
		public EKBelegartenSet() : base()
		{
		}

		/// <summary>
		/// Gets the <see cref="Type"/> of the EKBelegartenItem, used in this <see cref="EKBelegartenSet"/>.
		/// </summary>
		public override Type EntityType
		{
			// Must name the item type held in this set.
			get { return typeof(EKBelegartenItem); }
		}

		/// <summary>
		/// Executes the specified SQL statement and returns a new instance of the <see cref="EKBelegartenSet"/> with <see cref="EKBelegartenItem"/>-records in it.
		/// </summary>
		/// <param name="adapter">An open <see cref="Renlarex.OfficeLine.Data.IEntityAdapter"/> object.</param>
		/// <returns>More information about <see cref="EKBelegartenSet"/> can be found in <a href="ms-help://OfficeLine2010/otherwise/html/b3b3dc95-2036-4cbd-8714-ed69786043cf.htm">Sets</a>.</returns>
        /// <exception cref="Renlarex.OfficeLine.Data.OfficeLineDataException">Normally a specific <see cref="Renlarex.OfficeLine.Data.OfficeLineDataException"/> of the data base will be thrown.</exception>
		public static EKBelegartenSet Fetch(IEntityAdapter adapter)
		{
			// Uses false for uncommittedSnapshot.
			return Fetch(adapter, default(bool));
		}

		/// <summary>
		/// No clause is added, so the whole table is loaded.
		/// </summary>
		public static EKBelegartenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}

		public static EKBelegartenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
            // All other overloads end here; custom filters are passed in through parameters.
            return adapter.Fetch<EKBelegartenSet>(parameters);
		}

		/// <summary>
		/// Methode sucht anhand der übergebenen Parameter der jeweiligen Eigenschaft (sprich Property) ein <see cref="EKBelegartenItem"/>-Objekt im internen Zwischenspeicher (auch Caching genannt) der Entity.
		/// </summary>
		/// <param name="kennzeichen"></param>
		/// <returns>Gibt entweder ein <see cref="EKBelegartenItem"/>-Objekt zurück, Wenn nichts gefunden wird, dann wird Nothing zurückgegeben.</returns>
		public EKBelegartenItem FindItem(string kennzeichen)
		{
			// Searches only the items already loaded in this set. "Kennzeichen" must match
			// KennzeichenFieldID in the item class.
			return base.FindFirst("Kennzeichen", kennzeichen);
		}
	}
}
