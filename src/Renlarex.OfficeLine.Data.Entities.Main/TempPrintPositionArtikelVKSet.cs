namespace Renlarex.OfficeLine.Data.Entities.Main {
	using System;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// Represents a collection of TempPrintPositionArtikelVK entity objects.
	/// </summary>
	/// <remarks>
	/// This class is used to handle entity collections based on data from
	/// OfficeLine databases.
	/// </remarks>
	[Serializable()]
	public class TempPrintPositionArtikelVKSet : EntitySet<TempPrintPositionArtikelVKItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the TempPrintPositionArtikelVKSet class 
		/// without any elements.
		/// </summary>
		public TempPrintPositionArtikelVKSet() : base()
		{
		}

		#endregion

		#region Properties

		/// <summary>
		/// Returns the type of the entity handled by this data set.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(TempPrintPositionArtikelVKItem);
			}
		}

		#endregion

		#region Methods

		/// <summary>
		/// Searches for the item with the supplied parameters in this collection and 
		/// returns the first match.
		///	</summary>
		///
		/// <param name="connID">Value of the ConnID column</param>
		/// <param name="iD">Value of the ID column</param>
		/// <param name="infodruckId">Value of the InfodruckId column</param>
		/// <param name="infodruckDatum">Value of the InfodruckDatum column</param>
		///	<returns>
		/// A TempPrintPositionArtikelVKItem.
		///	</returns>
		public TempPrintPositionArtikelVKItem FindItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			// All four key values must match; FindFirst returns the first such item in the
			// collection, so duplicates after it are never seen.
			predicates.AddEquals(TempPrintPositionArtikelVKItem.ConnIDFieldID, connID);
			predicates.AddEquals(TempPrintPositionArtikelVKItem.IDFieldID, iD);
			predicates.AddEquals(TempPrintPositionArtikelVKItem.InfodruckIdFieldID, infodruckId);
			predicates.AddEquals(TempPrintPositionArtikelVKItem.InfodruckDatumFieldID, infodruckDatum);

			return (FindFirst(predicates));
		}

		#endregion

		#region Static methods

		/// <summary>
		/// Fetch all available TempPrintPositionArtikelVK data rows.
		/// </summary>
		public static TempPrintPositionArtikelVKSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Fetch all available TempPrintPositionArtikelVK data rows, using
		/// the 'uncommittedSnapshot' setting if appropriate.
		/// </summary>
		public static TempPrintPositionArtikelVKSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// An empty parameter list puts no filter on the query, so every row of this table is
			// loaded.
			return (Fetch(adapter, parameters));
		}

		/// <summary>
		/// Fetch all available TempPrintPositionArtikelVK data rows that match the 
		/// specified set of QueryParameters.
		/// </summary>
		public static TempPrintPositionArtikelVKSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return ((TempPrintPositionArtikelVKSet)adapter.Fetch<TempPrintPositionArtikelVKSet>(parameters));
		}

		#endregion
	}
}
