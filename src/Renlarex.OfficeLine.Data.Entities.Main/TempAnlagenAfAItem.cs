using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region TempAnlagenAfAItem
	/// <summary>
	/// Represents a record of the 'TempAnlagenAfA' table.
	/// </summary>
	[Serializable()]
	public class TempAnlagenAfAItem : EntityItem
	{
		#region Fields
		/// <summary>
		/// The field ConnID.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";

		/// <summary>
		/// The field SammelKto.
		/// </summary>
		public const string SammelKtoFieldID = "SammelKto";

		/// <summary>
		/// The field Anlage.
		/// </summary>
		public const string AnlageFieldID = "Anlage";

		/// <summary>
		/// The field Bewegungsart.
		/// </summary>
		public const string BewegungsartFieldID = "Bewegungsart";

		/// <summary>
		/// The field Kostenstelle.
		/// </summary>
		public const string KostenstelleFieldID = "Kostenstelle";

		/// <summary>
		/// The field Kostentraeger.
		/// </summary>
		public const string KostentraegerFieldID = "Kostentraeger";

		/// <summary>
		/// The field ID.
		/// </summary>
		public const string IDFieldID = "ID";

		/// <summary>
		/// The field AnlageBezeichnung.
		/// </summary>
		public const string AnlageBezeichnungFieldID = "AnlageBezeichnung";

		/// <summary>
		/// The field SammelKtoBezeichnung.
		/// </summary>
		public const string SammelKtoBezeichnungFieldID = "SammelKtoBezeichnung";

		/// <summary>
		/// The field AfAKto.
		/// </summary>
		public const string AfAKtoFieldID = "AfAKto";

		/// <summary>
		/// The field Journal.
		/// </summary>
		public const string JournalFieldID = "Journal";

		/// <summary>
		/// The field Belegnummer.
		/// </summary>
		public const string BelegnummerFieldID = "Belegnummer";

		/// <summary>
		/// The field Buchungstext.
		/// </summary>
		public const string BuchungstextFieldID = "Buchungstext";

		/// <summary>
		/// The field Betrag.
		/// </summary>
		public const string BetragFieldID = "Betrag";

		/// <summary>
		/// The field BetragKalk.
		/// </summary>
		public const string BetragKalkFieldID = "BetragKalk";

		/// <summary>
		/// The field Action.
		/// </summary>
		public const string ActionFieldID = "Action";

		/// <summary>
		/// The field Timestamp.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion
		
		#region Constructors
		/// <summary>
		/// Initializes a new instance of TempAnlagenAfAItem.
		/// </summary>
		public TempAnlagenAfAItem() : base()
		{
		}
		
		/// <summary>
		/// Initializes a new instance of TempAnlagenAfAItem.
		/// </summary>
		/// <param name="connID">The ConnID value.</param>
		/// <param name="sammelKto">The SammelKto value.</param>
		/// <param name="anlage">The Anlage value.</param>
		/// <param name="bewegungsart">The Bewegungsart value.</param>
		/// <param name="kostenstelle">The Kostenstelle value.</param>
		/// <param name="kostentraeger">The Kostentraeger value.</param>
		public TempAnlagenAfAItem(Int32 connID, String sammelKto, String anlage, Int16 bewegungsart, String kostenstelle, String kostentraeger) : base()
		{
			// These six fields together with ID form the key used by Fetch and Delete, so they are
			// set at construction to make every new record addressable.
			this.ConnID = connID;
			this.SammelKto = sammelKto;
			this.Anlage = anlage;
			this.Bewegungsart = bewegungsart;
			this.Kostenstelle = kostenstelle;
			this.Kostentraeger = kostentraeger;
		}
		
		/// <summary>
		/// Clones the specified source.
		/// </summary>
		/// <param name="source">The source.</param>
		public TempAnlagenAfAItem(TempAnlagenAfAItem source) 
		{
			// Copies all field values from the source record, key included.
			Clone(source);
		}
		#endregion
		
		#region Properties
		/// <summary>
		/// Gets or sets ConnID corresponding to field ConnID.
		/// </summary>
		/// <exception cref="InvalidCastException">The input value could not be cast to int32.</exception>
		public Int32 ConnID
		{
			get { return GetInt32(ConnIDFieldID); }
			set { this[ConnIDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets SammelKto corresponding to field SammelKto.
		/// </summary>
		public String SammelKto
		{
			// Key strings use the non-nullable getter and have no Value twin, unlike the optional
			// columns below.
			get { return GetString(SammelKtoFieldID); }
			set { this[SammelKtoFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets Anlage corresponding to field Anlage.
		/// </summary>
		public String Anlage
		{
			get { return GetString(AnlageFieldID); }
			set { this[AnlageFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets Bewegungsart corresponding to field Bewegungsart.
		/// </summary>
		/// <exception cref="InvalidCastException">The input value could not be cast to int16.</exception>
		public Int16 Bewegungsart
		{
			// Bewegungsart is Int16, so values outside -32768 to 32767 cannot be held.
			get { return GetInt16(BewegungsartFieldID); }
			set { this[BewegungsartFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets Kostenstelle corresponding to field Kostenstelle.
		/// </summary>
		public String Kostenstelle
		{
			get { return GetString(KostenstelleFieldID); }
			set { this[KostenstelleFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets Kostentraeger corresponding to field Kostentraeger.
		/// </summary>
		public String Kostentraeger
		{
			get { return GetString(KostentraegerFieldID); }
			set { this[KostentraegerFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets ID corresponding to field ID.
		/// </summary>
		/// <exception cref="InvalidCastException">The input value could not be cast to int32.</exception>
		public Int32 ID
		{
			// ID is part of the key here but is not set by the key constructor; callers must
			// assign it before a fetch or delete by key.
			get { return GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets AnlageBezeichnung corresponding to field AnlageBezeichnung.
		/// </summary>
		public String AnlageBezeichnung
		{
			// From here on columns are optional: the nullable getter gives null for an empty
			// column and the Value twin gives the plain read.
			get { return GetNullableString(AnlageBezeichnungFieldID); }
			set { this[AnlageBezeichnungFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of AnlageBezeichnung corresponding to field AnlageBezeichnung.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String AnlageBezeichnungValue
		{
			get { return GetString(AnlageBezeichnungFieldID); }
		}

		/// <summary>
		/// Gets or sets SammelKtoBezeichnung corresponding to field SammelKtoBezeichnung.
		/// </summary>
		public String SammelKtoBezeichnung
		{
			get { return GetNullableString(SammelKtoBezeichnungFieldID); }
			set { this[SammelKtoBezeichnungFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of SammelKtoBezeichnung corresponding to field SammelKtoBezeichnung.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String SammelKtoBezeichnungValue
		{
			get { return GetString(SammelKtoBezeichnungFieldID); }
		}

		/// <summary>
		/// Gets or sets AfAKto corresponding to field AfAKto.
		/// </summary>
		public String AfAKto
		{
			get { return GetNullableString(AfAKtoFieldID); }
			set { this[AfAKtoFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of AfAKto corresponding to field AfAKto.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String AfAKtoValue
		{
			get { return GetString(AfAKtoFieldID); }
		}

		/// <summary>
		/// Gets or sets Journal corresponding to field Journal.
		/// </summary>
		/// <exception cref="InvalidCastException">The input value could not be cast to int16.</exception>
		public Int16? Journal
		{
			get { return GetNullableInt16(JournalFieldID); }
			set { this[JournalFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of Journal corresponding to field Journal.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int16 JournalValue
		{
			get { return GetInt16(JournalFieldID); }
		}

		/// <summary>
		/// Gets or sets Belegnummer corresponding to field Belegnummer.
		/// </summary>
		public String Belegnummer
		{
			get { return GetNullableString(BelegnummerFieldID); }
			set { this[BelegnummerFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of Belegnummer corresponding to field Belegnummer.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String BelegnummerValue
		{
			get { return GetString(BelegnummerFieldID); }
		}

		/// <summary>
		/// Gets or sets Buchungstext corresponding to field Buchungstext.
		/// </summary>
		public String Buchungstext
		{
			get { return GetNullableString(BuchungstextFieldID); }
			set { this[BuchungstextFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of Buchungstext corresponding to field Buchungstext.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String BuchungstextValue
		{
			get { return GetString(BuchungstextFieldID); }
		}

		/// <summary>
		/// Gets or sets Betrag corresponding to field Betrag.
		/// </summary>
		/// <exception cref="InvalidCastException">The input value could not be cast to decimal.</exception>
		public Decimal? Betrag
		{
			get { return GetNullableDecimal(BetragFieldID); }
			set { this[BetragFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of Betrag corresponding to field Betrag.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Decimal BetragValue
		{
			get { return GetDecimal(BetragFieldID); }
		}

		/// <summary>
		/// Gets or sets BetragKalk corresponding to field BetragKalk.
		/// </summary>
		/// <exception cref="InvalidCastException">The input value could not be cast to decimal.</exception>
		public Decimal? BetragKalk
		{
			// BetragKalk sits beside Betrag as a separate decimal column; nothing here keeps the
			// two equal.
			get { return GetNullableDecimal(BetragKalkFieldID); }
			set { this[BetragKalkFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of BetragKalk corresponding to field BetragKalk.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Decimal BetragKalkValue
		{
			get { return GetDecimal(BetragKalkFieldID); }
		}

		/// <summary>
		/// Gets or sets Action corresponding to field Action.
		/// </summary>
		public String Action
		{
			get { return GetNullableString(ActionFieldID); }
			set { this[ActionFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of Action corresponding to field Action.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String ActionValue
		{
			get { return GetString(ActionFieldID); }
		}

		/// <summary>
		/// Gets or sets Timestamp corresponding to field Timestamp.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Byte[] Timestamp
		{
			// Row version passed back on update and delete; hidden from binding and grids.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		
		/// <summary>
		/// Gets the data type the current item instance represents.
		/// </summary>
		/// <returns>The entity type.</returns>
		public override Type EntityType
		{
			get { return typeof (TempAnlagenAfAItem); }
		}
		#endregion
		
		#region Static methods
		/// <summary>
		/// Creates a new <see cref="TempAnlagenAfAItem"/> object attached to the specified entity adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter that provides data storage access.</param>
		/// <param name="connID">The ConnID value.</param>
		/// <param name="sammelKto">The SammelKto value.</param>
		/// <param name="anlage">The Anlage value.</param>
		/// <param name="bewegungsart">The Bewegungsart value.</param>
		/// <param name="kostenstelle">The Kostenstelle value.</param>
		/// <param name="kostentraeger">The Kostentraeger value.</param>
		/// <returns>The newly created record.</returns>
		public static TempAnlagenAfAItem Create(IEntityAdapter adapter, Int32 connID, String sammelKto, String anlage, Int16 bewegungsart, String kostenstelle, String kostentraeger)
		{
			TempAnlagenAfAItem entity;
			// The record is built with its key fields filled and then bound to the adapter; it is
			// not saved here.
			entity = new TempAnlagenAfAItem(connID, sammelKto, anlage, bewegungsart, kostenstelle, kostentraeger);
			entity.Adapter = adapter;
			return entity;
		}

		/// <summary>
		/// Creates a <see cref="TempAnlagenAfAItem"/> object that represents a record 
		/// of the 'TempAnlagenAfA' table with the specified characteristics.
		/// </summary>
		/// <param name="adapter">The entity adapter that provides data storage access.</param>
		/// <param name="connID">The ConnID value used to identify the record to be fetched.</param>
		/// <param name="sammelKto">The SammelKto value used to identify the record to be fetched.</param>
		/// <param name="anlage">The Anlage value used to identify the record to be fetched.</param>
		/// <param name="bewegungsart">Identifies record by Bewegungsart.</param>
		/// <param name="kostenstelle">The Kostenstelle value used to identify the record to be fetched.</param>
		/// <param name="kostentraeger">The Kostentraeger value used to identify the record to be fetched.</param>
		/// <param name="iD">Identifies record by ID.</param>
		/// <returns>The record corresponding to the specified parameters.</returns>
		/// <exception cref="ArgumentNullException">If adapter is 'null'.</exception>
		/// <exception cref="RecordNotFoundException">If the record could not be found.</exception>
		public static TempAnlagenAfAItem Fetch(IEntityAdapter adapter, Int32 connID, String sammelKto, String anlage, Int16 bewegungsart, String kostenstelle, String kostentraeger, Int32 iD)
		{
			return Fetch(adapter, connID, sammelKto, anlage, bewegungsart, kostenstelle, kostentraeger, iD, false);
		}

		/// <summary>
		/// Creates a <see cref="TempAnlagenAfAItem"/> object that represents a record 
		/// of the 'TempAnlagenAfA' table with the specified characteristics.
		/// </summary>
		/// <param name="adapter">The entity adapter that provides data storage access.</param>
		/// <param name="connID">The ConnID value used to identify the record to be fetched.</param>
		/// <param name="sammelKto">The SammelKto value used to identify the record to be fetched.</param>
		/// <param name="anlage">The Anlage value used to identify the record to be fetched.</param>
		/// <param name="bewegungsart">Identifies record by Bewegungsart.</param>
		/// <param name="kostenstelle">The Kostenstelle value used to identify the record to be fetched.</param>
		/// <param name="kostentraeger">The Kostentraeger value used to identify the record to be fetched.</param>
		/// <param name="iD">Identifies record by ID.</param>
		/// <param name="uncommittedSnapshot">'true' for read access to uncommitted records only (dirty-read), 'false' otherwise.</param>
		/// <returns>The record corresponding to the specified parameters.</returns>
		/// <exception cref="ArgumentNullException">If adapter is 'null'.</exception>
		/// <exception cref="RecordNotFoundException">If the record could not be found.</exception>
		public static TempAnlagenAfAItem Fetch(IEntityAdapter adapter, Int32 connID, String sammelKto, String anlage, Int16 bewegungsart, String kostenstelle, String kostentraeger, Int32 iD, bool uncommittedSnapshot)
		{
			QueryParameterList parameters;
			parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All seven key parts go in as equality clauses; a single mismatch, including a
			// differing null string, means no row and RecordNotFoundException.
			parameters.AddClauseParameter(TempAnlagenAfAItem.ConnIDFieldID, connID);
			parameters.AddClauseParameter(TempAnlagenAfAItem.SammelKtoFieldID, sammelKto);
			parameters.AddClauseParameter(TempAnlagenAfAItem.AnlageFieldID, anlage);
			parameters.AddClauseParameter(TempAnlagenAfAItem.BewegungsartFieldID, bewegungsart);
			parameters.AddClauseParameter(TempAnlagenAfAItem.KostenstelleFieldID, kostenstelle);
			parameters.AddClauseParameter(TempAnlagenAfAItem.KostentraegerFieldID, kostentraeger);
			parameters.AddClauseParameter(TempAnlagenAfAItem.IDFieldID, iD);
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Creates a <see cref="TempAnlagenAfAItem"/> object that represents a record 
		/// of the 'TempAnlagenAfA' table with the specified characteristics.
		/// </summary>
		/// <param name="adapter">The entity adapter that provides data storage access.</param>
		/// <param name="parameters">Defines query parameters.</param>
		/// <returns>The record corresponding to the specified parameters.</returns>
		/// <exception cref="ArgumentNullException">If adapter is 'null'.</exception>
		/// <exception cref="ArgumentException">If parameters is 'null'.</exception>
		/// <exception cref="RecordNotFoundException">If the record could not be found.</exception>
		public static TempAnlagenAfAItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempAnlagenAfAItem>(parameters);
		}

		/// <summary>
		/// Deletes a record from the 'TempAnlagenAfA' table that corresponds to the specified arguments.
		/// </summary>
		/// <param name="adapter">The entity adapter that provides data storage access.</param>
		/// <param name="connID">The ConnID value used to identify the record to be deleted.</param>
		/// <param name="sammelKto">The SammelKto value used to identify the record to be deleted.</param>
		/// <param name="anlage">The Anlage value used to identify the record to be deleted.</param>
		/// <param name="bewegungsart">Identifies record by Bewegungsart.</param>
		/// <param name="kostenstelle">The Kostenstelle value used to identify the record to be deleted.</param>
		/// <param name="kostentraeger">The Kostentraeger value used to identify the record to be deleted.</param>
		/// <param name="iD">Identifies record by ID.</param>
		/// <returns>'true' if the record was found and could be deleted, 'false' otherwise.</returns>
		/// <exception cref="ArgumentNullException">If adapter is 'null'.</exception>
		public static bool Delete(IEntityAdapter adapter, Int32 connID, String sammelKto, String anlage, Int16 bewegungsart, String kostenstelle, String kostentraeger, Int32 iD)
		{
			TempAnlagenAfAItem entity;
			// The key constructor fills six parts and ID is added next, so the adapter gets the
			// full seven-part key to delete by.
			entity = new TempAnlagenAfAItem(connID, sammelKto, anlage, bewegungsart, kostenstelle, kostentraeger);
			entity.ID = iD;
			// Gives false rather than throwing when no row matches the key.
			return adapter.TryDelete(entity).IsSucceeded;
		}
		#endregion 

		#region Provisional methods
		/// <summary>
		/// Updates constrained rkeys of all subordinate entities.
		/// </summary>
		/// <param name="childEntity">The subordinate entity.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
		
	}
	#endregion
}
