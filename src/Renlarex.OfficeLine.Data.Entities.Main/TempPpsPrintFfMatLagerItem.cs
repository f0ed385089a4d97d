using System;
using System.ComponentModel;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.CompilerServices;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    #region Entity: TempPpsPrintFfMatLagerItem
    /// <summary>
    /// Entity <see cref="TempPpsPrintFfMatLagerItem">TempPpsPrintFfMatLagerItem</see> is a desired record within the <see cref="TempPpsPrintFfMatLagerSet">TempPpsPrintFfMatLagerSet</see> collection.
    /// </summary>
    [Serializable()]
    public class TempPpsPrintFfMatLagerItem : EntityItem
	{
		#region Constants

        /// <summary>
        /// Identifier for the ConnID field
        /// </summary>
        public const string ConnIDFieldID = "ConnID";
        /// <summary>
        /// Identifier for the Id field
        /// </summary>
        public const string IdFieldID = "Id";
        /// <summary>
        /// Identifier for the Menge field
        /// </summary>
        public const string MengeFieldID = "Menge";
        /// <summary>
        /// Identifier for the SMenge field
        /// </summary>
        public const string SMengeFieldID = "SMenge";
        /// <summary>
        /// Identifier for the Mengeneinheit field
        /// </summary>
        public const string MengeneinheitFieldID = "Mengeneinheit";
        /// <summary>
        /// Identifier for the Nks field
        /// </summary>
        public const string NksFieldID = "Nks";
        /// <summary>
        /// Identifier for the PlatzId field
        /// </summary>
        public const string PlatzIdFieldID = "PlatzId";
        /// <summary>
        /// Identifier for the Lagerkennung field
        /// </summary>
        public const string LagerkennungFieldID = "Lagerkennung";
        /// <summary>
        /// Identifier for the Lagerlabel field
        /// </summary>
        public const string LagerlabelFieldID = "Lagerlabel";
        /// <summary>
        /// Identifier for the Timestamp field
        /// </summary>
        public const string TimestampFieldID = "Timestamp";
        
		#endregion

        #region Constructors and Destructors

        /// <summary>
        /// Initializes a new instance of the <see cref="TempPpsPrintFfMatLagerItem">TempPpsPrintFfMatLagerItem</see> class.
        /// </summary>
        public TempPpsPrintFfMatLagerItem()
        {

        }

        /// <summary>
        /// Initializes a new instance of the <see cref="TempPpsPrintFfMatLagerItem">TempPpsPrintFfMatLagerItem</see> class.
        /// </summary>              
        /// <param name="connID">The ConnID</param>
        /// <param name="id">The Id</param>
        public TempPpsPrintFfMatLagerItem(int connID, int id)
        {

            // ConnID and Id together form the key used by Fetch, Delete and FindItem, so both must
            // be set before the record is stored or looked up.
            ConnID = connID;

            Id = id;
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="TempPpsPrintFfMatLagerItem">TempPpsPrintFfMatLagerItem</see> class.
        /// </summary>
        /// <param name="source">The source item to clone from</param>
        public TempPpsPrintFfMatLagerItem(TempPpsPrintFfMatLagerItem source)
		{
			// Clone copies the field values of the source item; the source must not be null.
			Clone(source);
		}

        #endregion

        #region Public Properties

        /// <summary>
        /// Value field referenced by ConnID.
        /// </summary>
        /// <value>The ConnID.</value>
        public int ConnID
        {
            get
            {
                // GetInt32 reads the stored key field; a record built with the parameterless
                // constructor has no key until ConnID is assigned.
                return GetInt32(ConnIDFieldID);
            }
            set
            {
                // Writes go through the indexer under the field constant, so the property name and
                // the column identifier must stay in step.
                this[ConnIDFieldID] = value;
            }
        }

        /// <summary>
        /// Value field referenced by Id.
        /// </summary>
        /// <value>The Id.</value>
        public int Id
        {
            get
            {
                return GetInt32(IdFieldID);
            }
            set
            {
                this[IdFieldID] = value;
            }
        }

        /// <summary>
        /// Value field referenced by Menge with additional Menge field name.
        /// </summary>
        /// <value>The Menge.</value>
        public decimal? Menge
        {
            get
            {
                // The nullable getter keeps a missing quantity distinct from zero; MengeValue
                // gives a plain decimal for callers that cannot handle null.
                return GetNullableDecimal(MengeFieldID);
            }
            set
            {
                this[MengeFieldID] = value;
            }
        }
        /// <summary>
        /// Read-only value field referenced by Menge.
        /// </summary>
        /// <value>The Menge.</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal MengeValue
        {
            get
            {
                // Unlike Menge, this getter returns a non-nullable decimal, so an empty field
                // can't be told apart from a stored value here.
                return GetDecimal(MengeFieldID);
            }
        }
        /// <summary>
        /// Value field referenced by SMenge with additional SMenge field name.
        /// </summary>
        /// <value>The SMenge.</value>
        public string SMenge
        {
            get
            {
                // SMenge holds the quantity as text next to the decimal Menge; the two are
                // separate fields and are not kept in sync by this class.
                return GetNullableString(SMengeFieldID);
            }
            set
            {
                this[SMengeFieldID] = value;
            }
        }
        /// <summary>
        /// Read-only value field referenced by SMenge.
        /// </summary>
        /// <value>The SMenge.</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string SMengeValue
        {
            get
            {
                return GetString(SMengeFieldID);
            }
        }
        /// <summary>
        /// Value field referenced by Mengeneinheit with additional Mengeneinheit field name.
        /// </summary>
        /// <value>The Mengeneinheit.</value>
        public string Mengeneinheit
        {
            get
            {
                return GetNullableString(MengeneinheitFieldID);
            }
            set
            {
                this[MengeneinheitFieldID] = value;
            }
        }
        /// <summary>
        /// Read-only value field referenced by Mengeneinheit.
        /// </summary>
        /// <value>The Mengeneinheit.</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string MengeneinheitValue
        {
            get
            {
                return GetString(MengeneinheitFieldID);
            }
        }
        /// <summary>
        /// Value field referenced by Nks with additional Nks field name.
        /// </summary>
        /// <value>The Nks.</value>
        public short? Nks
        {
            get
            {
                // Nks is a short and may be null; NksValue below returns a plain short for callers
                // that need one.
                return GetNullableInt16(NksFieldID);
            }
            set
            {
                this[NksFieldID] = value;
            }
        }
        /// <summary>
        /// Read-only value field referenced by Nks.
        /// </summary>
        /// <value>The Nks.</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public short NksValue
        {
            get
            {
                return GetInt16(NksFieldID);
            }
        }
        /// <summary>
        /// Value field referenced by PlatzId with additional PlatzId field name.
        /// </summary>
        /// <value>The PlatzId.</value>
        public int? PlatzId
        {
            get
            {
                // PlatzId is nullable, so a line without a storage place reads as null here and
                // not as zero.
                return GetNullableInt32(PlatzIdFieldID);
            }
            set
            {
                this[PlatzIdFieldID] = value;
            }
        }
        /// <summary>
        /// Read-only value field referenced by PlatzId.
        /// </summary>
        /// <value>The PlatzId.</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public int PlatzIdValue
        {
            get
            {
                return GetInt32(PlatzIdFieldID);
            }
        }
        /// <summary>
        /// Value field referenced by Lagerkennung with additional Lagerkennung field name.
        /// </summary>
        /// <value>The Lagerkennung.</value>
        public string Lagerkennung
        {
            get
            {
                return GetNullableString(LagerkennungFieldID);
            }
            set
            {
                this[LagerkennungFieldID] = value;
            }
        }
        /// <summary>
        /// Read-only value field referenced by Lagerkennung.
        /// </summary>
        /// <value>The Lagerkennung.</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string LagerkennungValue
        {
            get
            {
                return GetString(LagerkennungFieldID);
            }
        }
        /// <summary>
        /// Value field referenced by Lagerlabel with additional Lagerlabel field name.
        /// </summary>
        /// <value>The Lagerlabel.</value>
        public string Lagerlabel
        {
            get
            {
                return GetNullableString(LagerlabelFieldID);
            }
            set
            {
                this[LagerlabelFieldID] = value;
            }
        }
        /// <summary>
        /// Read-only value field referenced by Lagerlabel.
        /// </summary>
        /// <value>The Lagerlabel.</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string LagerlabelValue
        {
            get
            {
                return GetString(LagerlabelFieldID);
            }
        }
        /// <summary>
        /// Value field referenced by Timestamp.
        /// </summary>
        /// <value>The Timestamp.</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public byte[] Timestamp
        {
            get
            {
                // Timestamp is hidden from binding and the property grid; it is stored as raw
                // bytes with the rest of the record.
                return GetBytes(TimestampFieldID);
            }
            set
            {
                this[TimestampFieldID] = value;
            }
        }
        #endregion

        #region Framework Override Properties

        /// <summary>
        /// Returns the primary entity type this item represents
        /// </summary>
        /// <value></value>
        /// <returns>The primary entity type this item represents.</returns>
        /// <remarks>This is used primarily for loading localized strings</remarks>
        public override System.Type EntityType
        {
            get
            {
                // The entity type is returned for localized string lookup, so it must name this
                // item class and not the set.
                return typeof(TempPpsPrintFfMatLagerItem);
            }
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// Creates a <see cref="TempPpsPrintFfMatLagerItem">TempPpsPrintFfMatLagerItem</see> instance.
        /// </summary>
        /// <param name="adapter">The table adapter to use</param>
        /// <returns>A new <see cref="TempPpsPrintFfMatLagerItem">TempPpsPrintFfMatLagerItem</see> instance.</returns>
        public static TempPpsPrintFfMatLagerItem Create(IEntityAdapter adapter, int connID, int id)
        {
            // The item is only built here and bound to the adapter; nothing is written to the
            // database by this call.
            return new TempPpsPrintFfMatLagerItem(connID, id) { Adapter = adapter };
        }

        /// <summary>
        /// Fetches a single instance of <see cref="TempPpsPrintFfMatLagerItem">TempPpsPrintFfMatLagerItem</see> based on the criteria your provide.
        /// </summary>
        /// <param name="adapter">The table adapter to use</param>
        /// <param name="connID">The ConnID</param>
        /// <param name="id">The Id</param>
        /// <returns>A <see cref="TempPpsPrintFfMatLagerItem">TempPpsPrintFfMatLagerItem</see> instance.</returns>
        public static TempPpsPrintFfMatLagerItem Fetch(IEntityAdapter adapter, int connID, int id)
        {
            // The short overload always reads committed data by passing false for the snapshot
            // flag.
            return Fetch(adapter, connID, id, false);
        }
        
        /// <summary>
        /// Fetches a single instance of <see cref="TempPpsPrintFfMatLagerItem">TempPpsPrintFfMatLagerItem</see> based on the criteria your provide.
        /// </summary>
        /// <param name="adapter">The table adapter to use</param>
        /// <param name="connID">The ConnID</param>
        /// <param name="id">The Id</param>
        /// <param name="uncommittedSnapshot">If true, fetch the snapshot from the RDBMS</param>
        /// <returns>A <see cref="TempPpsPrintFfMatLagerItem">TempPpsPrintFfMatLagerItem</see> instance.</returns>
        public static TempPpsPrintFfMatLagerItem Fetch(IEntityAdapter adapter, int connID, int id, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            // When true, the adapter is asked to read the uncommitted snapshot from the database.
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            // Both key parts are added as clause parameters, so the query matches at most the
            // single row for this connection and id.
            parameters.AddClauseParameter(ConnIDFieldID, connID);

            parameters.AddClauseParameter(IdFieldID, id);

            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches a single instance of <see cref="TempPpsPrintFfMatLagerItem">TempPpsPrintFfMatLagerItem</see> based on the criteria your provide.
        /// </summary>
        /// <param name="adapter">The table adapter to use</param>
        /// <param name="parameters">The query parameters to use</param>
        /// <returns>A <see cref="TempPpsPrintFfMatLagerItem">TempPpsPrintFfMatLagerItem</see> instance.</returns>
        public static TempPpsPrintFfMatLagerItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
			// The result comes straight from the adapter; this method adds no handling of its own
			// for the case where no row matches.
			return adapter.Fetch<TempPpsPrintFfMatLagerItem>(parameters);
        }

        /// <summary>
        /// Deletes an instance of <see cref="TempPpsPrintFfMatLagerItem" />.
        /// </summary>
        /// <param name="adapter">The adapter to use</param>
        /// <param name="connID">The ConnID.</param>
        /// <param name="id">The Id.</param>
        /// <returns>A value true on success</returns>
        public static bool Delete(IEntityAdapter adapter, int connID, int id)
        {
            // A throwaway item carrying only the two key values is enough to name the row for
            // deletion; no fetch happens first.
            TempPpsPrintFfMatLagerItem temp = new TempPpsPrintFfMatLagerItem(connID, id);
			// Failure is returned as false rather than thrown, so callers must check the result to
			// know whether a row was removed.
			return adapter.TryDelete(temp).IsSucceeded;
        }

        #endregion
		
		#region Protected methods

		/// <summary>
        /// Updates the constrained entity to conform to it's defined foreign key constraints.
        /// </summary>
        /// <param name="childEntity">The item to conform to its foreign key constraints.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion
    }
    #endregion
}
