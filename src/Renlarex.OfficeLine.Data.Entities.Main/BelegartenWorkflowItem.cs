using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <remarks>
	/// <p>Represents a record in the <b>BelegartenWorkflow</b> table.</p>
	/// <p>Diese Tabelle enthält die Definition eines neuen Beleges (mit Verweis auf das Musterformular) anhand der Verweise auf die beiden Belegarttabellen.</p>
	/// </remarks>
	[Serializable]
	public class BelegartenWorkflowItem : EntityItem
	{
		#region Constants

		/// <summary>Belegart field data ID.</summary>
		public const string BelegartFieldID = "Belegart";

		/// <summary>Folgebelegart field data ID.</summary>
		public const string FolgebelegartFieldID = "Folgebelegart";

		/// <summary>Mandant field data ID.</summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>Erfassungstyp field data ID.</summary>
		public const string ErfassungstypFieldID = "Erfassungstyp";

		/// <summary>Timestamp field data ID.</summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion // Constants

		#region Construction

		/// <summary>
		/// Initializes a new instance of the <strong>BelegartenWorkflowItem</strong> class.
		/// </summary>
		public BelegartenWorkflowItem() : base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <strong>BelegartenWorkflowItem</strong> class.
		/// </summary>
		/// <param name="belegart">Primary key value.</param>
		/// <param name="folgebelegart">Primary key value.</param>
		/// <param name="mandant">Primary key value.</param>
		/// <param name="erfassungstyp">Primary key value.</param>
		public BelegartenWorkflowItem(string belegart, string folgebelegart, short mandant, short erfassungstyp) : base()
		{
			// All four values form the key, so the same Belegart/Folgebelegart pair may appear
			// once for each Mandant and Erfassungstyp.
			Belegart = belegart;
			Folgebelegart = folgebelegart;
			Mandant = mandant;
			Erfassungstyp = erfassungstyp;
		}

		/// <summary>
		/// Initializes a new instance of the <strong>BelegartenWorkflowItem</strong> class.
		/// </summary>
		/// <param name="source">Source entity for construction.</param>
		public BelegartenWorkflowItem(BelegartenWorkflowItem source) : base()
		{
			// The clone keeps every key column, so the copy names the same row as the source.
			Clone(source);
		}
		#endregion // Construction

		#region Public Properties

		/// <summary>
		/// Gets/sets the <strong>Belegart</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Ziel</p>
		/// </remarks>
		public string Belegart
		{
			// The column remark reads "Ziel" for Belegart and "Quelle" for Folgebelegart; check
			// which side is meant before relying on the property names.
			get { return GetString(BelegartFieldID); }
			set { this[BelegartFieldID] = value; }
		}

		/// <summary>
		/// Gets/sets the <strong>Folgebelegart</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Quelle</p>
		/// </remarks>
		public string Folgebelegart
		{
			get { return GetString(FolgebelegartFieldID); }
			set { this[FolgebelegartFieldID] = value; }
		}

		/// <summary>
		/// Gets/sets the <strong>Mandant</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Mandant</p>
		/// </remarks>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets/sets the <strong>Erfassungstyp</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Erfassungstyp</p>
		/// </remarks>
		public short Erfassungstyp
		{
			// Erfassungstyp is a short and part of the key.
			get { return GetInt16(ErfassungstypFieldID); }
			set { this[ErfassungstypFieldID] = value; }
		}

		/// <summary>
		/// Gets/sets the <strong>Timestamp</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Datensatzversion</p>
		/// </remarks>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			// Record-version bytes, hidden from binding.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Returns a type that represents item type of this class.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(BelegartenWorkflowItem); }
		}

		#endregion // Public Properties

		#region Public Methods

		/// <summary>
		/// Creates a new instance of the <strong>BelegartenWorkflowItem</strong> class and initializes it with the passed values.
		/// </summary>
		/// <param name="adapter">Instance of <see cref="IEntityAdapter">IEntityAdapter</see>.</param>
		/// <param name="belegart">Primary key value.</param>
		/// <param name="folgebelegart">Primary key value.</param>
		/// <param name="mandant">Primary key value.</param>
		/// <param name="erfassungstyp">Primary key value.</param>
		/// <returns>Returns an instance of the <b>BelegartenWorkflowItem</b> class.</returns>
		public static BelegartenWorkflowItem Create(IEntityAdapter adapter, string belegart, string folgebelegart, short mandant, short erfassungstyp)
		{
			// The item is only built in memory; it is stored once the adapter saves it.
			BelegartenWorkflowItem belegartenWorkDet = new BelegartenWorkflowItem(belegart, folgebelegart, mandant, erfassungstyp);
			belegartenWorkDet.Adapter = adapter;
			return (belegartenWorkDet);
		}

		/// <summary>
		/// Fetch the <b>BelegartenWorkflowItem</b> column values from the database.
		/// </summary>
		/// <param name="adapter">Instance of <see cref="IEntityAdapter">IEntityAdapter</see>.</param>
		/// <param name="belegart">Primary key value.</param>
		/// <param name="folgebelegart">Primary key value.</param>
		/// <param name="mandant">Primary key value.</param>
		/// <param name="erfassungstyp">Primary key value.</param>
		/// <returns>Returns an instance of the <b>BelegartenWorkflowItem</b> class or <b>null</b> if it could not be fetched.</returns>
		public static BelegartenWorkflowItem Fetch(IEntityAdapter adapter, string belegart, string folgebelegart, short mandant, short erfassungstyp)
		{
			// The default read passes uncommittedSnapshot as false.
			return (Fetch(adapter, belegart, folgebelegart, mandant, erfassungstyp, false));
		}

		/// <summary>
		/// Fetch the <b>BelegartenWorkflowItem</b> column values from the database.
		/// </summary>
		/// <param name="adapter">Instance of <see cref="IEntityAdapter">IEntityAdapter</see>.</param>
		/// <param name="belegart">Primary key value.</param>
		/// <param name="folgebelegart">Primary key value.</param>
		/// <param name="mandant">Primary key value.</param>
		/// <param name="erfassungstyp">Primary key value.</param>
		/// <param name="uncommittedSnapshot">if set to <c>true</c> [uncommitted snapshot].</param>
		/// <returns>Returns an instance of the <b>BelegartenWorkflowItem</b> class or <b>null</b> if it could not be fetched.</returns>
		public static BelegartenWorkflowItem Fetch(IEntityAdapter adapter, string belegart, string folgebelegart, short mandant, short erfassungstyp, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All four key columns are required; leaving one out widens the match to several rows.
			parameters.AddClauseParameter(BelegartFieldID, belegart);
			parameters.AddClauseParameter(FolgebelegartFieldID, folgebelegart);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(ErfassungstypFieldID, erfassungstyp);
			return (Fetch(adapter, parameters));
		}

		/// <summary>
		/// Fetch the <b>BelegartenWorkflowItem</b> column values from the database.
		/// </summary>
		/// <param name="adapter">Instance of <see cref="IEntityAdapter">IEntityAdapter</see>.</param>
		/// <param name="parameters">Instance of the <see cref="QueryParameterList">QueryParameterList</see> class.</param>
		/// <returns>Returns an instance of the <b>BelegartenWorkflowItem</b> class or <b>null</b> if it could not be fetched.</returns>
		public static BelegartenWorkflowItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns null when no row matches.
			return (adapter.Fetch<BelegartenWorkflowItem>(parameters));
		}

		/// <summary>
		/// Deletes a <b>BelegartenWorkflowItem</b> from the database.
		/// </summary>
		/// <param name="adapter">Instance of <see cref="IEntityAdapter">IEntityAdapter</see>.</param>
		/// <param name="belegart">Primary key value.</param>
		/// <param name="folgebelegart">Primary key value.</param>
		/// <param name="mandant">Primary key value.</param>
		/// <param name="erfassungstyp">Primary key value.</param>
		/// <returns>Returns <b>true</b> if successful or <b>false</b> otherwise.</returns>
		public static bool Delete(IEntityAdapter adapter, string belegart, string folgebelegart, short mandant, short erfassungstyp)
		{
			// Deletes by the full four-part key with a new item that carries no Timestamp.
			BelegartenWorkflowItem belegartenWorkDet = new BelegartenWorkflowItem(belegart, folgebelegart, mandant, erfassungstyp);
			bool success = adapter.TryDelete(belegartenWorkDet).IsSucceeded;
			return (success);
		}
		#endregion // Public Methods

		#region Data Operation Methods

		/// <summary>
		/// Empty: no dependent child data to update.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion // Data Operation Methods
	} // BelegartenWorkflowItem entity item definition
} // Renlarex.OfficeLine.Data.Entities.Main namespace
