using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region EKVorgaengeItem

/// <summary>
/// Provides access to the EK_Vorgaenge-Business-Entity.
/// </summary>
[Serializable]
public class EKVorgaengeItem : EntityItem
{
	#region Field IDs

	/// <summary>
	/// VorID together with Mandant is the key of a transaction; child line items point back to it
	/// through their own VorID.
	/// </summary>
	public const string VorIDFieldID = "VorID";
	public const string MandantFieldID = "Mandant";
	public const string MatchcodeFieldID = "Matchcode";
	public const string EmpfaengerFieldID = "Empfaenger";
	public const string WertFieldID = "Wert";
	public const string WertEWFieldID = "WertEW";
	public const string WKzFieldID = "WKz";
	public const string GGErfuelltFieldID = "GGErfuellt";
	public const string ErstanlageFieldID = "Erstanlage";
	public const string AenderungFieldID = "Aenderung";
	public const string TimestampFieldID = "Timestamp";

	#endregion


	#region Constructors / Destructors

	/// <summary>
	/// Initializes a new instance of the <see cref="EKVorgaengeItem"/> class.
	/// </summary>
	public EKVorgaengeItem()
	{
	}

		/// <summary>
		/// Initializes a new instance of the <see cref="EKVorgaengeItem"/> class.
		/// </summary>
		/// <param name="mandant">The Mandant value used to initialize the item.</param>
		/// <param name="vorID">The VorID value used to initialize the item.</param>
	public EKVorgaengeItem(short mandant, int vorID)
	{
		// Mandant and VorID are the only values set; other columns stay unset until assigned.
		this.Mandant = mandant;
		this.VorID = vorID;
	}

	/// <summary>
	/// Initializes a new instance of the <see cref="EKVorgaengeItem"/> class for cloning.
	/// </summary>
	/// <param name="source">The <see cref="EKVorgaengeItem"/> containing the source values to copy into this instance.</param>
	public EKVorgaengeItem(EKVorgaengeItem source)
	{
			//Felder des Quelleintrags in das instanz-Objekt klonen
			base.Clone(source);

				// The clone keeps every copied field but drops its key, so saving it cannot
				// overwrite the source record.
				VorID = 0;
	}


	#endregion


	#region Entity-Klasse-Attribute

	#region VorID
		/// <summary>
		/// VorID is non-nullable here, while the child line item's VorID is int? because a line may
		/// have no parent.
		/// </summary>
		public int VorID
		{
			get { return this.GetInt32(EKVorgaengeItem.VorIDFieldID); }
			set { base[EKVorgaengeItem.VorIDFieldID] = value; }
		}
		#endregion

		#region Mandant
		public short Mandant
		{
			get { return this.GetInt16(EKVorgaengeItem.MandantFieldID); }
			set { base[EKVorgaengeItem.MandantFieldID] = value; }
		}
		#endregion

		#region Matchcode
		public string Matchcode
		{
			get { return this.GetNullableString(EKVorgaengeItem.MatchcodeFieldID); }
			set { base[EKVorgaengeItem.MatchcodeFieldID] = value; }
		}

    /// <summary>
    /// This property resolves the null reference due to 'nullable value' in the 'Matchcode' property.
    /// Gets and sets the 'Matchcode' property.
    /// </summary>
    /// <value>The value of the 'Matchcode', if it is DBNull the default value is returned.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string MatchcodeValue
		{
			get { return this.GetString(EKVorgaengeItem.MatchcodeFieldID); }
		}
		#endregion

		#region Empfaenger
		public string Empfaenger
		{
			get { return this.GetNullableString(EKVorgaengeItem.EmpfaengerFieldID); }
			set { base[EKVorgaengeItem.EmpfaengerFieldID] = value; }
		}

    /// <summary>
    /// This property resolves the null reference due to 'nullable value' in the 'Empfaenger' property.
    /// Gets and sets the 'Empfaenger' property.
    /// </summary>
    /// <value>The value of the 'Empfaenger', if it is DBNull the default value is returned.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string EmpfaengerValue
		{
			get { return this.GetString(EKVorgaengeItem.EmpfaengerFieldID); }
		}
		#endregion

		#region Wert
		public decimal? Wert
		{
			get { return this.GetNullableDecimal(EKVorgaengeItem.WertFieldID); }
			set { base[EKVorgaengeItem.WertFieldID] = value; }
		}

    /// <summary>
    /// This property resolves the null reference due to 'nullable value' in the 'Wert' property.
    /// Gets and sets the 'Wert' property.
    /// </summary>
    /// <value>The value of the 'Wert', if it is DBNull the default value is returned.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal WertValue
		{
			// A missing Wert reads as the default here; use Wert to tell null from zero.
			get { return this.GetDecimal(EKVorgaengeItem.WertFieldID); }
		}
		#endregion

		#region WertEW
		public decimal? WertEW
		{
			get { return this.GetNullableDecimal(EKVorgaengeItem.WertEWFieldID); }
			set { base[EKVorgaengeItem.WertEWFieldID] = value; }
		}

    /// <summary>
    /// This property resolves the null reference due to 'nullable value' in the 'WertEW' property.
    /// Gets and sets the 'WertEW' property.
    /// </summary>
    /// <value>The value of the 'WertEW', if it is DBNull the default value is returned.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal WertEWValue
		{
			get { return this.GetDecimal(EKVorgaengeItem.WertEWFieldID); }
		}
		#endregion

		#region WKz
		public string WKz
		{
			get { return this.GetNullableString(EKVorgaengeItem.WKzFieldID); }
			set { base[EKVorgaengeItem.WKzFieldID] = value; }
		}

    /// <summary>
    /// This property resolves the null reference due to 'nullable value' in the 'WKz' property.
    /// Gets and sets the 'WKz' property.
    /// </summary>
    /// <value>The value of the 'WKz', if it is DBNull the default value is returned.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string WKzValue
		{
			get { return this.GetString(EKVorgaengeItem.WKzFieldID); }
		}
		#endregion

		#region GGErfuellt
		public bool GGErfuellt
		{
			get { return Convert.ToBoolean(this.GetInt16(EKVorgaengeItem.GGErfuelltFieldID)); }
			// Stored as short, -1 for true and 0 for false, matching the line item flag of the
			// same name.
			set { if (value) { base[EKVorgaengeItem.GGErfuelltFieldID] = (short)-1; } else { base[EKVorgaengeItem.GGErfuelltFieldID] = (short)0; } }
		}
       #endregion

		#region Erstanlage
		/// <summary>
		/// Erstanlage and Aenderung are nullable; the Value properties return the DateTime default
		/// for a null column.
		/// </summary>
		public DateTime? Erstanlage
		{
			get { return this.GetNullableDateTime(EKVorgaengeItem.ErstanlageFieldID); }
			set { base[EKVorgaengeItem.ErstanlageFieldID] = value; }
		}

    /// <summary>
    /// This property resolves the null reference due to 'nullable value' in the 'Erstanlage' property.
    /// Gets and sets the 'Erstanlage' property.
    /// </summary>
    /// <value>The value of the 'Erstanlage', if it is DBNull the default value is returned.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime ErstanlageValue
		{
			get { return this.GetDateTime(EKVorgaengeItem.ErstanlageFieldID); }
		}
		#endregion

		#region Aenderung
		public DateTime? Aenderung
		{
			get { return this.GetNullableDateTime(EKVorgaengeItem.AenderungFieldID); }
			set { base[EKVorgaengeItem.AenderungFieldID] = value; }
		}

    /// <summary>
    /// This property resolves the null reference due to 'nullable value' in the 'Aenderung' property.
    /// Gets and sets the 'Aenderung' property.
    /// </summary>
    /// <value>The value of the 'Aenderung', if it is DBNull the default value is returned.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime AenderungValue
		{
			get { return this.GetDateTime(EKVorgaengeItem.AenderungFieldID); }
		}
		#endregion

		#region Timestamp
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get { return this.GetBytes(EKVorgaengeItem.TimestampFieldID); }
			set { base[EKVorgaengeItem.TimestampFieldID] = value; }
		}
		#endregion

	#endregion


	#region EKVorgaengeItem: Overridables

	/// <summary>
	/// Gets the type of the entity.
	/// </summary>
	/// <value>The type of the entity.</value>
	public override Type EntityType
	{
		get { return typeof(EKVorgaengeItem); }
	}

	#endregion


	#region Factory Methods

	/// <summary>
	/// Creates a new instance of the EKVorgaengeItem class and returns the created object.
	/// </summary>
			/// <param name="adapter">The adapter used to initialize the <see cref="IEntityController.Adapter"/> property of the entity.</param>
			/// <param name="mandant">The Mandant value used to initialize the item.</param>
			/// <param name="vorID">The VorID value used to initialize the item.</param>
	public static EKVorgaengeItem Create(IEntityAdapter adapter, short mandant, int vorID)
	{
		EKVorgaengeItem entity = new EKVorgaengeItem(mandant, vorID);

		entity.Adapter = adapter;

		return entity;
	}

	/// <summary>
	/// Fetches the EKVorgaengeItem identified by the specified parameters.
	/// If no database record can be found for identification, the returned instance is initialized with database default values.
	/// </summary>
			/// <param name="adapter">The adapter through which the item is to be fetched.</param>
			/// <param name="mandant">The <see cref="EKVorgaengeItem.Mandant">Mandant</see> of the record to fetch.</param>
			/// <param name="vorID">The <see cref="EKVorgaengeItem.VorID">VorID</see> of the record to fetch.</param>
	public static EKVorgaengeItem Fetch(IEntityAdapter adapter, short mandant, int vorID)
	{
		// Defaults to a committed read.
		return Fetch(adapter, mandant, vorID, false);
	}

	/// <summary>
	/// Fetches the EKVorgaengeItem identified by the specified parameters.
	/// If no database record can be found for identification, the returned instance is initialized with database default values.
	/// </summary>
			/// <param name="adapter">The adapter through which the item is to be fetched.</param>
			/// <param name="mandant">The <see cref="EKVorgaengeItem.Mandant">Mandant</see> of the record to fetch.</param>
			/// <param name="vorID">The <see cref="EKVorgaengeItem.VorID">VorID</see> of the record to fetch.</param>
	public static EKVorgaengeItem Fetch(IEntityAdapter adapter, short mandant, int vorID, bool uncommittedSnapshot)
	{
		QueryParameterList parameters = new QueryParameterList();
		parameters.UncommittedSnapshot = uncommittedSnapshot;
		// Mandant is added before VorID; both are required, since VorID alone is not the key.
		parameters.AddClauseParameter(EKVorgaengeItem.MandantFieldID, mandant);
		parameters.AddClauseParameter(EKVorgaengeItem.VorIDFieldID, vorID);

		return EKVorgaengeItem.Fetch(adapter, parameters);
	}

	/// <summary>
	/// Fetches the specified EKVorgaengeItem item addressed by the specified query parameters.
	/// If no database record can be found for identification, the returned instance is initialized with database default values.
	/// </summary>
	/// <param name="adapter">The adapter through which the item is to be fetched.</param>
	/// <param name="parameters">The query parameters.</param>
	/// <returns>A new instance of EKVorgaengeItem filled with the selected data record.</returns>
	public static EKVorgaengeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
	{
		// A miss yields an item with database defaults, not null.
		return (EKVorgaengeItem)(adapter.Fetch<EKVorgaengeItem>(parameters));
	}

	/// <summary>
	/// Deletes the specified EKVorgaengeItem item.
	/// </summary>
	/// <returns>True in case of success, otherwise an exception is thrown.</returns>
			/// <param name="adapter">The adapter through which the item is to be deleted.</param>
			/// <param name="mandant">The <see cref="EKVorgaengeItem.Mandant">Mandant</see> of the record to delete.</param>
			/// <param name="vorID">The <see cref="EKVorgaengeItem.VorID">VorID</see> of the record to delete.</param>
	public static bool Delete(IEntityAdapter adapter, short mandant, int vorID)
	{
		// The key alone is enough to identify the row to delete; child line items are not removed
		// here.
		EKVorgaengeItem entity = new EKVorgaengeItem(mandant, vorID);

		return adapter.TryDelete(entity).IsSucceeded;
	}

	#endregion


	#region Nested Entities

		/// <summary>
		/// Gets the related EKVorgaengePositionenItem for this entity.
		/// </summary>
		/// <value>The related EKVorgaengePositionenItem.</value>
		[TypeContained(typeof(EKVorgaengePositionenItem))]
		public EKVorgaengePositionenSet RelatedEKVorgaengePositionen
		{
			// Lazily loaded: the first read fetches the line items and caches them in the
			// container, later reads return the same set without a new query.
			get
			{
				// The cache key must equal the name used in AddChild below, or each read would
				// fetch again.
				EKVorgaengePositionenSet entities = (EKVorgaengePositionenSet)(this.Container.GetChild("RelatedEKVorgaengePositionen"));

				if (entities == null)
				{
					entities = GetRelatedEKVorgaengePositionen();

					// The set needs this parent so that UpdateConstrainedData can copy the parent
					// key into each line before saving.
					entities.Parent = this;
					this.Container.AddChild("RelatedEKVorgaengePositionen", entities);
				}

				return entities;
			}
		}

	#endregion


	#region Parent Entities

	#endregion


	#region Nested Entity-Sets

	/// <summary>
	/// Returns the related EKVorgaengePositionenItem entity set.
	/// </summary>
	/// <returns></returns>
	public EKVorgaengePositionenSet GetRelatedEKVorgaengePositionen()
	{
		// An entity in New state has no reliable key, so an empty set is returned instead of
		// querying with it.
		if (this.State == EntityDataState.New)
		{
			return new EKVorgaengePositionenSet();
		}

		// Fetches by Mandant and VorID with a committed read; a new transaction whose VorID is not
		// yet set matches on that value as it stands.
		return Renlarex.OfficeLine.Data.Entities.Main.EKVorgaengePositionenSet.Fetch(this.Adapter, this.Mandant, this.VorID, false);
	}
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
		// Before the parent saves, every child line gets the parent's tenant and VorID, so lines
		// added to the set need not set them and cannot point to another parent.
		if (childEntity is EKVorgaengePositionenItem)
		{
			((EKVorgaengePositionenItem)(childEntity)).Mandant = this.Mandant;
			((EKVorgaengePositionenItem)(childEntity)).VorID = this.VorID;
		}
	}
	#endregion

}
	#endregion
}
