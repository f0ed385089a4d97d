using System;
using System.Diagnostics.CodeAnalysis;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    #region ArchivPJSteuernItem

    /// <summary>
    /// ArchivPJSteuernItem object for the ArchivPJSteuern table.
    /// </summary>
    [Serializable]
	public class ArchivPJSteuernItem : EntityItem
	{
		#region Constants

		/// <summary>
		/// Defines the 'AenderungsNr' column name constant.
		/// </summary>
		public const String AenderungsNrFieldID = "AenderungsNr";

		/// <summary>
		/// Defines the 'BelID' column name constant.
		/// </summary>
		public const String BelIDFieldID = "BelID";

		/// <summary>
		/// Defines the 'Erfassungstyp' column name constant.
		/// </summary>
		public const String ErfassungstypFieldID = "Erfassungstyp";

		/// <summary>
		/// Defines the 'Mandant' column name constant.
		/// </summary>
		public const String MandantFieldID = "Mandant";

		/// <summary>
		/// Defines the 'Steuercode' column name constant.
		/// </summary>
		public const String SteuercodeFieldID = "Steuercode";

		/// <summary>
		/// Defines the 'Steuerbasis' column name constant.
		/// </summary>
		public const String SteuerbasisFieldID = "Steuerbasis";

		/// <summary>
		/// Defines the 'Steuerbetrag' column name constant.
		/// </summary>
		public const String SteuerbetragFieldID = "Steuerbetrag";

		/// <summary>
		/// Defines the 'Timestamp' column name constant.
		/// </summary>
		public const String TimestampFieldID = "Timestamp";

		#endregion

		#region Constructors

		/// <summary>
		/// Creates a new <see cref="ArchivPJSteuernItem"/> instance.
		/// </summary>
		public ArchivPJSteuernItem()
		{ }

		/// <summary>
		/// Creates a new <see cref="ArchivPJSteuernItem"/> instance.
		/// </summary>
		/// <param name="aenderungsNr">AenderungsNr value.</param>
		/// <param name="belID">BelID value.</param>
		/// <param name="erfassungstyp">Erfassungstyp value.</param>
		/// <param name="mandant">Mandant value.</param>
		/// <param name="steuercode">Steuercode value.</param>
		public ArchivPJSteuernItem(Int32 aenderungsNr, Int32 belID, Int32 erfassungstyp, Int16 mandant, Int16 steuercode)
		{
			// Only the five key fields are set here; Steuerbasis, Steuerbetrag and Timestamp stay
			// unset until assigned or fetched.
			AenderungsNr = aenderungsNr;
			BelID = belID;
			Erfassungstyp = erfassungstyp;
			Mandant = mandant;
			Steuercode = steuercode;
		}

		/// <summary>
		/// Creates a new <see cref="ArchivPJSteuernItem"/> instance.
		/// </summary>
		/// <param name="source">An existing <see cref="ArchivPJSteuernItem"/> instance to copy.</param>
		public ArchivPJSteuernItem(ArchivPJSteuernItem source)
		{
			// Field values come from the source item through Clone, so this instance holds the
			// same key and amounts as the source.
			Clone(source);
		}

		#endregion

        #region Properties

        /// <summary>
        /// Gets the 'AenderungsNr' field value.
        /// </summary>
		public Int32 AenderungsNr
		{
            get { return GetInt32(AenderungsNrFieldID); }
            set { this[AenderungsNrFieldID] = value; }
		}

        /// <summary>
        /// Gets the 'BelID' field value.
        /// </summary>
		public Int32 BelID
		{
            get { return GetInt32(BelIDFieldID); }
            set { this[BelIDFieldID] = value; }
		}

        /// <summary>
        /// Gets the 'Erfassungstyp' field value.
        /// </summary>
		public Int32 Erfassungstyp
		{
            get { return GetInt32(ErfassungstypFieldID); }
            set { this[ErfassungstypFieldID] = value; }
		}

        /// <summary>
        /// Gets the 'Mandant' field value.
        /// </summary>
		public Int16 Mandant
		{
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
		}

        /// <summary>
        /// Gets the 'Steuercode' field value.
        /// </summary>
		public Int16 Steuercode
		{
            get { return GetInt16(SteuercodeFieldID); }
            set { this[SteuercodeFieldID] = value; }
		}

        /// <summary>
        /// Gets the 'Steuerbasis' field value.
        /// </summary>
		public Decimal? Steuerbasis
		{
            // Null means no tax base is stored for this line; use this property instead of
            // SteuerbasisValue whenever the value may be missing.
            get { return GetNullableDecimal(SteuerbasisFieldID); }
            set { this[SteuerbasisFieldID] = value; }
		}

        /// <summary>
        /// Gets the 'Steuerbasis' field value when it is defined (not null).
        /// </summary>
		[HiddenForDataBinding]
        [Browsable(false)]
		public Decimal SteuerbasisValue
		{
			// Reads the non-nullable form and is meant only for rows where Steuerbasis is known to
			// be defined; it is hidden from binding and the designer so that only the nullable
			// property appears in the UI.
			get { return GetDecimal(SteuerbasisFieldID); }
		}

        /// <summary>
        /// Gets the 'Steuerbetrag' field value.
        /// </summary>
		public Decimal? Steuerbetrag
		{
            // Null means no tax amount is stored; a zero amount and a missing amount are different
            // values here.
            get { return GetNullableDecimal(SteuerbetragFieldID); }
            set { this[SteuerbetragFieldID] = value; }
		}

        /// <summary>
        /// Gets the 'Steuerbetrag' field value when it is defined (not null).
        /// </summary>
		[HiddenForDataBinding]
        [Browsable(false)]
		public Decimal SteuerbetragValue
		{
			// Counterpart of SteuerbasisValue for the tax amount, for use only when Steuerbetrag
			// is known to be defined.
			get { return GetDecimal(SteuerbetragFieldID); }
		}

        /// <summary>
        /// Gets the 'Timestamp' field value.
        /// </summary>
		[HiddenForDataBinding]
        [Browsable(false)]
		public Byte[] Timestamp
		{
            // Kept for the adapter's row version, not for display, which is why it is hidden from
            // data binding and the designer.
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
		}
		#endregion

		#region Overrides

		/// <summary>
		/// Gets the <see cref="IEntityItem"/> type for the <see cref="ArchivPJSteuernItem"/>.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(ArchivPJSteuernItem); }
		}

        #endregion

        #region Static Methods

        /// <summary>
        /// Creates a new <see cref="ArchivPJSteuernItem"/>.
        /// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> used to create.</param>
        /// <param name="aenderungsNr">AenderungsNr field value.</param>
        /// <param name="belID">BelID field value.</param>
        /// <param name="erfassungstyp">Erfassungstyp field value.</param>
        /// <param name="mandant">Mandant field value.</param>
        /// <param name="steuercode">Steuercode field value.</param>
        /// <returns>An <see cref="ArchivPJSteuernItem" /> instance.</returns>
		public static ArchivPJSteuernItem Create(IEntityAdapter adapter, Int32 aenderungsNr, Int32 belID, Int32 erfassungstyp, Int16 mandant, Int16 steuercode)
		{
			// The new item carries the adapter so later operations on it can reach the database;
			// it is built in memory only and is not saved by this call.
			return new ArchivPJSteuernItem(aenderungsNr, belID, erfassungstyp, mandant, steuercode)
				{ Adapter = adapter };
		}

		/// <summary>
		/// Fetches a single <see cref="ArchivPJSteuernItem"/>.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to fetch.</param>
		/// <param name="aenderungsNr">The aenderungsNr for the fetch.</param>
		/// <param name="belID">The belID for the fetch.</param>
		/// <param name="erfassungstyp">The erfassungstyp for the fetch.</param>
		/// <param name="mandant">The mandant for the fetch.</param>
		/// <param name="steuercode">The steuercode for the fetch.</param>
		/// <returns>A <see cref="ArchivPJSteuernItem"/> instance.</returns>
		public static ArchivPJSteuernItem Fetch(IEntityAdapter adapter, Int32 aenderungsNr, Int32 belID, Int32 erfassungstyp, Int16 mandant, Int16 steuercode)
		{
			// Defaults to a clean-state fetch, as with the collection fetch.
			return Fetch(adapter, aenderungsNr, belID, erfassungstyp, mandant, steuercode, false);
		}

		/// <summary>
		/// Fetches a single <see cref="ArchivPJSteuernItem"/>.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to fetch.</param>
		/// <param name="aenderungsNr">The aenderungsNr for the fetch.</param>
		/// <param name="belID">The belID for the fetch.</param>
		/// <param name="erfassungstyp">The erfassungstyp for the fetch.</param>
		/// <param name="mandant">The mandant for the fetch.</param>
		/// <param name="steuercode">The steuercode for the fetch.</param>
		/// <param name="uncommittedSnapshot">
		/// <e>True</e> to perform the fetch even if the transaction state has changed;
		/// <e>False</e> to perform the fetch only when the transaction state is known to be clean.
		/// </param>
		/// <returns>A <see cref="ArchivPJSteuernItem"/> instance.</returns>
		public static ArchivPJSteuernItem Fetch(IEntityAdapter adapter, Int32 aenderungsNr, Int32 belID, Int32 erfassungstyp, Int16 mandant, Int16 steuercode, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All five key columns are added, so the query names at most one row; the column
			// constants keep these names the same as the property accessors use.
			parameters.AddClauseParameter(AenderungsNrFieldID, aenderungsNr);
			parameters.AddClauseParameter(BelIDFieldID, belID);
			parameters.AddClauseParameter(ErfassungstypFieldID, erfassungstyp);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(SteuercodeFieldID, steuercode);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a single <see cref="ArchivPJSteuernItem"/> using the supplied <see cref="QueryParameterList"/>.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to fetch.</param>
		/// <param name="parameters">The <see cref="QueryParameterList"/> for the fetch.</param>
		/// <returns>A <see cref="ArchivPJSteuernItem"/> instance.</returns>
		public static ArchivPJSteuernItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The parameter names must be table field names, since they are passed to the adapter
			// unchanged.
			return adapter.Fetch<ArchivPJSteuernItem>(parameters);
		}

        /// <summary>
        /// Deletes the <see cref="ArchivPJSteuernItem" /> instance.
        /// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> used to perform the delete.</param>
        /// <param name="aenderungsNr">The aenderungsNr for the delete.</param>
        /// <param name="belID">The belID for the delete.</param>
        /// <param name="erfassungstyp">The erfassungstyp for the delete.</param>
        /// <param name="mandant">The mandant for the delete.</param>
        /// <param name="steuercode">The steuercode for the delete.</param>
		/// <returns>
        /// <c>True</c> when the instance was successfully deleted;
        /// otherwise <c>false</c> when the instance was not deleted or deletion could not be performed.
		/// </returns>
		public static Boolean Delete(IEntityAdapter adapter, Int32 aenderungsNr, Int32 belID, Int32 erfassungstyp, Int16 mandant, Int16 steuercode)
		{
			// A new item holding only the key is enough to name the row, so the record is not
			// fetched before it is deleted.
			ArchivPJSteuernItem item = new ArchivPJSteuernItem(aenderungsNr, belID, erfassungstyp, mandant, steuercode);
			// Failures are reported as false instead of throwing, so a missing row and a failed
			// delete look the same to the caller.
			return adapter.TryDelete(item).IsSucceeded;
		}
        #endregion

		#region Methods

		/// <summary>
		/// Updates constrained field data in the supplied edit session data <see cref="IEntityItem"/> instance.
		/// </summary>
		/// <param name="childEntity">The edit session data item to update.</param>
		/// <remarks>
		/// This method updates edit session values when needed, such as with database default, or sequencer values.
		/// </remarks>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}

	#endregion

}
