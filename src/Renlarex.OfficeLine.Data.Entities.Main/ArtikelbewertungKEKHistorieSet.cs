using System;
using System.Data.SqlClient;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main {
    /// <summary>
    /// This class represents the Table A_ALArtikelbewertungKEKHistorie
    /// </summary>
    [Serializable]
    public class ArtikelbewertungKEKHistorieSet : EntitySet<ArtikelbewertungKEKHistorieItem> {

        #region Constructors

	/// <summary>
	/// Default constructor.
	/// </summary>
	public ArtikelbewertungKEKHistorieSet()  {}

        #endregion


        /// <summary>
        /// Type of entity so items and sets can dynamically create each other.
        /// </summary>
        public override Type EntityType { get { return typeof(ArtikelbewertungKEKHistorieItem);} }

 
	/// <summary>
	/// Fetch existing <see cref="ArtikelbewertungKEKHistorieSet"/>.
	/// </summary>
	/// <param name="adapter">Entity adapter to use when querying.</param>
	/// <param name="mandant">mandant.</param>
	static public ArtikelbewertungKEKHistorieSet Fetch(IEntityAdapter adapter, short mandant) {
            // Loads the whole price history of the client, for all items and dates.
            return Fetch(adapter, mandant, false);
        }
	/// <summary>
	/// Fetch existing <see cref="ArtikelbewertungKEKHistorieSet"/>.
	/// </summary>
	/// <param name="adapter">Entity adapter to use when querying.</param>
	/// <param name="uncommittedSnapshot">whether or not to use uncommitted snapshots (dirty read).</param>
	/// <param name="mandant">mandant.</param>
	static public ArtikelbewertungKEKHistorieSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList() {UncommittedSnapshot = uncommittedSnapshot};

            // No item or date filter is applied here; narrow the query with the QueryParameterList
            // overload.
            parameters.AddClauseParameter(ArtikelbewertungKEKHistorieItem.MandantFieldID, mandant);


            return ArtikelbewertungKEKHistorieSet.Fetch(adapter, parameters);
        }

	/// <summary>
	/// Fetch an existing <see cref="ArtikelbewertungKEKHistorieSet"/>.
	/// </summary>
	/// <param name="adapter">Entity adapter to use when querying.</param>
	/// <param name="parameters">Parameter predicate list to use when querying.</param>
	static public ArtikelbewertungKEKHistorieSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            return adapter.Fetch<ArtikelbewertungKEKHistorieSet>(parameters);
        }

        /// <summary>
        /// Find an entity in the set.
        /// </summary>
        /// <param name="artikelnummer">artikelnummer.</param>
        /// <param name="auspraegungID">auspraegungID.</param>
        /// <param name="datum">datum.</param>
        /// <param name="mandant">mandant.</param>
        /// <returns>Entity or null if not found.</returns>
        public ArtikelbewertungKEKHistorieItem FindItem(string artikelnummer, int auspraegungID, DateTime datum, short mandant) {
            // Searches only the loaded items, not the database.
            PredicatePropertyCollection pk = new PredicatePropertyCollection();
            pk.AddEquals(ArtikelbewertungKEKHistorieItem.ArtikelnummerFieldID, artikelnummer);
            pk.AddEquals(ArtikelbewertungKEKHistorieItem.AuspraegungIDFieldID, auspraegungID);
            // Equality on the full DateTime; a date with a different time part does not match.
            pk.AddEquals(ArtikelbewertungKEKHistorieItem.DatumFieldID, datum);
            pk.AddEquals(ArtikelbewertungKEKHistorieItem.MandantFieldID, mandant);
            // Null when no loaded entry has this item, variant, date and client.
            return FindFirst(pk);
        }
    }
}
