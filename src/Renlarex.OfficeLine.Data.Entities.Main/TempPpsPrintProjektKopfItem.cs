using System;
using System.ComponentModel;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.CompilerServices;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    #region Entity: TempPpsPrintProjektKopfItem
    /// <summary>
    /// Entity <see cref="TempPpsPrintProjektKopfItem">TempPpsPrintProjektKopfItem</see> is a desired record within the <see cref="TempPpsPrintProjektKopfSet">TempPpsPrintProjektKopfSet</see> collection.
    /// </summary>
    [Serializable()]
    public class TempPpsPrintProjektKopfItem : EntityItem
	{
		#region Constants

        /// <summary>
        /// Identifier for the ConnID field
        /// </summary>
        public const string ConnIDFieldID = "ConnID";
        /// <summary>
        /// Identifier for the Projektnummer field
        /// </summary>
        public const string ProjektnummerFieldID = "Projektnummer";
        /// <summary>
        /// Identifier for the Projektkunde field
        /// </summary>
        public const string ProjektkundeFieldID = "Projektkunde";
        /// <summary>
        /// Identifier for the Projektmatchcode field
        /// </summary>
        public const string ProjektmatchcodeFieldID = "Projektmatchcode";
        /// <summary>
        /// Identifier for the Kundenmatchcode field
        /// </summary>
        public const string KundenmatchcodeFieldID = "Kundenmatchcode";
        /// <summary>
        /// Identifier for the Timestamp field
        /// </summary>
        public const string TimestampFieldID = "Timestamp";
        
		#endregion

        #region Constructors and Destructors

        /// <summary>
        /// Initializes a new instance of the <see cref="TempPpsPrintProjektKopfItem">TempPpsPrintProjektKopfItem</see> class.
        /// </summary>
        public TempPpsPrintProjektKopfItem()
        {

        }

        /// <summary>
        /// Initializes a new instance of the <see cref="TempPpsPrintProjektKopfItem">TempPpsPrintProjektKopfItem</see> class.
        /// </summary>              
        /// <param name="connID">The ConnID</param>
        public TempPpsPrintProjektKopfItem(int connID)
        {

            // ConnID is the only key field here, so there is at most one project header record per
            // connection.
            ConnID = connID;
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="TempPpsPrintProjektKopfItem">TempPpsPrintProjektKopfItem</see> class.
        /// </summary>
        /// <param name="source">The source item to clone from</param>
        public TempPpsPrintProjektKopfItem(TempPpsPrintProjektKopfItem source)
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
        /// Value field referenced by Projektnummer with additional Projektnummer field name.
        /// </summary>
        /// <value>The Projektnummer.</value>
        public string Projektnummer
        {
            get
            {
                // Every header field apart from ConnID is a nullable string; the Value properties
                // use the non-nullable reader instead.
                return GetNullableString(ProjektnummerFieldID);
            }
            set
            {
                this[ProjektnummerFieldID] = value;
            }
        }
        /// <summary>
        /// Read-only value field referenced by Projektnummer.
        /// </summary>
        /// <value>The Projektnummer.</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string ProjektnummerValue
        {
            get
            {
                return GetString(ProjektnummerFieldID);
            }
        }
        /// <summary>
        /// Value field referenced by Projektkunde with additional Projektkunde field name.
        /// </summary>
        /// <value>The Projektkunde.</value>
        public string Projektkunde
        {
            get
            {
                return GetNullableString(ProjektkundeFieldID);
            }
            set
            {
                this[ProjektkundeFieldID] = value;
            }
        }
        /// <summary>
        /// Read-only value field referenced by Projektkunde.
        /// </summary>
        /// <value>The Projektkunde.</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string ProjektkundeValue
        {
            get
            {
                return GetString(ProjektkundeFieldID);
            }
        }
        /// <summary>
        /// Value field referenced by Projektmatchcode with additional Projektmatchcode field name.
        /// </summary>
        /// <value>The Projektmatchcode.</value>
        public string Projektmatchcode
        {
            get
            {
                return GetNullableString(ProjektmatchcodeFieldID);
            }
            set
            {
                this[ProjektmatchcodeFieldID] = value;
            }
        }
        /// <summary>
        /// Read-only value field referenced by Projektmatchcode.
        /// </summary>
        /// <value>The Projektmatchcode.</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string ProjektmatchcodeValue
        {
            get
            {
                return GetString(ProjektmatchcodeFieldID);
            }
        }
        /// <summary>
        /// Value field referenced by Kundenmatchcode with additional Kundenmatchcode field name.
        /// </summary>
        /// <value>The Kundenmatchcode.</value>
        public string Kundenmatchcode
        {
            get
            {
                return GetNullableString(KundenmatchcodeFieldID);
            }
            set
            {
                this[KundenmatchcodeFieldID] = value;
            }
        }
        /// <summary>
        /// Read-only value field referenced by Kundenmatchcode.
        /// </summary>
        /// <value>The Kundenmatchcode.</value>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string KundenmatchcodeValue
        {
            get
            {
                return GetString(KundenmatchcodeFieldID);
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
                // item class and not a set.
                return typeof(TempPpsPrintProjektKopfItem);
            }
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// Creates a <see cref="TempPpsPrintProjektKopfItem">TempPpsPrintProjektKopfItem</see> instance.
        /// </summary>
        /// <param name="adapter">The table adapter to use</param>
        /// <returns>A new <see cref="TempPpsPrintProjektKopfItem">TempPpsPrintProjektKopfItem</see> instance.</returns>
        public static TempPpsPrintProjektKopfItem Create(IEntityAdapter adapter, int connID)
        {
            // The item is only built here and bound to the adapter; nothing is written to the
            // database by this call.
            return new TempPpsPrintProjektKopfItem(connID) { Adapter = adapter };
        }

        /// <summary>
        /// Fetches a single instance of <see cref="TempPpsPrintProjektKopfItem">TempPpsPrintProjektKopfItem</see> based on the criteria your provide.
        /// </summary>
        /// <param name="adapter">The table adapter to use</param>
        /// <param name="connID">The ConnID</param>
        /// <returns>A <see cref="TempPpsPrintProjektKopfItem">TempPpsPrintProjektKopfItem</see> instance.</returns>
        public static TempPpsPrintProjektKopfItem Fetch(IEntityAdapter adapter, int connID)
        {
            // The short overload always reads committed data by passing false for the snapshot
            // flag.
            return Fetch(adapter, connID, false);
        }
        
        /// <summary>
        /// Fetches a single instance of <see cref="TempPpsPrintProjektKopfItem">TempPpsPrintProjektKopfItem</see> based on the criteria your provide.
        /// </summary>
        /// <param name="adapter">The table adapter to use</param>
        /// <param name="connID">The ConnID</param>
        /// <param name="uncommittedSnapshot">If true, fetch the snapshot from the RDBMS</param>
        /// <returns>A <see cref="TempPpsPrintProjektKopfItem">TempPpsPrintProjektKopfItem</see> instance.</returns>
        public static TempPpsPrintProjektKopfItem Fetch(IEntityAdapter adapter, int connID, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            // The connection id is the whole key, so this query matches at most the one header row
            // for that connection.
            parameters.AddClauseParameter(ConnIDFieldID, connID);
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches a single instance of <see cref="TempPpsPrintProjektKopfItem">TempPpsPrintProjektKopfItem</see> based on the criteria your provide.
        /// </summary>
        /// <param name="adapter">The table adapter to use</param>
        /// <param name="parameters">The query parameters to use</param>
        /// <returns>A <see cref="TempPpsPrintProjektKopfItem">TempPpsPrintProjektKopfItem</see> instance.</returns>
        public static TempPpsPrintProjektKopfItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
			// The result comes straight from the adapter; this method adds no handling of its own
			// for the case where no row matches.
			return adapter.Fetch<TempPpsPrintProjektKopfItem>(parameters);
        }

        /// <summary>
        /// Deletes an instance of <see cref="TempPpsPrintProjektKopfItem" />.
        /// </summary>
        /// <param name="adapter">The adapter to use</param>
        /// <param name="connID">The ConnID.</param>
        /// <returns>A value true on success</returns>
        public static bool Delete(IEntityAdapter adapter, int connID)
        {
            // An item carrying only ConnID names the row to delete, which removes that
            // connection's header without fetching it first.
            TempPpsPrintProjektKopfItem temp = new TempPpsPrintProjektKopfItem(connID);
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
