using System;
using System.ComponentModel;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.CompilerServices;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    #region Entity: TempPpsPrintFfMatSerienNrItem
    /// <summary>
    /// Entity <see cref="TempPpsPrintFfMatSerienNrItem">TempPpsPrintFfMatSerienNrItem</see> is a desired record within the <see cref="TempPpsPrintFfMatSerienNrSet">TempPpsPrintFfMatSerienNrSet</see> collection.
    /// </summary>
    [Serializable()]
    public class TempPpsPrintFfMatSerienNrItem : EntityItem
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
        /// Identifier for the SerienNr field
        /// </summary>
        public const string SerienNrFieldID = "SerienNr";
        /// <summary>
        /// Identifier for the SerienNrLabel field
        /// </summary>
        public const string SerienNrLabelFieldID = "SerienNrLabel";
        /// <summary>
        /// Identifier for the Timestamp field
        /// </summary>
        public const string TimestampFieldID = "Timestamp";
        
		#endregion

        #region Constructors and Destructors

        /// <summary>
        /// Initializes a new instance of the <see cref="TempPpsPrintFfMatSerienNrItem">TempPpsPrintFfMatSerienNrItem</see> class.
        /// </summary>
        public TempPpsPrintFfMatSerienNrItem()
        {

        }

        /// <summary>
        /// Initializes a new instance of the <see cref="TempPpsPrintFfMatSerienNrItem">TempPpsPrintFfMatSerienNrItem</see> class.
        /// </summary>              
        /// <param name="connID">The ConnID</param>
        /// <param name="id">The Id</param>
        public TempPpsPrintFfMatSerienNrItem(int connID, int id)
        {

            // ConnID and Id together form the key used by Fetch, Delete and FindItem, so both must
            // be set before the record is stored or looked up.
            ConnID = connID;

            Id = id;
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="TempPpsPrintFfMatSerienNrItem">TempPpsPrintFfMatSerienNrItem</see> class.
        /// </summary>
        /// <param name="source">The source item to clone from</param>
        public TempPpsPrintFfMatSerienNrItem(TempPpsPrintFfMatSerienNrItem source)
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
        /// Value field referenced by SerienNr with additional SerienNr field name.
        /// </summary>
        /// <value>The SerienNr.</value>
        public string SerienNr
        {
            get
            {
                // SerienNr and SerienNrLabel are separate nullable strings; either one may be null
                // without the other being null.
                return GetNullableString(SerienNrFieldID);
            }
            set
            {
                this[SerienNrFieldID] = value;
            }
        }
        /// <summary>
        /// Read-only value field referenced by SerienNr.
        /// </summary>
        /// <value>The SerienNr.</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string SerienNrValue
        {
            get
            {
                return GetString(SerienNrFieldID);
            }
        }
        /// <summary>
        /// Value field referenced by SerienNrLabel with additional SerienNrLabel field name.
        /// </summary>
        /// <value>The SerienNrLabel.</value>
        public string SerienNrLabel
        {
            get
            {
                return GetNullableString(SerienNrLabelFieldID);
            }
            set
            {
                this[SerienNrLabelFieldID] = value;
            }
        }
        /// <summary>
        /// Read-only value field referenced by SerienNrLabel.
        /// </summary>
        /// <value>The SerienNrLabel.</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string SerienNrLabelValue
        {
            get
            {
                return GetString(SerienNrLabelFieldID);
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
                return typeof(TempPpsPrintFfMatSerienNrItem);
            }
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// Creates a <see cref="TempPpsPrintFfMatSerienNrItem">TempPpsPrintFfMatSerienNrItem</see> instance.
        /// </summary>
        /// <param name="adapter">The table adapter to use</param>
        /// <returns>A new <see cref="TempPpsPrintFfMatSerienNrItem">TempPpsPrintFfMatSerienNrItem</see> instance.</returns>
        public static TempPpsPrintFfMatSerienNrItem Create(IEntityAdapter adapter, int connID, int id)
        {
            // The item is only built here and bound to the adapter; nothing is written to the
            // database by this call.
            return new TempPpsPrintFfMatSerienNrItem(connID, id) { Adapter = adapter };
        }

        /// <summary>
        /// Fetches a single instance of <see cref="TempPpsPrintFfMatSerienNrItem">TempPpsPrintFfMatSerienNrItem</see> based on the criteria your provide.
        /// </summary>
        /// <param name="adapter">The table adapter to use</param>
        /// <param name="connID">The ConnID</param>
        /// <param name="id">The Id</param>
        /// <returns>A <see cref="TempPpsPrintFfMatSerienNrItem">TempPpsPrintFfMatSerienNrItem</see> instance.</returns>
        public static TempPpsPrintFfMatSerienNrItem Fetch(IEntityAdapter adapter, int connID, int id)
        {
            // The short overload always reads committed data by passing false for the snapshot
            // flag.
            return Fetch(adapter, connID, id, false);
        }
        
        /// <summary>
        /// Fetches a single instance of <see cref="TempPpsPrintFfMatSerienNrItem">TempPpsPrintFfMatSerienNrItem</see> based on the criteria your provide.
        /// </summary>
        /// <param name="adapter">The table adapter to use</param>
        /// <param name="connID">The ConnID</param>
        /// <param name="id">The Id</param>
        /// <param name="uncommittedSnapshot">If true, fetch the snapshot from the RDBMS</param>
        /// <returns>A <see cref="TempPpsPrintFfMatSerienNrItem">TempPpsPrintFfMatSerienNrItem</see> instance.</returns>
        public static TempPpsPrintFfMatSerienNrItem Fetch(IEntityAdapter adapter, int connID, int id, bool uncommittedSnapshot)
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
        /// Fetches a single instance of <see cref="TempPpsPrintFfMatSerienNrItem">TempPpsPrintFfMatSerienNrItem</see> based on the criteria your provide.
        /// </summary>
        /// <param name="adapter">The table adapter to use</param>
        /// <param name="parameters">The query parameters to use</param>
        /// <returns>A <see cref="TempPpsPrintFfMatSerienNrItem">TempPpsPrintFfMatSerienNrItem</see> instance.</returns>
        public static TempPpsPrintFfMatSerienNrItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
			// The result comes straight from the adapter; this method adds no handling of its own
			// for the case where no row matches.
			return adapter.Fetch<TempPpsPrintFfMatSerienNrItem>(parameters);
        }

        /// <summary>
        /// Deletes an instance of <see cref="TempPpsPrintFfMatSerienNrItem" />.
        /// </summary>
        /// <param name="adapter">The adapter to use</param>
        /// <param name="connID">The ConnID.</param>
        /// <param name="id">The Id.</param>
        /// <returns>A value true on success</returns>
        public static bool Delete(IEntityAdapter adapter, int connID, int id)
        {
            // A throwaway item carrying only the two key values is enough to name the row for
            // deletion; no fetch happens first.
            TempPpsPrintFfMatSerienNrItem temp = new TempPpsPrintFfMatSerienNrItem(connID, id);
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
