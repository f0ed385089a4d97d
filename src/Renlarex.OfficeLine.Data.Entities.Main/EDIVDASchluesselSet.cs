using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{	
	/// <summary>
	///  Represents a collection of EdiVDASchluesselItem-objects within a single <see cref="EdiVDASchluesselSet"/>.
	/// </summary>
	[Serializable]
    public class EdiVDASchluesselSet : EntitySet<EdiVDASchluesselItem>
	{
		/// <summary>
		/// Empty set, filled by the Fetch methods through the adapter.
		/// </summary>
		public EdiVDASchluesselSet() : base()
		{
		}

		/// <summary>
		/// Gets the <see cref="Type"/> of the EdiVDASchluesselItem, used in this <see cref="EdiVDASchluesselSet"/>.
		/// </summary>
		public override Type EntityType
		{
			// Must name the item type held in this set, or the data layer maps rows to the wrong
			// class.
			get { return typeof(EdiVDASchluesselItem); }
		}

		/// <summary>
		/// Executes the specified SQL statement and returns a new instance of the <see cref="EdiVDASchluesselSet"/> with <see cref="EdiVDASchluesselItem"/>-records in it.
		/// </summary>
		/// <param name="adapter">An open <see cref="Renlarex.OfficeLine.Data.IEntityAdapter"/> object.</param>
		/// <returns>More information about <see cref="EdiVDASchluesselSet"/> can be found in <a href="ms-help://OfficeLine2010/otherwise/html/b3b3dc95-2036-4cbd-8714-ed69786043cf.htm">Sets</a>.</returns>
        /// <exception cref="Renlarex.OfficeLine.Data.OfficeLineDataException">Normally a specific <see cref="Renlarex.OfficeLine.Data.OfficeLineDataException"/> of the data base will be thrown.</exception>
		public static EdiVDASchluesselSet Fetch(IEntityAdapter adapter)
		{
			// Uses false for uncommittedSnapshot, so the default load reads without that option.
			return Fetch(adapter, default(bool));
		}

		/// <summary>
		/// No clause parameters are added, so every row of the table is loaded.
		/// </summary>
		public static EdiVDASchluesselSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}

		public static EdiVDASchluesselSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
            // All other overloads end here; custom filters are passed in through parameters.
            return adapter.Fetch<EdiVDASchluesselSet>(parameters);
		}

		/// <summary>
		/// Methode sucht anhand der übergebenen Parameter der jeweiligen Eigenschaft (sprich Property) ein <see cref="EdiVDASchluesselItem"/>-Objekt im internen Zwischenspeicher (auch Caching genannt) der Entity.
		/// </summary>
		/// <param name="id"></param>
		/// <returns>Gibt entweder ein <see cref="EdiVDASchluesselItem"/>-Objekt zurück, Wenn nichts gefunden wird, dann wird Nothing zurückgegeben.</returns>
		public EdiVDASchluesselItem FindItem(int id)
		{
			// Searches only the items already loaded in this set, with no database round trip.
			// "Id" must match IdFieldID in the item class.
			return base.FindFirst("Id", id);
		}
	}
}
