using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region EKBelegeZuschlaegeItem

/// <summary>
/// Provides access to the EK_BelegeZuschlaege-Business-Entity.
/// </summary>
[Serializable]
public class EKBelegeZuschlaegeItem : EntityItem
{
	#region Field IDs

	/// <summary>
	/// Field IDs double as column names and as the keys for the indexer and the Get* helpers, so
	/// renaming one breaks reads, writes and query clauses that use it.
	/// </summary>
	public const string BelIDFieldID = "BelID";
	public const string ZuschlagIDFieldID = "ZuschlagID";
	public const string VorPosIDFieldID = "VorPosID";
	public const string MandantFieldID = "Mandant";
	public const string ZuschlagFieldID = "Zuschlag";
	public const string ZuschlagInternFieldID = "ZuschlagIntern";
	public const string AbWertFieldID = "AbWert";
	public const string SortierungFieldID = "Sortierung";
	public const string ErloescodeFieldID = "Erloescode";
	public const string SachkontoFieldID = "Sachkonto";
	public const string SteuerklasseFieldID = "Steuerklasse";
	public const string SteuerperiodeFieldID = "Steuerperiode";
	public const string SteuercodeFieldID = "Steuercode";
	public const string SteuerbetragFieldID = "Steuerbetrag";
	public const string IstErledigtFieldID = "IstErledigt";
	public const string SCKennzeichenFieldID = "SCKennzeichen";
	public const string ReverseChargeFieldID = "ReverseCharge";
	public const string BesteuerungsartFieldID = "Besteuerungsart";
	public const string IstSkontierfaehigFieldID = "IstSkontierfaehig";
	/// <summary>
	/// Timestamp is carried as a raw byte array and written back unchanged; nothing in this class
	/// interprets its contents.
	/// </summary>
	public const string TimestampFieldID = "Timestamp";

	#endregion


	#region Constructors / Destructors

	/// <summary>
	/// Initializes a new instance of the <see cref="EKBelegeZuschlaegeItem"/> class.
	/// </summary>
	public EKBelegeZuschlaegeItem()
	{
	}

		/// <summary>
		/// Initializes a new instance of the <see cref="EKBelegeZuschlaegeItem"/> class.
		/// </summary>
		/// <param name="belID">The BelID value used to initialize the item.</param>
			/// <param name="zuschlagID">The ZuschlagID value used to initialize the item.</param>
			/// <param name="vorPosID">The VorPosID value used to initialize the item.</param>
			/// <param name="mandant">The Mandant value used to initialize the item.</param>
	public EKBelegeZuschlaegeItem(int belID, int zuschlagID, int vorPosID, short mandant)
	{
		// The four values set here form the composite key; Fetch, Delete and FindItem all match on
		// exactly these four fields.
		this.BelID = belID;
		this.ZuschlagID = zuschlagID;
		this.VorPosID = vorPosID;
		// Mandant is the tenant number and is part of every key, so two records with equal BelID,
		// ZuschlagID and VorPosID in different tenants stay distinct.
		this.Mandant = mandant;
	}

	/// <summary>
	/// Initializes a new instance of the <see cref="EKBelegeZuschlaegeItem"/> class for cloning.
	/// </summary>
	/// <param name="source">The <see cref="EKBelegeZuschlaegeItem"/> containing the source values to copy into this instance.</param>
	public EKBelegeZuschlaegeItem(EKBelegeZuschlaegeItem source)
	{
			//Felder des Quelleintrags in das instanz-Objekt klonen
			base.Clone(source);

	}


	#endregion


	#region Entity-Klasse-Attribute

	#region BelID
		/// <summary>
		/// BelID is a non-nullable key field; GetInt32 yields an int, so callers never see null
		/// here.
		/// </summary>
		public int BelID
		{
			get { return this.GetInt32(EKBelegeZuschlaegeItem.BelIDFieldID); }
			set { base[EKBelegeZuschlaegeItem.BelIDFieldID] = value; }
		}
		#endregion

		#region ZuschlagID
		public int ZuschlagID
		{
			get { return this.GetInt32(EKBelegeZuschlaegeItem.ZuschlagIDFieldID); }
			set { base[EKBelegeZuschlaegeItem.ZuschlagIDFieldID] = value; }
		}
		#endregion

		#region VorPosID
		public int VorPosID
		{
			get { return this.GetInt32(EKBelegeZuschlaegeItem.VorPosIDFieldID); }
			set { base[EKBelegeZuschlaegeItem.VorPosIDFieldID] = value; }
		}
		#endregion

		#region Mandant
		public short Mandant
		{
			get { return this.GetInt16(EKBelegeZuschlaegeItem.MandantFieldID); }
			set { base[EKBelegeZuschlaegeItem.MandantFieldID] = value; }
		}
		#endregion

		#region Zuschlag
		/// <summary>
		/// Nullable surcharge amount; null means the column holds no value, which differs from
		/// zero.
		/// </summary>
		public decimal? Zuschlag
		{
			get { return this.GetNullableDecimal(EKBelegeZuschlaegeItem.ZuschlagFieldID); }
			set { base[EKBelegeZuschlaegeItem.ZuschlagFieldID] = value; }
		}

    /// <summary>
    /// This property resolves the null reference due to 'nullable value' in the 'Zuschlag' property.
    /// Gets and sets the 'Zuschlag' property.
    /// </summary>
    /// <value>The value of the 'Zuschlag', if it is DBNull the default value is returned.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal ZuschlagValue
		{
			// Unlike Zuschlag, this reads through GetDecimal, so a missing value shows up as the
			// default rather than null; use Zuschlag when null and zero must be told apart.
			get { return this.GetDecimal(EKBelegeZuschlaegeItem.ZuschlagFieldID); }
		}
		#endregion

		#region ZuschlagIntern
		public decimal? ZuschlagIntern
		{
			get { return this.GetNullableDecimal(EKBelegeZuschlaegeItem.ZuschlagInternFieldID); }
			set { base[EKBelegeZuschlaegeItem.ZuschlagInternFieldID] = value; }
		}

    /// <summary>
    /// This property resolves the null reference due to 'nullable value' in the 'ZuschlagIntern' property.
    /// Gets and sets the 'ZuschlagIntern' property.
    /// </summary>
    /// <value>The value of the 'ZuschlagIntern', if it is DBNull the default value is returned.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal ZuschlagInternValue
		{
			get { return this.GetDecimal(EKBelegeZuschlaegeItem.ZuschlagInternFieldID); }
		}
		#endregion

		#region AbWert
		public decimal? AbWert
		{
			get { return this.GetNullableDecimal(EKBelegeZuschlaegeItem.AbWertFieldID); }
			set { base[EKBelegeZuschlaegeItem.AbWertFieldID] = value; }
		}

    /// <summary>
    /// This property resolves the null reference due to 'nullable value' in the 'AbWert' property.
    /// Gets and sets the 'AbWert' property.
    /// </summary>
    /// <value>The value of the 'AbWert', if it is DBNull the default value is returned.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal AbWertValue
		{
			get { return this.GetDecimal(EKBelegeZuschlaegeItem.AbWertFieldID); }
		}
		#endregion

		#region Sortierung
		/// <summary>
		/// Sortierung is a short, so assigned values must fit in -32768..32767.
		/// </summary>
		public short? Sortierung
		{
			get { return this.GetNullableInt16(EKBelegeZuschlaegeItem.SortierungFieldID); }
			set { base[EKBelegeZuschlaegeItem.SortierungFieldID] = value; }
		}

    /// <summary>
    /// This property resolves the null reference due to 'nullable value' in the 'Sortierung' property.
    /// Gets and sets the 'Sortierung' property.
    /// </summary>
    /// <value>The value of the 'Sortierung', if it is DBNull the default value is returned.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short SortierungValue
		{
			get { return this.GetInt16(EKBelegeZuschlaegeItem.SortierungFieldID); }
		}
		#endregion

		#region Erloescode
		public short? Erloescode
		{
			get { return this.GetNullableInt16(EKBelegeZuschlaegeItem.ErloescodeFieldID); }
			set { base[EKBelegeZuschlaegeItem.ErloescodeFieldID] = value; }
		}

    /// <summary>
    /// This property resolves the null reference due to 'nullable value' in the 'Erloescode' property.
    /// Gets and sets the 'Erloescode' property.
    /// </summary>
    /// <value>The value of the 'Erloescode', if it is DBNull the default value is returned.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short ErloescodeValue
		{
			get { return this.GetInt16(EKBelegeZuschlaegeItem.ErloescodeFieldID); }
		}
		#endregion

		#region Sachkonto
		/// <summary>
		/// Sachkonto is kept as a string, so leading zeros or letters in an account number survive.
		/// </summary>
		public string Sachkonto
		{
			get { return this.GetNullableString(EKBelegeZuschlaegeItem.SachkontoFieldID); }
			set { base[EKBelegeZuschlaegeItem.SachkontoFieldID] = value; }
		}

    /// <summary>
    /// This property resolves the null reference due to 'nullable value' in the 'Sachkonto' property.
    /// Gets and sets the 'Sachkonto' property.
    /// </summary>
    /// <value>The value of the 'Sachkonto', if it is DBNull the default value is returned.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string SachkontoValue
		{
			get { return this.GetString(EKBelegeZuschlaegeItem.SachkontoFieldID); }
		}
		#endregion

		#region Steuerklasse
		public short? Steuerklasse
		{
			get { return this.GetNullableInt16(EKBelegeZuschlaegeItem.SteuerklasseFieldID); }
			set { base[EKBelegeZuschlaegeItem.SteuerklasseFieldID] = value; }
		}

    /// <summary>
    /// This property resolves the null reference due to 'nullable value' in the 'Steuerklasse' property.
    /// Gets and sets the 'Steuerklasse' property.
    /// </summary>
    /// <value>The value of the 'Steuerklasse', if it is DBNull the default value is returned.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short SteuerklasseValue
		{
			get { return this.GetInt16(EKBelegeZuschlaegeItem.SteuerklasseFieldID); }
		}
		#endregion

		#region Steuerperiode
		/// <summary>
		/// Steuerperiode is the only tax field stored as int rather than short.
		/// </summary>
		public int? Steuerperiode
		{
			get { return this.GetNullableInt32(EKBelegeZuschlaegeItem.SteuerperiodeFieldID); }
			set { base[EKBelegeZuschlaegeItem.SteuerperiodeFieldID] = value; }
		}

    /// <summary>
    /// This property resolves the null reference due to 'nullable value' in the 'Steuerperiode' property.
    /// Gets and sets the 'Steuerperiode' property.
    /// </summary>
    /// <value>The value of the 'Steuerperiode', if it is DBNull the default value is returned.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int SteuerperiodeValue
		{
			get { return this.GetInt32(EKBelegeZuschlaegeItem.SteuerperiodeFieldID); }
		}
		#endregion

		#region Steuercode
		public short? Steuercode
		{
			get { return this.GetNullableInt16(EKBelegeZuschlaegeItem.SteuercodeFieldID); }
			set { base[EKBelegeZuschlaegeItem.SteuercodeFieldID] = value; }
		}

    /// <summary>
    /// This property resolves the null reference due to 'nullable value' in the 'Steuercode' property.
    /// Gets and sets the 'Steuercode' property.
    /// </summary>
    /// <value>The value of the 'Steuercode', if it is DBNull the default value is returned.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short SteuercodeValue
		{
			get { return this.GetInt16(EKBelegeZuschlaegeItem.SteuercodeFieldID); }
		}
		#endregion

		#region Steuerbetrag
		public decimal? Steuerbetrag
		{
			get { return this.GetNullableDecimal(EKBelegeZuschlaegeItem.SteuerbetragFieldID); }
			set { base[EKBelegeZuschlaegeItem.SteuerbetragFieldID] = value; }
		}

    /// <summary>
    /// This property resolves the null reference due to 'nullable value' in the 'Steuerbetrag' property.
    /// Gets and sets the 'Steuerbetrag' property.
    /// </summary>
    /// <value>The value of the 'Steuerbetrag', if it is DBNull the default value is returned.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal SteuerbetragValue
		{
			get { return this.GetDecimal(EKBelegeZuschlaegeItem.SteuerbetragFieldID); }
		}
		#endregion

		#region IstErledigt
		public bool IstErledigt
		{
			// The flag is stored as a short; Convert.ToBoolean treats any nonzero value as true,
			// so both -1 and 1 read as true.
			get { return Convert.ToBoolean(this.GetInt16(EKBelegeZuschlaegeItem.IstErledigtFieldID)); }
			// True is written as -1 and false as 0; keep this encoding so other readers of the
			// column that test for -1 still match.
			set { if (value) { base[EKBelegeZuschlaegeItem.IstErledigtFieldID] = (short)-1; } else { base[EKBelegeZuschlaegeItem.IstErledigtFieldID] = (short)0; } }
		}
       #endregion

		#region SCKennzeichen
		public short? SCKennzeichen
		{
			get { return this.GetNullableInt16(EKBelegeZuschlaegeItem.SCKennzeichenFieldID); }
			set { base[EKBelegeZuschlaegeItem.SCKennzeichenFieldID] = value; }
		}

    /// <summary>
    /// This property resolves the null reference due to 'nullable value' in the 'SCKennzeichen' property.
    /// Gets and sets the 'SCKennzeichen' property.
    /// </summary>
    /// <value>The value of the 'SCKennzeichen', if it is DBNull the default value is returned.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short SCKennzeichenValue
		{
			get { return this.GetInt16(EKBelegeZuschlaegeItem.SCKennzeichenFieldID); }
		}
		#endregion

		#region ReverseCharge
		public bool ReverseCharge
		{
			get { return Convert.ToBoolean(this.GetInt16(EKBelegeZuschlaegeItem.ReverseChargeFieldID)); }
			// Same -1/0 encoding as IstErledigt; any nonzero value stored by other code still
			// reads as true.
			set { if (value) { base[EKBelegeZuschlaegeItem.ReverseChargeFieldID] = (short)-1; } else { base[EKBelegeZuschlaegeItem.ReverseChargeFieldID] = (short)0; } }
		}
       #endregion

		#region Besteuerungsart
		public short? Besteuerungsart
		{
			get { return this.GetNullableInt16(EKBelegeZuschlaegeItem.BesteuerungsartFieldID); }
			set { base[EKBelegeZuschlaegeItem.BesteuerungsartFieldID] = value; }
		}

    /// <summary>
    /// This property resolves the null reference due to 'nullable value' in the 'Besteuerungsart' property.
    /// Gets and sets the 'Besteuerungsart' property.
    /// </summary>
    /// <value>The value of the 'Besteuerungsart', if it is DBNull the default value is returned.</value>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short BesteuerungsartValue
		{
			get { return this.GetInt16(EKBelegeZuschlaegeItem.BesteuerungsartFieldID); }
		}
		#endregion

		#region IstSkontierfaehig
		public bool IstSkontierfaehig
		{
			get { return Convert.ToBoolean(this.GetInt16(EKBelegeZuschlaegeItem.IstSkontierfaehigFieldID)); }
			// Same -1/0 encoding as the other flag properties.
			set { if (value) { base[EKBelegeZuschlaegeItem.IstSkontierfaehigFieldID] = (short)-1; } else { base[EKBelegeZuschlaegeItem.IstSkontierfaehigFieldID] = (short)0; } }
		}
       #endregion

		#region Timestamp
		/// <summary>
		/// Hidden from binding and designers so the row version is not shown or edited in the UI.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get { return this.GetBytes(EKBelegeZuschlaegeItem.TimestampFieldID); }
			set { base[EKBelegeZuschlaegeItem.TimestampFieldID] = value; }
		}
		#endregion

	#endregion


	#region EKBelegeZuschlaegeItem: Overridables

	/// <summary>
	/// Gets the type of the entity.
	/// </summary>
	/// <value>The type of the entity.</value>
	public override Type EntityType
	{
		get { return typeof(EKBelegeZuschlaegeItem); }
	}

	#endregion


	#region Factory Methods

	/// <summary>
	/// Creates a new instance of the EKBelegeZuschlaegeItem class and returns the created object.
	/// </summary>
			/// <param name="adapter">The adapter used to initialize the <see cref="IEntityController.Adapter"/> property of the entity.</param>
			/// <param name="belID">The BelID value used to initialize the item.</param>
			/// <param name="zuschlagID">The ZuschlagID value used to initialize the item.</param>
			/// <param name="vorPosID">The VorPosID value used to initialize the item.</param>
			/// <param name="mandant">The Mandant value used to initialize the item.</param>
	public static EKBelegeZuschlaegeItem Create(IEntityAdapter adapter, int belID, int zuschlagID, int vorPosID, short mandant)
	{
		// Only the key fields are set; all other columns stay unset until assigned.
		EKBelegeZuschlaegeItem entity = new EKBelegeZuschlaegeItem(belID, zuschlagID, vorPosID, mandant);

		// The adapter must be set before the entity can be saved or load related data through it.
		entity.Adapter = adapter;

		return entity;
	}

	/// <summary>
	/// Fetches the EKBelegeZuschlaegeItem identified by the specified parameters.
	/// If no database record can be found for identification, the returned instance is initialized with database default values.
	/// </summary>
			/// <param name="adapter">The adapter through which the item is to be fetched.</param>
			/// <param name="belID">The <see cref="EKBelegeZuschlaegeItem.BelID">BelID</see> of the record to fetch.</param>
			/// <param name="zuschlagID">The <see cref="EKBelegeZuschlaegeItem.ZuschlagID">ZuschlagID</see> of the record to fetch.</param>
			/// <param name="vorPosID">The <see cref="EKBelegeZuschlaegeItem.VorPosID">VorPosID</see> of the record to fetch.</param>
			/// <param name="mandant">The <see cref="EKBelegeZuschlaegeItem.Mandant">Mandant</see> of the record to fetch.</param>
	public static EKBelegeZuschlaegeItem Fetch(IEntityAdapter adapter, int belID, int zuschlagID, int vorPosID, short mandant)
	{
		return Fetch(adapter, belID, zuschlagID, vorPosID, mandant, false);
	}

	/// <summary>
	/// Fetches the EKBelegeZuschlaegeItem identified by the specified parameters.
	/// If no database record can be found for identification, the returned instance is initialized with database default values.
	/// </summary>
			/// <param name="adapter">The adapter through which the item is to be fetched.</param>
			/// <param name="belID">The <see cref="EKBelegeZuschlaegeItem.BelID">BelID</see> of the record to fetch.</param>
			/// <param name="zuschlagID">The <see cref="EKBelegeZuschlaegeItem.ZuschlagID">ZuschlagID</see> of the record to fetch.</param>
			/// <param name="vorPosID">The <see cref="EKBelegeZuschlaegeItem.VorPosID">VorPosID</see> of the record to fetch.</param>
			/// <param name="mandant">The <see cref="EKBelegeZuschlaegeItem.Mandant">Mandant</see> of the record to fetch.</param>
	public static EKBelegeZuschlaegeItem Fetch(IEntityAdapter adapter, int belID, int zuschlagID, int vorPosID, short mandant, bool uncommittedSnapshot)
	{
		QueryParameterList parameters = new QueryParameterList();
		// A true uncommittedSnapshot asks for a read of data not yet committed; the overloads
		// without the flag pass false.
		parameters.UncommittedSnapshot = uncommittedSnapshot;
		// All four key fields are added as clauses, so at most one record matches.
		parameters.AddClauseParameter(EKBelegeZuschlaegeItem.BelIDFieldID, belID);
		parameters.AddClauseParameter(EKBelegeZuschlaegeItem.ZuschlagIDFieldID, zuschlagID);
		parameters.AddClauseParameter(EKBelegeZuschlaegeItem.VorPosIDFieldID, vorPosID);
		parameters.AddClauseParameter(EKBelegeZuschlaegeItem.MandantFieldID, mandant);

		return EKBelegeZuschlaegeItem.Fetch(adapter, parameters);
	}

	/// <summary>
	/// Fetches the specified EKBelegeZuschlaegeItem item addressed by the specified query parameters.
	/// If no database record can be found for identification, the returned instance is initialized with database default values.
	/// </summary>
	/// <param name="adapter">The adapter through which the item is to be fetched.</param>
	/// <param name="parameters">The query parameters.</param>
	/// <returns>A new instance of EKBelegeZuschlaegeItem filled with the selected data record.</returns>
	public static EKBelegeZuschlaegeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
	{
		// If no row matches, the adapter returns an instance filled with database defaults rather
		// than null, so callers cannot rely on a null check to detect a miss.
		return (EKBelegeZuschlaegeItem)(adapter.Fetch<EKBelegeZuschlaegeItem>(parameters));
	}

	/// <summary>
	/// Deletes the specified EKBelegeZuschlaegeItem item.
	/// </summary>
	/// <returns>True in case of success, otherwise an exception is thrown.</returns>
			/// <param name="adapter">The adapter through which the item is to be deleted.</param>
			/// <param name="belID">The <see cref="EKBelegeZuschlaegeItem.BelID">BelID</see> of the record to delete.</param>
			/// <param name="zuschlagID">The <see cref="EKBelegeZuschlaegeItem.ZuschlagID">ZuschlagID</see> of the record to delete.</param>
			/// <param name="vorPosID">The <see cref="EKBelegeZuschlaegeItem.VorPosID">VorPosID</see> of the record to delete.</param>
			/// <param name="mandant">The <see cref="EKBelegeZuschlaegeItem.Mandant">Mandant</see> of the record to delete.</param>
	public static bool Delete(IEntityAdapter adapter, int belID, int zuschlagID, int vorPosID, short mandant)
	{
		// Deletion needs only the key, so a fresh item carrying the four key values stands in for
		// the stored record.
		EKBelegeZuschlaegeItem entity = new EKBelegeZuschlaegeItem(belID, zuschlagID, vorPosID, mandant);

		// The result of TryDelete is reduced to its success flag.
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
