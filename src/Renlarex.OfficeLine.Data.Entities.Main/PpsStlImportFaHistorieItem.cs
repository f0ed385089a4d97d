using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region PpsStlImportFaHistorieItem Definition
	/// <summary>
	/// The <b>PpsStlImportFaHistorieItem</b> class encapsulates 
	/// the <b>PpsStlImportFaHistorie</b> entity.
	/// <para>
	/// <b>Description</b><br/>
	/// </para>
	/// </summary>
	[Serializable()]
	public class PpsStlImportFaHistorieItem : EntityItem
	{
		#region Constant data members

		/// <summary>
		/// The <b>BelIdFa</b> field identifier.
		/// Value = "BelIdFa"
		/// </summary>
		public const string BelIdFaFieldID = "BelIdFa";
		/// <summary>
		/// The <b>ImportTan</b> field identifier.
		/// Value = "ImportTan"
		/// </summary>
		public const string ImportTanFieldID = "ImportTan";
		/// <summary>
		/// The <b>Mandant</b> field identifier.
		/// Value = "Mandant"
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// The <b>GeaendertVon</b> field identifier.
		/// Value = "GeaendertVon"
		/// </summary>
		public const string GeaendertVonFieldID = "GeaendertVon";
		/// <summary>
		/// The <b>GeaendertAm</b> field identifier.
		/// Value = "GeaendertAm"
		/// </summary>
		public const string GeaendertAmFieldID = "GeaendertAm";
		/// <summary>
		/// The <b>Timestamp</b> field identifier.
		/// Value = "Timestamp"
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors/Destructors

		/// <summary>
		/// Initializes a new, empty instance of the PpsStlImportFaHistorieItem class.
		/// </summary>
		public PpsStlImportFaHistorieItem() : base()
		{
		}
		/// <summary>
		/// Initializes a new instance of the PpsStlImportFaHistorieItem class with some data.
		/// </summary>
		/// <param name="belIdFa">The BelIdFa of this entity type.</param>
		/// <param name="importTan">The ImportTan of this entity type.</param>
		/// <param name="mandant">The value of the Mandant field.</param>
		public PpsStlImportFaHistorieItem(Int32 belIdFa, Int32 importTan, Int16 mandant) : base()
		{
			// Set the data
			this.BelIdFa = belIdFa;
			this.ImportTan = importTan;
			// BelIdFa, ImportTan and Mandant together form the key used by Fetch, Delete and
			// FindItem.
			this.Mandant = mandant;
		}
		/// <summary>
		/// Initializes a new instance of the PpsStlImportFaHistorieItem based on values copied from another PpsStlImportFaHistorieItem.
		/// </summary>
		/// <param name="source">The source of the values with which to initialize this PpsStlImportFaHistorieItem</param>
		public PpsStlImportFaHistorieItem(PpsStlImportFaHistorieItem source) : base()
		{
			// Copy the values from the source item
			this.Clone(source);
			
			// Clear the auto increment fields.
			this.BelIdFa = 0;
			this.ImportTan = 0;
		}

		#endregion

		#region Instance properties

		/// <summary>
		/// Gets or sets the value of the BelIdFa field.
		/// </summary>
		public Int32 BelIdFa
		{
			get
			{
				return this.GetInt32(BelIdFaFieldID);
			}
			set
			{
				this[BelIdFaFieldID] = value;
			}
		}
		/// <summary>
		/// Gets or sets the value of the ImportTan field.
		/// </summary>
		public Int32 ImportTan
		{
			get
			{
				return this.GetInt32(ImportTanFieldID);
			}
			set
			{
				this[ImportTanFieldID] = value;
			}
		}
		/// <summary>
		/// Gets or sets the value of the Mandant field.
		/// </summary>
		public Int16 Mandant
		{
			get
			{
				return this.GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}
		/// <summary>
		/// Gets or sets the value of the GeaendertVon field.
		/// </summary>
		public string GeaendertVon
		{
			get
			{
				// Returns null when no editor is recorded; GeaendertVonValue reads the same field
				// through the plain string getter.
				return this.GetNullableString(GeaendertVonFieldID);
			}
			set
			{
				this[GeaendertVonFieldID] = value;
			}
		}
		/// <summary>
		/// Gets the value of the GeaendertVon field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string GeaendertVonValue
		{
			get
			{
				return this.GetString(GeaendertVonFieldID);
			}
		}
		/// <summary>
		/// Gets or sets the value of the GeaendertAm field.
		/// </summary>
		public DateTime? GeaendertAm
		{
			get
			{
				// Null means no change time is stored; GeaendertAmValue reads the same field
				// through the non-nullable getter and cannot show that.
				return this.GetNullableDateTime(GeaendertAmFieldID);
			}
			set
			{
				this[GeaendertAmFieldID] = value;
			}
		}
		/// <summary>
		/// Gets the value of the GeaendertAm field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime GeaendertAmValue
		{
			get
			{
				return this.GetDateTime(GeaendertAmFieldID);
			}
		}
		/// <summary>
		/// Gets or sets the value of the Timestamp field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				return this.GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the System.Type of the EntitySet containing these items.
		/// </summary>
		public override System.Type EntityType
		{
			get
			{
				return typeof(PpsStlImportFaHistorieItem);
			}
		}
		#endregion

		#region Shared methods

		/// <summary>
		/// Creates a new PpsStlImportFaHistorieItem.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that the item will use.</param>
		/// <param name="belIdFa">The BelIdFa of this entity type.</param>
		/// <param name="importTan">The ImportTan of this entity type.</param>
		/// <param name="mandant">The value of the Mandant field.</param>
		/// <returns>A new PpsStlImportFaHistorieItem with the specified data.</returns>
		public static PpsStlImportFaHistorieItem Create(IEntityAdapter adapter, Int32 belIdFa, Int32 importTan, Int16 mandant)
		{
			// Only the key is filled in; GeaendertVon and GeaendertAm stay null unless the caller
			// sets them.
			PpsStlImportFaHistorieItem item = new PpsStlImportFaHistorieItem(belIdFa, importTan, mandant);
            item.Adapter = adapter;
            return (item);
		}

		/// <summary>
		/// Loads a PpsStlImportFaHistorieItem object from the database using the given IEntityAdapter.
		/// </summary>
		/// <returns>A new PpsStlImportFaHistorieItem with the specified data, or null if the data could not be found.</returns>
		public static PpsStlImportFaHistorieItem Fetch(IEntityAdapter adapter, Int32 belIdFa, Int32 importTan, Int16 mandant)
		{
			// Reads committed data unless the snapshot overload is used.
			return(PpsStlImportFaHistorieItem.Fetch(adapter, belIdFa, importTan, mandant, false));
		}

		/// <summary>
		/// Loads a PpsStlImportFaHistorieItem object from the database using the given IEntityAdapter.
		/// </summary>
		/// <returns>A new PpsStlImportFaHistorieItem with the specified data, or null if the data could not be found.</returns>
		public static PpsStlImportFaHistorieItem Fetch(IEntityAdapter adapter, Int32 belIdFa, Int32 importTan, Int16 mandant, bool uncommittedSnapshot)
		{
			Renlarex.OfficeLine.Data.QueryParameterList qpl = new Renlarex.OfficeLine.Data.QueryParameterList();
			qpl.UncommittedSnapshot = uncommittedSnapshot;
			// Add the primary key fields to the parameter list.
			qpl.AddClauseParameter(BelIdFaFieldID, belIdFa);
			qpl.AddClauseParameter(ImportTanFieldID, importTan);
			// Mandant is part of the key, so the same BelIdFa and ImportTan pair in another
			// company is a different row.
			qpl.AddClauseParameter(MandantFieldID, mandant);

			return(PpsStlImportFaHistorieItem.Fetch(adapter, qpl));
		}

		/// <summary>
		/// Loads a PpsStlImportFaHistorieItem object from the database using the given IEntityAdapter.
		/// </summary>
		/// <returns>A new PpsStlImportFaHistorieItem with the specified data, or null if the data could not be found.</returns>
		public static PpsStlImportFaHistorieItem Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			// Returns null when no history row matches.
			return(adapter.Fetch<PpsStlImportFaHistorieItem>(parameters));
		}

		/// <summary>
		/// Deletes the specified row from the database.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter with which to delete the data.</param>
		/// <param name="belIdFa">The BelIdFa of this entity type.</param>
		/// <param name="importTan">The ImportTan of this entity type.</param>
		/// <param name="mandant">The value of the Mandant field.</param>
		/// <returns>True if the specified row was deleted, otherwise return false.</returns>
		public static bool Delete(IEntityAdapter adapter, Int32 belIdFa, Int32 importTan, Int16 mandant)
		{
			// Delete the data from the database
			PpsStlImportFaHistorieItem item = new PpsStlImportFaHistorieItem(belIdFa, importTan, mandant);
            // The outcome comes back as a bool through IsSucceeded instead of an exception;
            // Timestamp is not set on this key-only item.
            return (adapter.TryDelete(item).IsSucceeded);
		}
		#endregion

		#region Overrides methods

		/// <summary>
		/// Called by the base Item class whenever data in this EntityItem changes.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
	#endregion
}
