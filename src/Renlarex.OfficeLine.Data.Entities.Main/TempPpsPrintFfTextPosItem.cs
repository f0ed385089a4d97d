using System;
using System.ComponentModel;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.CompilerServices;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    #region Entity: TempPpsPrintFfTextPosItem
    /// <summary>
    /// Entity <see cref="TempPpsPrintFfTextPosItem">TempPpsPrintFfTextPosItem</see> is a desired record within the <see cref="TempPpsPrintFfTextPosSet">TempPpsPrintFfTextPosSet</see> collection.
    /// </summary>
    [Serializable()]
    public class TempPpsPrintFfTextPosItem : EntityItem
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
        /// Identifier for the BelId field
        /// </summary>
        public const string BelIdFieldID = "BelId";
        /// <summary>
        /// Identifier for the BelPosId field
        /// </summary>
        public const string BelPosIdFieldID = "BelPosId";
        /// <summary>
        /// Identifier for the Langtext field
        /// </summary>
        public const string LangtextFieldID = "Langtext";
        /// <summary>
        /// Identifier for the Timestamp field
        /// </summary>
        public const string TimestampFieldID = "Timestamp";
        
		#endregion

        #region Constructors and Destructors

        /// <summary>
        /// Initializes a new instance of the <see cref="TempPpsPrintFfTextPosItem">TempPpsPrintFfTextPosItem</see> class.
        /// </summary>
        public TempPpsPrintFfTextPosItem()
        {

        }

        /// <summary>
        /// Initializes a new instance of the <see cref="TempPpsPrintFfTextPosItem">TempPpsPrintFfTextPosItem</see> class.
        /// </summary>              
        /// <param name="connID">The ConnID</param>
        /// <param name="id">The Id</param>
        public TempPpsPrintFfTextPosItem(int connID, int id)
        {

            // ConnID and Id together form the key used by Fetch, Delete and FindItem, so both must
            // be set before the record is stored or looked up.
            ConnID = connID;

            Id = id;
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="TempPpsPrintFfTextPosItem">TempPpsPrintFfTextPosItem</see> class.
        /// </summary>
        /// <param name="source">The source item to clone from</param>
        public TempPpsPrintFfTextPosItem(TempPpsPrintFfTextPosItem source)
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
        /// Value field referenced by BelId with additional BelId field name.
        /// </summary>
        /// <value>The BelId.</value>
        public int? BelId
        {
            get
            {
                // BelId and BelPosId are independent nullable fields; this class never checks that
                // they fit together.
                return GetNullableInt32(BelIdFieldID);
            }
            set
            {
                this[BelIdFieldID] = value;
            }
        }
        /// <summary>
        /// Read-only value field referenced by BelId.
        /// </summary>
        /// <value>The BelId.</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public int BelIdValue
        {
            get
            {
                return GetInt32(BelIdFieldID);
            }
        }
        /// <summary>
        /// Value field referenced by BelPosId with additional BelPosId field name.
        /// </summary>
        /// <value>The BelPosId.</value>
        public int? BelPosId
        {
            get
            {
                return GetNullableInt32(BelPosIdFieldID);
            }
            set
            {
                this[BelPosIdFieldID] = value;
            }
        }
        /// <summary>
        /// Read-only value field referenced by BelPosId.
        /// </summary>
        /// <value>The BelPosId.</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public int BelPosIdValue
        {
            get
            {
                return GetInt32(BelPosIdFieldID);
            }
        }
        /// <summary>
        /// Value field referenced by Langtext with additional Langtext field name.
        /// </summary>
        /// <value>The Langtext.</value>
        public string Langtext
        {
            get
            {
                // Langtext may be null; LangtextValue below uses the non-nullable reader for
                // callers that need a string.
                return GetNullableString(LangtextFieldID);
            }
            set
            {
                this[LangtextFieldID] = value;
            }
        }
        /// <summary>
        /// Read-only value field referenced by Langtext.
        /// </summary>
        /// <value>The Langtext.</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string LangtextValue
        {
            get
            {
                return GetString(LangtextFieldID);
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
                return typeof(TempPpsPrintFfTextPosItem);
            }
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// Creates a <see cref="TempPpsPrintFfTextPosItem">TempPpsPrintFfTextPosItem</see> instance.
        /// </summary>
        /// <param name="adapter">The table adapter to use</param>
        /// <returns>A new <see cref="TempPpsPrintFfTextPosItem">TempPpsPrintFfTextPosItem</see> instance.</returns>
        public static TempPpsPrintFfTextPosItem Create(IEntityAdapter adapter, int connID, int id)
        {
            // The item is only built here and bound to the adapter; nothing is written to the
            // database by this call.
            return new TempPpsPrintFfTextPosItem(connID, id) { Adapter = adapter };
        }

        /// <summary>
        /// Fetches a single instance of <see cref="TempPpsPrintFfTextPosItem">TempPpsPrintFfTextPosItem</see> based on the criteria your provide.
        /// </summary>
        /// <param name="adapter">The table adapter to use</param>
        /// <param name="connID">The ConnID</param>
        /// <param name="id">The Id</param>
        /// <returns>A <see cref="TempPpsPrintFfTextPosItem">TempPpsPrintFfTextPosItem</see> instance.</returns>
        public static TempPpsPrintFfTextPosItem Fetch(IEntityAdapter adapter, int connID, int id)
        {
            // The short overload always reads committed data by passing false for the snapshot
            // flag.
            return Fetch(adapter, connID, id, false);
        }
        
        /// <summary>
        /// Fetches a single instance of <see cref="TempPpsPrintFfTextPosItem">TempPpsPrintFfTextPosItem</see> based on the criteria your provide.
        /// </summary>
        /// <param name="adapter">The table adapter to use</param>
        /// <param name="connID">The ConnID</param>
        /// <param name="id">The Id</param>
        /// <param name="uncommittedSnapshot">If true, fetch the snapshot from the RDBMS</param>
        /// <returns>A <see cref="TempPpsPrintFfTextPosItem">TempPpsPrintFfTextPosItem</see> instance.</returns>
        public static TempPpsPrintFfTextPosItem Fetch(IEntityAdapter adapter, int connID, int id, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            // Both key parts are added as clause parameters, so the query matches at most the
            // single row for this connection and id.
            parameters.AddClauseParameter(ConnIDFieldID, connID);

            parameters.AddClauseParameter(IdFieldID, id);

            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches a single instance of <see cref="TempPpsPrintFfTextPosItem">TempPpsPrintFfTextPosItem</see> based on the criteria your provide.
        /// </summary>
        /// <param name="adapter">The table adapter to use</param>
        /// <param name="parameters">The query parameters to use</param>
        /// <returns>A <see cref="TempPpsPrintFfTextPosItem">TempPpsPrintFfTextPosItem</see> instance.</returns>
        public static TempPpsPrintFfTextPosItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
			// The result comes straight from the adapter; this method adds no handling of its own
			// for the case where no row matches.
			return adapter.Fetch<TempPpsPrintFfTextPosItem>(parameters);
        }

        /// <summary>
        /// Deletes an instance of <see cref="TempPpsPrintFfTextPosItem" />.
        /// </summary>
        /// <param name="adapter">The adapter to use</param>
        /// <param name="connID">The ConnID.</param>
        /// <param name="id">The Id.</param>
        /// <returns>A value true on success</returns>
        public static bool Delete(IEntityAdapter adapter, int connID, int id)
        {
            // A throwaway item carrying only the two key values is enough to name the row for
            // deletion; no fetch happens first.
            TempPpsPrintFfTextPosItem temp = new TempPpsPrintFfTextPosItem(connID, id);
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
