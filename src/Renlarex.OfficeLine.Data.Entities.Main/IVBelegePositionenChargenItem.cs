namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	using System.Data;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;

	#region Class IVBelegePositionenChargenItem

	/// <summary>
	/// Represents a data item for the 'IVBelegePositionenChargen' business entity.
	/// </summary>
	[Serializable()]
	public class IVBelegePositionenChargenItem : EntityItem
	{
		#region Field-ID constants
		/// <summary>
		/// Identifies the identifier of the 'ZaehllisteID' field.
		/// </summary>
		public const string ZaehllisteIDFieldID = "ZaehllisteID";
		/// <summary>
		/// Identifies the identifier of the 'Position' field.
		/// </summary>
		public const string PositionFieldID = "Position";
		/// <summary>
		/// Identifies the identifier of the 'Mandant' field.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// Identifies the identifier of the 'Charge' field.
		/// </summary>
		public const string ChargeFieldID = "Charge";
		/// <summary>
		/// Identifies the identifier of the 'BestandsID' field.
		/// </summary>
		public const string BestandsIDFieldID = "BestandsID";
		/// <summary>
		/// Identifies the identifier of the 'IVBestandsID' field.
		/// </summary>
		public const string IVBestandsIDFieldID = "IVBestandsID";
		/// <summary>
		/// Identifies the identifier of the 'Gezaehlt' field.
		/// </summary>
		public const string GezaehltFieldID = "Gezaehlt";
		/// <summary>
		/// Identifies the identifier of the 'Lagerbestand' field.
		/// </summary>
		public const string LagerbestandFieldID = "Lagerbestand";
		/// <summary>
		/// Identifies the identifier of the 'Timestamp' field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion  // Field-ID constants

		#region Constructors
		/// <summary>
		/// Initializes a new instance of the <see cref="IVBelegePositionenChargenItem"/> class.
		/// </summary>
		public IVBelegePositionenChargenItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="IVBelegePositionenChargenItem"/> class.
		/// </summary>
		/// <param name="zaehllisteID">ZaehllisteID</param>
		/// <param name="position">Position</param>
		/// <param name="mandant">Mandant</param>
		/// <param name="charge">Charge</param>
		/// <param name="bestandsID">BestandsID</param>
		/// <param name="iVBestandsID">IVBestandsID</param>
		public IVBelegePositionenChargenItem(int zaehllisteID, int position, short mandant, string charge, int bestandsID, int iVBestandsID)
		{
			// The six values set here are the key that Fetch, Delete and FindItem match on; all
			// six must be given to address one row.
			this.ZaehllisteID = zaehllisteID;
			this.Position = position;
			this.Mandant = mandant;
			this.Charge = charge;
			this.BestandsID = bestandsID;
			this.IVBestandsID = iVBestandsID;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="IVBelegePositionenChargenItem"/> class.
		/// </summary>
		/// <param name="source">A <see cref="IVBelegePositionenChargenItem"/> instance that is used as source.</param>
		public IVBelegePositionenChargenItem(IVBelegePositionenChargenItem source)
		{
			// Copies the field values of source into this new instance through the base class
			// Clone.
			this.Clone(source);
		}
		#endregion  // Constructors

		#region Properties
		/// <summary>
		/// Provides access to the 'ZaehllisteID' field.
		/// </summary>
		public int ZaehllisteID
		{
			get { return this.GetInt32(ZaehllisteIDFieldID); }
			set { this[ZaehllisteIDFieldID] = value; }
		}

		/// <summary>
		/// Provides access to the 'Position' field.
		/// </summary>
		public int Position
		{
			get { return this.GetInt32(PositionFieldID); }
			set { this[PositionFieldID] = value; }
		}

		/// <summary>
		/// Provides access to the 'Mandant' field.
		/// </summary>
		public short Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Provides access to the 'Charge' field.
		/// </summary>
		public string Charge
		{
			get { return this.GetString(ChargeFieldID); }
			set { this[ChargeFieldID] = value; }
		}

		/// <summary>
		/// Provides access to the 'BestandsID' field.
		/// </summary>
		public int BestandsID
		{
			get { return this.GetInt32(BestandsIDFieldID); }
			set { this[BestandsIDFieldID] = value; }
		}

		/// <summary>
		/// Provides access to the 'IVBestandsID' field.
		/// </summary>
		public int IVBestandsID
		{
			get { return this.GetInt32(IVBestandsIDFieldID); }
			set { this[IVBestandsIDFieldID] = value; }
		}

		/// <summary>
		/// Provides access to the 'Gezaehlt' field.
		/// </summary>
		public decimal? Gezaehlt
		{
			// Null means no counted quantity has been stored; use GezaehltValue only where a plain
			// decimal is needed.
			get { return this.GetNullableDecimal(GezaehltFieldID); }
			set { this[GezaehltFieldID] = value; }
		}

		/// <summary>
		/// Provides data binding access to the 'Gezaehlt' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal GezaehltValue
		{
			// Unlike Gezaehlt, this getter returns a non-nullable decimal and is hidden from data
			// binding and the property grid.
			get { return this.GetDecimal(GezaehltFieldID); }
		}

		/// <summary>
		/// Provides access to the 'Lagerbestand' field.
		/// </summary>
		public decimal? Lagerbestand
		{
			// Null means no booked stock quantity has been stored for this batch line.
			get { return this.GetNullableDecimal(LagerbestandFieldID); }
			set { this[LagerbestandFieldID] = value; }
		}

		/// <summary>
		/// Provides data binding access to the 'Lagerbestand' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal LagerbestandValue
		{
			get { return this.GetDecimal(LagerbestandFieldID); }
		}

		/// <summary>
		/// Provides access to the 'Timestamp' field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			// Hidden from binding because it is a raw byte array kept with the row, not a value
			// for display.
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Indicates the real business- or master-data type that is represented by this item.
		/// </summary>
		public override Type EntityType
		{
			// Reports this concrete type to the base class, so the adapter maps the item to its
			// own entity.
			get { return typeof(IVBelegePositionenChargenItem); }
		}
		#endregion  // Properties

		#region Methods -- Create, Fetch, Delete
		/// <summary>
		/// Creates a new <b>IVBelegePositionenChargenItem</b> instance that is bound to the specified <b>EntityAdapter</b>.
		/// </summary>
		public static IVBelegePositionenChargenItem Create(IEntityAdapter adapter, int zaehllisteID, int position, short mandant, string charge, int bestandsID, int iVBestandsID)
		{
			// The item is only bound to the adapter here; nothing is written to the store until
			// the caller saves it.
			IVBelegePositionenChargenItem item = new IVBelegePositionenChargenItem(zaehllisteID, position, mandant, charge, bestandsID, iVBestandsID);
			item.Adapter = adapter;
			return item;
		}

		/// <summary>
		/// Fetches an item of this type and with the specified keys from the store.
		/// </summary>
		/// <remarks>
		/// This method creates a new <see cref="IVBelegePositionenChargenItem"/> instance that is filled with data of an existing
		/// entity in the store.
		/// </remarks>
		public static IVBelegePositionenChargenItem Fetch(IEntityAdapter adapter, int zaehllisteID, int position, short mandant, string charge, int bestandsID, int iVBestandsID)
		{
			// Passes false for uncommittedSnapshot, so the plain overload reads without the
			// uncommitted-snapshot option.
			return IVBelegePositionenChargenItem.Fetch(adapter, zaehllisteID, position, mandant, charge, bestandsID, iVBestandsID, false);
		}
		/// <summary>
		/// Fetches an item of this type and with the specified keys from the store.
		/// </summary>
		/// <remarks>
		/// This method creates a new <see cref="IVBelegePositionenChargenItem"/> instance that is filled with data of an existing
		/// entity in the store.
		/// </remarks>
		public static IVBelegePositionenChargenItem Fetch(IEntityAdapter adapter, int zaehllisteID, int position, short mandant, string charge, int bestandsID, int iVBestandsID, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			// Set before the clause parameters are added; the option travels with the parameter
			// list to the adapter.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ZaehllisteIDFieldID, zaehllisteID);
			parameters.AddClauseParameter(PositionFieldID, position);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(ChargeFieldID, charge);
			parameters.AddClauseParameter(BestandsIDFieldID, bestandsID);
			parameters.AddClauseParameter(IVBestandsIDFieldID, iVBestandsID);
			// Every key field is added as an equality clause, so at most the row with this exact
			// key is expected.
			return IVBelegePositionenChargenItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an item of this type and with the specified query parameters from the store.
		/// </summary>
		/// <remarks>
		/// This method creates a new <see cref="IVBelegePositionenChargenItem"/> instance that is filled with data of an existing
		/// entity in the store.
		/// </remarks>
		public static new IVBelegePositionenChargenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Hides the base Fetch with new so callers get the typed item instead of the base
			// type.
			return adapter.Fetch<IVBelegePositionenChargenItem>(parameters);
		}

		/// <summary>
		/// Deletes an item of this type and with the specified keys from the store.
		/// </summary>
		/// <remarks>
		/// This method returns true, if an entity was deleted from the store; otherwise false.
		/// </remarks>
		public static bool Delete(IEntityAdapter adapter, int zaehllisteID, int position, short mandant, string charge, int bestandsID, int iVBestandsID)
		{
			// A key-only instance is enough for deletion; the other fields stay unset.
			IVBelegePositionenChargenItem item = new IVBelegePositionenChargenItem(zaehllisteID, position, mandant, charge, bestandsID, iVBestandsID);
			// Returns false instead of throwing when the adapter reports the delete as not
			// succeeded, for example when no row matched.
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion  // Methods -- Create, Fetch, Delete

		#region Methods
		/// <summary>
		/// Updates data in a constrained field of this item that is set or initialized by a reference 
		/// or inheritance mechanism to the parent entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion  // Methods
	}
	#endregion  // Class IVBelegePositionenChargenItem
}
