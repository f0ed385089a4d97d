namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	using System.Linq;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core;
	using Renlarex.Core.Data;
	using Renlarex.Core.ComponentModel;
	using Renlarex.Core.Diagnostics;

	/// <summary>EntityItem of Dispositionsstapelposition Verursachertyp</summary>
	[Serializable()]
	public class DispostapelPositionenVerursacherItem : EntityItem
	{
		#region FieldIDs
		
/// <summary>Field ID for Dispositionsart</summary>
		public const string DispositionsartFieldID = "Dispositionsart";

/// <summary>Field ID for DispoPosID</summary>
		public const string DispoPosIDFieldID = "DispoPosID";

/// <summary>Field ID for Verursachertyp</summary>
		public const string VerursachertypFieldID = "Verursachertyp";

/// <summary>Field ID for VerursacherID</summary>
		public const string VerursacherIDFieldID = "VerursacherID";

/// <summary>Field ID for VerursacherSubID</summary>
		public const string VerursacherSubIDFieldID = "VerursacherSubID";

/// <summary>Field ID for Mandant</summary>
		public const string MandantFieldID = "Mandant";

/// <summary>Field ID for ReferenzID</summary>
		public const string ReferenzIDFieldID = "ReferenzID";

/// <summary>Field ID for ReferenzSubID</summary>
		public const string ReferenzSubIDFieldID = "ReferenzSubID";

/// <summary>Field ID for MengeBasis</summary>
		public const string MengeBasisFieldID = "MengeBasis";

/// <summary>Field ID for Timestamp</summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion
		
		#region Constructors
		/// <summary>
		/// Parameterless constructor leaves every field unset; the data layer and the parameterless
		/// Create path rely on it, so it must stay public.
		/// </summary>
		public DispostapelPositionenVerursacherItem() {}
		
/// <summary>Creates a new <see cref="DispostapelPositionenVerursacherItem"/> instance.</summary>
		public DispostapelPositionenVerursacherItem(System.Int16 dispositionsart, System.Int32 dispoPosID, System.Int16 verursachertyp, System.Int32 verursacherID, System.Int32 verursacherSubID, System.Int16 mandant) :
			base()
		{
// The six values assigned here are exactly the six key fields used by Fetch, Delete and FindItem;
// a row is identified only when all six are set.
this.Dispositionsart = dispositionsart;
			this.DispoPosID = dispoPosID;
			this.Verursachertyp = verursachertyp;
			this.VerursacherID = verursacherID;
			this.VerursacherSubID = verursacherSubID;
			this.Mandant = mandant;
		}
		
/// <summary>Create a new instance of <see cref="DispostapelPositionenVerursacherItem"/> based on another instance.</summary>
		public DispostapelPositionenVerursacherItem(DispostapelPositionenVerursacherItem source) : base()
		{
			// Clone copies the source's field values into this instance; the copy has no Adapter
			// of its own unless one is assigned afterwards.
			Clone(source);
		}
		#endregion


		#region Public Properties

/// <summary>
/// <para>Gets or sets the value for Dispositionsart. Not Nullable.</para>
/// </summary>
		public System.Int16 Dispositionsart
		{
			// Reads the stored value through the base accessor; the property and the field ID
			// constant must name the same column or reads and writes diverge.
			get { return base.GetInt16(DispositionsartFieldID); }
			set { this[DispositionsartFieldID] = value; }
		}
		
/// <summary>
/// <para>Gets or sets the value for DispoPosID. Not Nullable.</para>
/// </summary>
		public System.Int32 DispoPosID
		{
			get { return base.GetInt32(DispoPosIDFieldID); }
			set { this[DispoPosIDFieldID] = value; }
		}
		
/// <summary>
/// <para>Gets or sets the value for Verursachertyp. Not Nullable.</para>
/// </summary>
		public System.Int16 Verursachertyp
		{
			get { return base.GetInt16(VerursachertypFieldID); }
			set { this[VerursachertypFieldID] = value; }
		}
		
/// <summary>
/// <para>Gets or sets the value for VerursacherID. Not Nullable.</para>
/// </summary>
		public System.Int32 VerursacherID
		{
			get { return base.GetInt32(VerursacherIDFieldID); }
			set { this[VerursacherIDFieldID] = value; }
		}
		
/// <summary>
/// <para>Gets or sets the value for VerursacherSubID. Not Nullable.</para>
/// </summary>
		public System.Int32 VerursacherSubID
		{
			get { return base.GetInt32(VerursacherSubIDFieldID); }
			set { this[VerursacherSubIDFieldID] = value; }
		}
		
/// <summary>
/// <para>Gets or sets the value for Mandant. Not Nullable.</para>
/// </summary>
		public System.Int16 Mandant
		{
			get { return base.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		
/// <summary>
/// <para>Gets or sets the value for ReferenzID. Nullable.</para>
/// </summary>
		public System.Int32? ReferenzID
		{
			// Nullable getter returns null for a missing value, while ReferenzIDValue below reads
			// the same field as a plain Int32.
			get { return base.GetNullableInt32(ReferenzIDFieldID); }
			set { this[ReferenzIDFieldID] = value; }
		}

/// <summary>Readonly version of <see cref="ReferenzID"/></summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 ReferenzIDValue
		{
			// Non-nullable view of ReferenzID, hidden from data binding; what it yields for a null
			// field depends on the base GetInt32.
			get { return base.GetInt32(ReferenzIDFieldID); }
		}
		
/// <summary>
/// <para>Gets or sets the value for ReferenzSubID. Nullable.</para>
/// </summary>
		public System.Int32? ReferenzSubID
		{
			get { return base.GetNullableInt32(ReferenzSubIDFieldID); }
			set { this[ReferenzSubIDFieldID] = value; }
		}

/// <summary>Readonly version of <see cref="ReferenzSubID"/></summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 ReferenzSubIDValue
		{
			get { return base.GetInt32(ReferenzSubIDFieldID); }
		}
		
/// <summary>
/// <para>Gets or sets the value for MengeBasis. Nullable.</para>
/// </summary>
		public System.Decimal? MengeBasis
		{
			// MengeBasis may be null; use MengeBasisValue only where a plain decimal is required.
			get { return base.GetNullableDecimal(MengeBasisFieldID); }
			set { this[MengeBasisFieldID] = value; }
		}

/// <summary>Readonly version of <see cref="MengeBasis"/></summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Decimal MengeBasisValue
		{
			get { return base.GetDecimal(MengeBasisFieldID); }
		}

/// <summary>
/// <para>Gets or sets the value for Timestamp. Not Nullable.</para>
/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Byte[] Timestamp
		{
			// Timestamp is hidden from binding and is carried back with the item on update, so it
			// should not be edited by callers.
			get { return base.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion
		
		/// <summary>
		/// <para>Gets the Type of the Entity</para>
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(DispostapelPositionenVerursacherItem); }
		}
		
		#region Create
		/// <summary>
		/// <para>Assigns the <paramref name="adapter"/> and initializes the <see cref="DispostapelPositionenVerursacherItem"/> with new values. They were not saved until you call <see cref="EntityItem.TryUpdate()"/>.</para>
		/// </summary>
		public static DispostapelPositionenVerursacherItem Create(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter, System.Int16 dispositionsart, System.Int32 dispoPosID, System.Int16 verursachertyp, System.Int32 verursacherID, System.Int32 verursacherSubID, System.Int16 mandant) 
		{
			// The item is only built in memory with its key and adapter; nothing is written until
			// TryUpdate is called.
			return new DispostapelPositionenVerursacherItem(dispositionsart, dispoPosID, verursachertyp, verursacherID, verursacherSubID, mandant) {Adapter = adapter};
		}
		#endregion
		
		#region Fetch

		/// <summary>
		/// <para>Fetches an instance of <see cref="DispostapelPositionenVerursacherItem"/> from the Database by its Primary Key.</para>
		/// </summary>
		public static DispostapelPositionenVerursacherItem Fetch(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter, System.Int16 dispositionsart, System.Int32 dispoPosID, System.Int16 verursachertyp, System.Int32 verursacherID, System.Int32 verursacherSubID, System.Int16 mandant) 
		{
			// The default overload passes false, so a plain Fetch never asks for an uncommitted
			// snapshot.
			return Fetch(adapter, dispositionsart, dispoPosID, verursachertyp, verursacherID, verursacherSubID, mandant, false);
			
		}
		/// <summary>
		/// <para>Fetches an instance of <see cref="DispostapelPositionenVerursacherItem"/> from the Database by its Primary Key.</para>
		/// </summary>
		public static DispostapelPositionenVerursacherItem Fetch(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter, System.Int16 dispositionsart, System.Int32 dispoPosID, System.Int16 verursachertyp, System.Int32 verursacherID, System.Int32 verursacherSubID, System.Int16 mandant, Boolean uncommittedSnapshot) 
		{
			var parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
			// Set before the clause parameters; the flag travels with the parameter list to the
			// adapter.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// One equality clause per key field, all six, so the query matches at most the single
			// row with this composite key.
			parameters.AddClauseParameter(global::Renlarex.OfficeLine.Data.Entities.Main.DispostapelPositionenVerursacherItem.DispositionsartFieldID, dispositionsart);
			parameters.AddClauseParameter(global::Renlarex.OfficeLine.Data.Entities.Main.DispostapelPositionenVerursacherItem.DispoPosIDFieldID, dispoPosID);
			parameters.AddClauseParameter(global::Renlarex.OfficeLine.Data.Entities.Main.DispostapelPositionenVerursacherItem.VerursachertypFieldID, verursachertyp);
			parameters.AddClauseParameter(global::Renlarex.OfficeLine.Data.Entities.Main.DispostapelPositionenVerursacherItem.VerursacherIDFieldID, verursacherID);
			parameters.AddClauseParameter(global::Renlarex.OfficeLine.Data.Entities.Main.DispostapelPositionenVerursacherItem.VerursacherSubIDFieldID, verursacherSubID);
			parameters.AddClauseParameter(global::Renlarex.OfficeLine.Data.Entities.Main.DispostapelPositionenVerursacherItem.MandantFieldID, mandant);
			
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// <para>Loads * a single Instance of <see cref="DispostapelPositionenVerursacherItem"/> by executing query with the given <paramref name="parameters"/>.</para>
		/// </summary>
		public static DispostapelPositionenVerursacherItem Fetch(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter, global::Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			// What comes back for no matching row is decided by the adapter's Fetch, not here.
			return adapter.Fetch<DispostapelPositionenVerursacherItem>(parameters);
		}
		#endregion Fetch

		#region Delete

		/// <summary>
		/// <para>Deletes an instance of <see cref="DispostapelPositionenVerursacherItem"/> from the Database by its Primary Key.
		/// <para>use <see cref="EntityItem.MarkAsDeleted"/> to mark an instance of <see cref="DispostapelPositionenVerursacherItem"/> to be deleted on commit changes</para></para>
		/// </summary>
		/// <returns>true if delete is succeeded. Otherwise false.</returns>
		public static bool Delete(global::Renlarex.OfficeLine.Data.IEntityAdapter adapter, System.Int16 dispositionsart, System.Int32 dispoPosID, System.Int16 verursachertyp, System.Int32 verursacherID, System.Int32 verursacherSubID, System.Int16 mandant) 
		{
			// A throwaway item carrying only the key is enough for the delete; no prior fetch is
			// done, so no Timestamp is sent along.
			var item = new DispostapelPositionenVerursacherItem(dispositionsart, dispoPosID, verursachertyp, verursacherID, verursacherSubID, mandant);
			// Returns false rather than throwing when the adapter reports the delete as not
			// succeeded.
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion
		
		/// <summary> 
		/// <para>Updates the data of associated child entities of <paramref name="childEntity"/>.</para> 
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

	}
}
