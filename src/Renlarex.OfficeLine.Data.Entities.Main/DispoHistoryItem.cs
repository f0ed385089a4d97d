using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main {

	#region DispoHistoryItem

	/// <summary>
	/// Represents a DispoHistoryItem item.
	/// </summary>
	[Serializable()]
	public class DispoHistoryItem : EntityItem {
		#region fields

		/// <summary>
		/// Identifies the Artikel field
		/// </summary>
		public const string ArtikelFieldID = "Artikel";
		/// <summary>
		/// Identifies the AuspraegungID field
		/// </summary>
		public const string AuspraegungIDFieldID = "AuspraegungID";
		/// <summary>
		/// Identifies the Periode field
		/// </summary>
		public const string PeriodeFieldID = "Periode";
		/// <summary>
		/// Identifies the Mandant field
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// Identifies the Timestamp field
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion fields

		#region constructors

		/// <summary>
		/// Initializes a new instance of the DispoHistoryItem class.
		/// </summary>
		public DispoHistoryItem() {
		}

		/// <summary>
		/// Initializes a new instance of the DispoHistoryItem class.
		/// </summary>
		public DispoHistoryItem(string artikel, int auspraegungID, int periode, short mandant) {
			this.Artikel = artikel;
			this.AuspraegungID = auspraegungID;
			this.Periode = periode;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance for the DispoHistoryItem class populating all property values from another instance of the same type.
		/// </summary>
		/// <param name="source">An instance of DispoHistoryItem to clone</param>
		public DispoHistoryItem(DispoHistoryItem source) {
			this.Clone(source);
		}

		#endregion constructors

		#region properties

		/// <summary>
		/// Gets or sets the value of the Artikel field.
		/// </summary>
		public string Artikel {
			get {
				return this.GetString(ArtikelFieldID);
			}
			set {
				this[ArtikelFieldID] = value;
			}
		}
		/// <summary>
		/// Gets or sets the value of the AuspraegungID field.
		/// </summary>
		public int AuspraegungID {
			get {
				return this.GetInt32(AuspraegungIDFieldID);
			}
			set {
				this[AuspraegungIDFieldID] = value;
			}
		}
		/// <summary>
		/// Gets or sets the value of the Periode field.
		/// </summary>
		public int Periode {
			get {
				return this.GetInt32(PeriodeFieldID);
			}
			set {
				this[PeriodeFieldID] = value;
			}
		}
		/// <summary>
		/// Gets or sets the value of the Mandant field.
		/// </summary>
		public short Mandant {
			get {
				return this.GetInt16(MandantFieldID);
			}
			set {
				this[MandantFieldID] = value;
			}
		}
		/// <summary>
		/// Gets or sets the value of the Timestamp field.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp {
			get {
				return this.GetBytes(TimestampFieldID);
			}
			set {
				this[TimestampFieldID] = value;
			}
		}

		#endregion properties

		#region overridden properties

		/// <summary>
		/// Gets the Type of the CLR type representing EntityItem data.
		/// </summary>
		public override Type EntityType {
			get {
				return typeof(DispoHistoryItem);
			}
		}

		#endregion overridden properties

		#region static methods

		/// <summary>
		/// Creates a new DispoHistoryItem instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance used to set the Adapter property of the newly created item</param>
		/// <param name="artikel">The artikel of the item to create</param>
		/// <param name="auspraegungID">The auspraegungid of the item to create</param>
		/// <param name="periode">The periode of the item to create</param>
		/// <param name="mandant">The mandant of the item to create</param>
		/// <returns>The newly created item.</returns>
		public static DispoHistoryItem Create(IEntityAdapter adapter, string artikel, int auspraegungID, int periode, short mandant) {
			// The object initializer assigns Adapter only after the constructor has set the four
			// key fields, so those setters run while the item has no adapter. Keep the key values
			// in the constructor call if this changes.
			return new DispoHistoryItem(artikel, auspraegungID, periode, mandant) { Adapter = adapter };
		}

		#region Fetch methods

		/// <summary>
		/// Fetches an item of type DispoHistoryItem from the data storage.
		/// </summary>
		/// <param name="adapter">The adapter instance used to fetch the item.</param>
		/// <param name="artikel">The artikel of the item to fetch</param>
		/// <param name="auspraegungID">The auspraegungid of the item to fetch</param>
		/// <param name="periode">The periode of the item to fetch</param>
		/// <param name="mandant">The mandant of the item to fetch</param>
		/// <returns>The item fetched or a null reference if it could not be found.</returns>
		public static DispoHistoryItem Fetch(IEntityAdapter adapter, string artikel, int auspraegungID, int periode, short mandant) {
			// Passes false, so callers of this overload never ask for uncommitted rows. Use the
			// six-argument overload to opt in.
			return Fetch(adapter, artikel, auspraegungID, periode, mandant, false);
		}

		/// <summary>
		/// Fetches an item of type DispoHistoryItem from the data storage.
		/// </summary>
		/// <param name="adapter">The adapter instance used to fetch the item.</param>
		/// <param name="artikel">The artikel of the item to fetch</param>
		/// <param name="auspraegungID">The auspraegungid of the item to fetch</param>
		/// <param name="periode">The periode of the item to fetch</param>
		/// <param name="mandant">The mandant of the item to fetch</param>
		/// <param name="uncommittedSnapshot">The uncommittedSnapshot indicating whether the search result will include rows not committed in the database at the time of search</param>
		/// <returns>The item fetched or a null reference if it could not be found.</returns>
		public static DispoHistoryItem Fetch(IEntityAdapter adapter, string artikel, int auspraegungID, int periode, short mandant, bool uncommittedSnapshot) {
			// The item is matched on all four fields together: Artikel, AuspraegungID, Periode and
			// Mandant. Leaving one out can match more than one row, and this method returns a
			// single item.
			QueryParameterList parameters = new QueryParameterList();
			// The flag is set before the clause parameters are added. Both travel in the same
			// parameter list to the adapter.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ArtikelFieldID, artikel);
			parameters.AddClauseParameter(AuspraegungIDFieldID, auspraegungID);
			parameters.AddClauseParameter(PeriodeFieldID, periode);
			parameters.AddClauseParameter(MandantFieldID, mandant);

			// If nothing matches, the null result from the adapter is passed straight back to the
			// caller.
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an item of type DispoHistoryItem from the data storage.
		/// </summary>
		/// <param name="adapter">The adapter instance used to fetch the item.</param>
		/// <param name="parameters">The parameters used to execute the search that will return the item</param>
		/// <returns>The item fetched or a null reference if it could not be found.</returns>
		public static DispoHistoryItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			// The adapter does all the work, so any exception it raises reaches the caller
			// unchanged.
			return adapter.Fetch<DispoHistoryItem>(parameters);
		}

		#endregion

		#region Delete methods

		/// <summary>
		/// Attempts to delete an item of type DispoHistoryItem from the data storage.
		/// </summary>
		/// <param name="adapter">The adapter instance used to delete the item.</param>
		/// <param name="artikel">The artikel of the item to be deleted</param>
		/// <param name="auspraegungID">The auspraegungid of the item to be deleted</param>
		/// <param name="periode">The periode of the item to be deleted</param>
		/// <param name="mandant">The mandant of the item to be deleted</param>
		/// <returns>true if operation succeeded, or false otherwise.</returns>
		public static bool Delete(IEntityAdapter adapter, string artikel, int auspraegungID, int periode, short mandant) {
			// Builds a throwaway item that holds only the four key values. Timestamp and Adapter
			// stay unset on it, and only this item is handed to TryDelete.
			DispoHistoryItem item = new DispoHistoryItem(artikel, auspraegungID, periode, mandant);
			// The outcome is reduced to a bool. Any detail the TryDelete result carries beyond
			// IsSucceeded is dropped here.
			return adapter.TryDelete(item).IsSucceeded;
		}

		#endregion

		#endregion static methods

		#region overridden methods

		/// <summary>
		/// Updates the properties of the object in memory that are related to the specified child entity.
		/// </summary>
		/// <param name="childEntity">The EntityItem being updated in the data storage.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity) {
		}

		#endregion overridden methods
	}

	#endregion DispoHistoryItem

	#region DispoHistorySet

	/// <summary>
	/// Represents a collection of DispoHistoryItem entities.
	/// </summary>
	[Serializable()]
	public class DispoHistorySet : EntitySet<DispoHistoryItem> {

		#region constructors

		/// <summary>
		/// Creates a new DispoHistorySet instance.
		/// </summary>
		public DispoHistorySet() {
		}

		#endregion constructors

		#region overridden properties

		/// <summary>
		/// Gets the Type of the CLR type representing DispoHistoryItem entities.
		/// </summary>
		public override Type EntityType {
			get {
				return typeof(DispoHistoryItem);
			}
		}

		#endregion overridden properties

		#region static methods

		/// <summary>
		/// Fetches an DispoHistorySet instance from the database using the specified value for the mandant field.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance to be used in the fetch operation.</param>
		/// <param name="mandant">The entity field value used in the search.</param>
		/// <returns>An instance of DispoHistorySet containing all instances of DispoHistoryItem meeting the specified criteria.</returns>
		public static DispoHistorySet Fetch(IEntityAdapter adapter, short mandant) {
			// Defaults to false, the same as the single-item Fetch. Every row for the given
			// Mandant is returned, with no further filter.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches an DispoHistorySet instance from the database using the specified value for the mandant field.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance to be used in the fetch operation.</param>
		/// <param name="mandant">The entity field value used in the search.</param>
		/// <param name="uncommittedSnapshot">The uncommittedSnapshot specifying whether to perform the fetch using snapshot isolation level</param>
		/// <returns>An instance of DispoHistorySet containing all instances of DispoHistoryItem meeting the specified criteria.</returns>
		public static DispoHistorySet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The field name comes from DispoHistoryItem's own constant. If the column is renamed
			// there, this filter follows.
			parameters.AddClauseParameter(DispoHistoryItem.MandantFieldID, mandant);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an DispoHistorySet instance from the database using the specified parameters.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter instance to be used in the fetch operation.</param>
		/// <param name="parameters">The parameters for the fetch operation</param>
		/// <returns>An instance of DispoHistorySet containing all instances of DispoHistoryItem meeting the specified criteria.</returns>
		public static DispoHistorySet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			return adapter.Fetch<DispoHistorySet>(parameters);
		}

		#region find

		/// <summary>
		/// Returns the first item from the collection that matches the specified search criteria.
		/// </summary>
		/// <param name="artikel">The artikel used in the evaluation.</param>
		/// <param name="auspraegungID">The auspraegungid used in the evaluation.</param>
		/// <param name="periode">The periode used in the evaluation.</param>
		/// <param name="mandant">The mandant used in the evaluation.</param>
		/// <returns>An item of type DispoHistoryItem.</returns>
		public DispoHistoryItem FindItem(string artikel, int auspraegungID, int periode, short mandant) {
			// Searches only the items already loaded in this set, not the database. Items not
			// fetched into the set will not be found.
			PredicatePropertyCollection propertyCollection = new PredicatePropertyCollection();
			propertyCollection.AddEquals(DispoHistoryItem.ArtikelFieldID, artikel);
			propertyCollection.AddEquals(DispoHistoryItem.AuspraegungIDFieldID, auspraegungID);
			propertyCollection.AddEquals(DispoHistoryItem.PeriodeFieldID, periode);
			propertyCollection.AddEquals(DispoHistoryItem.MandantFieldID, mandant);
			// Returns the first match in the set's current order. If the set holds duplicates of
			// the four key values, the later ones are never returned.
			return this.FindFirst(propertyCollection);
		}

		#endregion find

		#endregion static methods
	}

	#endregion DispoHistorySet
}
