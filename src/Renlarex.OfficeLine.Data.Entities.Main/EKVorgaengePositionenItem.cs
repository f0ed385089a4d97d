using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region EKVorgaengePositionenItem

/// <summary>
/// Provides access to the EK_VorgaengePositionen-Business-Entity.
/// </summary>
[Serializable]
public class EKVorgaengePositionenItem : EntityItem
{
	#region Field IDs

	/// <summary>
	/// VorPosID together with Mandant is the key of a line; VorID only links the line to its
	/// transaction.
	/// </summary>
	public const string VorPosIDFieldID = "VorPosID";
	public const string MandantFieldID = "Mandant";
	public const string PosTypeFieldID = "PosType";
	public const string VorIDFieldID = "VorID";
	public const string ArtikelnummerFieldID = "Artikelnummer";
	public const string AuspraegungIDFieldID = "AuspraegungID";
	public const string GGErfuelltFieldID = "GGErfuellt";
	public const string GGBestelltFieldID = "GGBestellt";
	public const string GGGeliefertFieldID = "GGGeliefert";
	public const string GGRetourFieldID = "GGRetour";
	public const string GGBerechnetFieldID = "GGBerechnet";
	public const string TimestampFieldID = "Timestamp";

	#endregion


	#region Constructors / Destructors

	/// <summary>
	/// Initializes a new instance of the <see cref="EKVorgaengePositionenItem"/> class.
	/// </summary>
	public EKVorgaengePositionenItem()
	{
	}

		/// <summary>
		/// Initializes a new instance of the <see cref="EKVorgaengePositionenItem"/> class.
		/// </summary>
		/// <param name="mandant">The Mandant value used to initialize the item.</param>
		/// <param name="vorPosID">The VorPosID value used to initialize the item.</param>
	public EKVorgaengePositionenItem(short mandant, int vorPosID)
	{
		// VorID is left unset, so a line made this way has no parent until VorID is assigned or
		// the parent copies it in before saving.
		this.Mandant = mandant;
		this.VorPosID = vorPosID;
	}

	/// <summary>
	/// Initializes a new instance of the <see cref="EKVorgaengePositionenItem"/> class for cloning.
	/// </summary>
	/// <param name="source">The <see cref="EKVorgaengePositionenItem"/> containing the source values to copy into this instance.</param>
	public EKVorgaengePositionenItem(EKVorgaengePositionenItem source)
	{
			//Felder des Quelleintrags in das instanz-Objekt klonen
			base.Clone(source);

				// The clone drops its key but keeps VorID, so it stays attached to the same
				// transaction as the source.
				VorPosID = 0;
	}


	#endregion


	#region Entity-Klasse-Attribute

	#region VorPosID
		public int VorPosID
		{
			get { return this.GetInt32(EKVorgaengePositionenItem.VorPosIDFieldID); }
			set { base[EKVorgaengePositionenItem.VorPosIDFieldID] = value; }
		}
		#endregion

		#region Mandant
		public short Mandant
		{
			get { return this.GetInt16(EKVorgaengePositionenItem.MandantFieldID); }
			set { base[EKVorgaengePositionenItem.MandantFieldID] = value; }
		}
		#endregion

		#region PosType
		public short PosType
		{
			// PosType is non-nullable; an unset column reads as zero.
			get { return this.GetInt16(EKVorgaengePositionenItem.PosTypeFieldID); }
			set { base[EKVorgaengePositionenItem.PosTypeFieldID] = value; }
		}
		#endregion

		#region VorID
		/// <summary>
		/// Nullable, because a line may exist without a transaction; the parent overwrites it on
		/// save when the line is in its related set.
		/// </summary>
		public int? VorID
		{
			get { return this.GetNullableInt32(EKVorgaengePositionenItem.VorIDFieldID); }
			set { base[EKVorgaengePositionenItem.VorIDFieldID] = value; }
		}

    /// <summary>
    /// This property resolves the null reference due to 'nullable value' in the 'VorID' property.
    /// Gets and sets the 'VorID' property.
    /// </summary>
    /// <value>The value of the 'VorID', if it is DBNull the default value is returned.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int VorIDValue
		{
			// Returns zero rather than null when there is no parent, so zero cannot be told apart
			// from a missing link here.
			get { return this.GetInt32(EKVorgaengePositionenItem.VorIDFieldID); }
		}
		#endregion

		#region Artikelnummer
		public string Artikelnummer
		{
			get { return this.GetNullableString(EKVorgaengePositionenItem.ArtikelnummerFieldID); }
			set { base[EKVorgaengePositionenItem.ArtikelnummerFieldID] = value; }
		}

    /// <summary>
    /// This property resolves the null reference due to 'nullable value' in the 'Artikelnummer' property.
    /// Gets and sets the 'Artikelnummer' property.
    /// </summary>
    /// <value>The value of the 'Artikelnummer', if it is DBNull the default value is returned.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ArtikelnummerValue
		{
			get { return this.GetString(EKVorgaengePositionenItem.ArtikelnummerFieldID); }
		}
		#endregion

		#region AuspraegungID
		public int? AuspraegungID
		{
			get { return this.GetNullableInt32(EKVorgaengePositionenItem.AuspraegungIDFieldID); }
			set { base[EKVorgaengePositionenItem.AuspraegungIDFieldID] = value; }
		}

    /// <summary>
    /// This property resolves the null reference due to 'nullable value' in the 'AuspraegungID' property.
    /// Gets and sets the 'AuspraegungID' property.
    /// </summary>
    /// <value>The value of the 'AuspraegungID', if it is DBNull the default value is returned.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int AuspraegungIDValue
		{
			get { return this.GetInt32(EKVorgaengePositionenItem.AuspraegungIDFieldID); }
		}
		#endregion

		#region GGErfuellt
		public bool GGErfuellt
		{
			get { return Convert.ToBoolean(this.GetInt16(EKVorgaengePositionenItem.GGErfuelltFieldID)); }
			// Same -1/0 encoding as the parent's GGErfuellt flag.
			set { if (value) { base[EKVorgaengePositionenItem.GGErfuelltFieldID] = (short)-1; } else { base[EKVorgaengePositionenItem.GGErfuelltFieldID] = (short)0; } }
		}
       #endregion

		#region GGBestellt
		/// <summary>
		/// The four quantities are nullable decimals; their Value properties read null as the
		/// default zero.
		/// </summary>
		public decimal? GGBestellt
		{
			get { return this.GetNullableDecimal(EKVorgaengePositionenItem.GGBestelltFieldID); }
			set { base[EKVorgaengePositionenItem.GGBestelltFieldID] = value; }
		}

    /// <summary>
    /// This property resolves the null reference due to 'nullable value' in the 'GGBestellt' property.
    /// Gets and sets the 'GGBestellt' property.
    /// </summary>
    /// <value>The value of the 'GGBestellt', if it is DBNull the default value is returned.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal GGBestelltValue
		{
			get { return this.GetDecimal(EKVorgaengePositionenItem.GGBestelltFieldID); }
		}
		#endregion

		#region GGGeliefert
		public decimal? GGGeliefert
		{
			get { return this.GetNullableDecimal(EKVorgaengePositionenItem.GGGeliefertFieldID); }
			set { base[EKVorgaengePositionenItem.GGGeliefertFieldID] = value; }
		}

    /// <summary>
    /// This property resolves the null reference due to 'nullable value' in the 'GGGeliefert' property.
    /// Gets and sets the 'GGGeliefert' property.
    /// </summary>
    /// <value>The value of the 'GGGeliefert', if it is DBNull the default value is returned.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal GGGeliefertValue
		{
			get { return this.GetDecimal(EKVorgaengePositionenItem.GGGeliefertFieldID); }
		}
		#endregion

		#region GGRetour
		public decimal? GGRetour
		{
			get { return this.GetNullableDecimal(EKVorgaengePositionenItem.GGRetourFieldID); }
			set { base[EKVorgaengePositionenItem.GGRetourFieldID] = value; }
		}

    /// <summary>
    /// This property resolves the null reference due to 'nullable value' in the 'GGRetour' property.
    /// Gets and sets the 'GGRetour' property.
    /// </summary>
    /// <value>The value of the 'GGRetour', if it is DBNull the default value is returned.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal GGRetourValue
		{
			get { return this.GetDecimal(EKVorgaengePositionenItem.GGRetourFieldID); }
		}
		#endregion

		#region GGBerechnet
		public decimal? GGBerechnet
		{
			get { return this.GetNullableDecimal(EKVorgaengePositionenItem.GGBerechnetFieldID); }
			set { base[EKVorgaengePositionenItem.GGBerechnetFieldID] = value; }
		}

    /// <summary>
    /// This property resolves the null reference due to 'nullable value' in the 'GGBerechnet' property.
    /// Gets and sets the 'GGBerechnet' property.
    /// </summary>
    /// <value>The value of the 'GGBerechnet', if it is DBNull the default value is returned.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal GGBerechnetValue
		{
			get { return this.GetDecimal(EKVorgaengePositionenItem.GGBerechnetFieldID); }
		}
		#endregion

		#region Timestamp
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get { return this.GetBytes(EKVorgaengePositionenItem.TimestampFieldID); }
			set { base[EKVorgaengePositionenItem.TimestampFieldID] = value; }
		}
		#endregion

	#endregion


	#region EKVorgaengePositionenItem: Overridables

	/// <summary>
	/// Gets the type of the entity.
	/// </summary>
	/// <value>The type of the entity.</value>
	public override Type EntityType
	{
		get { return typeof(EKVorgaengePositionenItem); }
	}

	#endregion


	#region Factory Methods

	/// <summary>
	/// Creates a new instance of the EKVorgaengePositionenItem class and returns the created object.
	/// </summary>
			/// <param name="adapter">The adapter used to initialize the <see cref="IEntityController.Adapter"/> property of the entity.</param>
			/// <param name="mandant">The Mandant value used to initialize the item.</param>
			/// <param name="vorPosID">The VorPosID value used to initialize the item.</param>
	public static EKVorgaengePositionenItem Create(IEntityAdapter adapter, short mandant, int vorPosID)
	{
		EKVorgaengePositionenItem entity = new EKVorgaengePositionenItem(mandant, vorPosID);

		entity.Adapter = adapter;

		// Only Mandant and VorPosID are set; VorID must be assigned before the line belongs to a
		// transaction.
		return entity;
	}

	/// <summary>
	/// Fetches the EKVorgaengePositionenItem identified by the specified parameters.
	/// If no database record can be found for identification, the returned instance is initialized with database default values.
	/// </summary>
			/// <param name="adapter">The adapter through which the item is to be fetched.</param>
			/// <param name="mandant">The <see cref="EKVorgaengePositionenItem.Mandant">Mandant</see> of the record to fetch.</param>
			/// <param name="vorPosID">The <see cref="EKVorgaengePositionenItem.VorPosID">VorPosID</see> of the record to fetch.</param>
	public static EKVorgaengePositionenItem Fetch(IEntityAdapter adapter, short mandant, int vorPosID)
	{
		return Fetch(adapter, mandant, vorPosID, false);
	}

	/// <summary>
	/// Fetches the EKVorgaengePositionenItem identified by the specified parameters.
	/// If no database record can be found for identification, the returned instance is initialized with database default values.
	/// </summary>
			/// <param name="adapter">The adapter through which the item is to be fetched.</param>
			/// <param name="mandant">The <see cref="EKVorgaengePositionenItem.Mandant">Mandant</see> of the record to fetch.</param>
			/// <param name="vorPosID">The <see cref="EKVorgaengePositionenItem.VorPosID">VorPosID</see> of the record to fetch.</param>
	public static EKVorgaengePositionenItem Fetch(IEntityAdapter adapter, short mandant, int vorPosID, bool uncommittedSnapshot)
	{
		QueryParameterList parameters = new QueryParameterList();
		parameters.UncommittedSnapshot = uncommittedSnapshot;
		parameters.AddClauseParameter(EKVorgaengePositionenItem.MandantFieldID, mandant);
		// VorID is not part of this lookup; the line is identified by tenant and VorPosID alone.
		parameters.AddClauseParameter(EKVorgaengePositionenItem.VorPosIDFieldID, vorPosID);

		return EKVorgaengePositionenItem.Fetch(adapter, parameters);
	}

	/// <summary>
	/// Fetches the specified EKVorgaengePositionenItem item addressed by the specified query parameters.
	/// If no database record can be found for identification, the returned instance is initialized with database default values.
	/// </summary>
	/// <param name="adapter">The adapter through which the item is to be fetched.</param>
	/// <param name="parameters">The query parameters.</param>
	/// <returns>A new instance of EKVorgaengePositionenItem filled with the selected data record.</returns>
	public static EKVorgaengePositionenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
	{
		// A miss yields an item with database defaults, not null.
		return (EKVorgaengePositionenItem)(adapter.Fetch<EKVorgaengePositionenItem>(parameters));
	}

	/// <summary>
	/// Deletes the specified EKVorgaengePositionenItem item.
	/// </summary>
	/// <returns>True in case of success, otherwise an exception is thrown.</returns>
			/// <param name="adapter">The adapter through which the item is to be deleted.</param>
			/// <param name="mandant">The <see cref="EKVorgaengePositionenItem.Mandant">Mandant</see> of the record to delete.</param>
			/// <param name="vorPosID">The <see cref="EKVorgaengePositionenItem.VorPosID">VorPosID</see> of the record to delete.</param>
	public static bool Delete(IEntityAdapter adapter, short mandant, int vorPosID)
	{
		EKVorgaengePositionenItem entity = new EKVorgaengePositionenItem(mandant, vorPosID);

		// The line is deleted by key only; its parent is not touched.
		return adapter.TryDelete(entity).IsSucceeded;
	}

	#endregion


	#region Nested Entities

	#endregion


	#region Parent Entities

	#endregion


	#region Nested Entity-Sets

	#endregion


	#region Update Parameters

	/// <summary>
	/// Called on any child entity before the parent entity persists its changes in the database.
	/// This method is the place to implement constraint logic across parent and any child entities.
	/// Note: This method is only available for parent entities.
	/// </summary>
	/// <param name="childEntity">The child entity.</param>
	protected override void UpdateConstrainedData(IEntityItem childEntity)
	{
	}
	#endregion

}
	#endregion
}
