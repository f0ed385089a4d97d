/*
 * Typed entity classes for four record kinds, each paired with a collection class, all working
 * through a shared IEntityAdapter. Each item class keeps its column values in the base EntityItem
 * under the string names held in its FieldID constants, and its typed properties only read and
 * write those slots. Static Fetch overloads chain down to adapter.Fetch: the short form passes
 * uncommittedSnapshot as false, the middle form builds a QueryParameterList, and the last form
 * hands it over. Delete builds an item holding only the key values and reports TryDelete's
 * IsSucceeded. Each set's FindItem searches rows already loaded into that set.
 */
using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Collection of EKBelegeStaffelrabatteItem rows. It is filled through its static Fetch
	/// overloads, and FindItem then searches the rows it holds.
	/// </summary>
	[Serializable]
	public class EKBelegeStaffelrabatteSet : EntitySet<EKBelegeStaffelrabatteItem>
	{
		public EKBelegeStaffelrabatteSet() {}
		/// <summary>
		/// Reports the item type, not the set type. Each set in this file follows this pattern.
		/// </summary>
		public override System.Type EntityType { get {return typeof(EKBelegeStaffelrabatteItem);} }
		public static EKBelegeStaffelrabatteSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Same as the three-argument overload with uncommittedSnapshot false.
			return EKBelegeStaffelrabatteSet.Fetch(adapter, mandant, false);
		}
		public static EKBelegeStaffelrabatteSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The only clause is Mandant, so the set gets every row of that Mandant across all
			// BelID values. The name is a string literal and must match the item's Mandant field
			// name.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
		/// <summary>
		/// Every other Fetch overload ends here. Callers with their own filters can build a
		/// QueryParameterList and call this directly.
		/// </summary>
		public static EKBelegeStaffelrabatteSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{ 
			return adapter.Fetch<EKBelegeStaffelrabatteSet>(parameters); 
		}
		/// <summary>
		/// Searches only rows this set already holds; it does not query the adapter. All three
		/// values are added as equality predicates and FindFirst returns the first matching row.
		/// </summary>
		public EKBelegeStaffelrabatteItem FindItem(int belID, int rabattID, short mandant)
		{
			Core.ComponentModel.PredicatePropertyCollection parameters = new Core.ComponentModel.PredicatePropertyCollection();
			parameters.AddEquals("BelID", belID);
			parameters.AddEquals("RabattID", rabattID);
			parameters.AddEquals("Mandant", mandant);
			return this.FindFirst(parameters);
		}
	}
	/// <summary>
	/// Row keyed by BelID, Mandant and Steuercode, with two optional decimal amounts and a
	/// Timestamp.
	/// </summary>
	[Serializable]
	public class EKBelegeSteuernItem : EntityItem
	{
		#region ' Constants '
		/// <summary>
		/// These strings are the keys into the base field storage and also the clause names in
		/// Fetch. Renaming one breaks both the property mapping and the queries.
		/// </summary>
		public const string BelIDFieldID = "BelID";
		public const string MandantFieldID = "Mandant";
		public const string SteuercodeFieldID = "Steuercode";
		public const string SteuerbasisFieldID = "Steuerbasis";
		public const string SteuerbetragFieldID = "Steuerbetrag";
		public const string TimestampFieldID = "Timestamp";
		#endregion
		#region ' Constructors '
		public EKBelegeSteuernItem() {}
		/// <summary>
		/// Sets only the three key fields and leaves Steuerbasis, Steuerbetrag and Timestamp unset.
		/// Delete and Create use this constructor.
		/// </summary>
		public EKBelegeSteuernItem(int belID, short mandant, short steuercode)
		{
			this.BelID = belID;
			this.Mandant = mandant;
			this.Steuercode = steuercode;
		}
		/// <summary>
		/// Copies the source's fields through base.Clone rather than setting the properties one by
		/// one.
		/// </summary>
		public EKBelegeSteuernItem(EKBelegeSteuernItem source) {base.Clone(source);}
		#endregion


		public int BelID
		{
			get {return base.GetInt32(BelIDFieldID);}
			set {base[BelIDFieldID] = value;}
		}

		public short Mandant
		{
			get {return base.GetInt16(MandantFieldID);}
			set {base[MandantFieldID] = value;}
		}

		public short Steuercode
		{
			get {return base.GetInt16(SteuercodeFieldID);}
			set {base[SteuercodeFieldID] = value;}
		}

		/// <summary>
		/// The nullable form reads through GetNullableDecimal. Write through this property, because
		/// SteuerbasisValue below has no setter.
		/// </summary>
		public decimal? Steuerbasis
		{
			get {return base.GetNullableDecimal(SteuerbasisFieldID);}
			set {base[SteuerbasisFieldID] = value;}
		}
		/// <summary>
		/// Reads the same field as Steuerbasis through GetDecimal for callers that want a plain
		/// decimal. It is hidden from data binding and property browsers.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal SteuerbasisValue
		{
			get {return base.GetDecimal(SteuerbasisFieldID);}
		}

		public decimal? Steuerbetrag
		{
			get {return base.GetNullableDecimal(SteuerbetragFieldID);}
			set {base[SteuerbetragFieldID] = value;}
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal SteuerbetragValue
		{
			get {return base.GetDecimal(SteuerbetragFieldID);}
		}

		/// <summary>
		/// Raw bytes stored under TimestampFieldID, hidden from binding and browsing like the Value
		/// properties.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get {return base.GetBytes(TimestampFieldID);}
			set {base[TimestampFieldID] = value;}
		}

		#region ' Generated overrides '
		public override System.Type EntityType { get {return typeof(EKBelegeSteuernItem);} }
		/// <summary>
		/// Builds a key-only item and attaches the adapter through the object initializer after the
		/// constructor has set the keys.
		/// </summary>
		public static EKBelegeSteuernItem Create(IEntityAdapter adapter, int belID, short mandant, short steuercode)
		{
			return new EKBelegeSteuernItem(belID, mandant, steuercode) {Adapter = adapter};
		}
		public static EKBelegeSteuernItem Fetch(IEntityAdapter adapter, int belID, short mandant, short steuercode)
		{
			// Single-row fetch with uncommittedSnapshot defaulted to false.
			return EKBelegeSteuernItem.Fetch(adapter, belID, mandant, steuercode, false);
		}
		public static EKBelegeSteuernItem Fetch(IEntityAdapter adapter, int belID, short mandant, short steuercode, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Uses the field constants for clause names, so all three key columns filter the
			// query, in constructor order.
			parameters.AddClauseParameter(BelIDFieldID, belID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(SteuercodeFieldID, steuercode);
			return Fetch(adapter, parameters);
		}
		public static EKBelegeSteuernItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{ 
			return adapter.Fetch<EKBelegeSteuernItem>(parameters); 
		}
		/// <summary>
		/// Does not fetch the row first. It sends a new key-only item straight to TryDelete and
		/// returns only the IsSucceeded flag, so the caller gets no further failure detail.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int belID, short mandant, short steuercode)
		{
				EKBelegeSteuernItem item = new EKBelegeSteuernItem(belID, mandant, steuercode);
				return adapter.TryDelete(item).IsSucceeded;
		}
		/// <summary>
		/// Empty override: when the base passes a child entity here, this item does nothing with
		/// it.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity) {}
		#endregion
	}
	/// <summary>
	/// Collection of EKBelegeSteuernItem rows, loaded per Mandant and searched in memory by
	/// FindItem.
	/// </summary>
	[Serializable]
	public class EKBelegeSteuernSet : EntitySet<EKBelegeSteuernItem>
	{
		public EKBelegeSteuernSet() {}
		public override System.Type EntityType { get {return typeof(EKBelegeSteuernItem);} }
		public static EKBelegeSteuernSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return EKBelegeSteuernSet.Fetch(adapter, mandant, false);
		}
		public static EKBelegeSteuernSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters on Mandant alone, written as a literal that must equal
			// EKBelegeSteuernItem.MandantFieldID.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
		public static EKBelegeSteuernSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{ 
			return adapter.Fetch<EKBelegeSteuernSet>(parameters); 
		}
		/// <summary>
		/// Argument order BelID, Mandant, Steuercode matches the item's key constructor. Only rows
		/// already in this set are searched.
		/// </summary>
		public EKBelegeSteuernItem FindItem(int belID, short mandant, short steuercode)
		{
			Core.ComponentModel.PredicatePropertyCollection parameters = new Core.ComponentModel.PredicatePropertyCollection();
			parameters.AddEquals("BelID", belID);
			parameters.AddEquals("Mandant", mandant);
			parameters.AddEquals("Steuercode", steuercode);
			return this.FindFirst(parameters);
		}
	}
	/// <summary>
	/// Row keyed by BelID, VorID and Mandant. Apart from the keys, it carries only a Timestamp.
	/// </summary>
	[Serializable]
	public class EKBelegeVorgaengeItem : EntityItem
	{
		#region ' Constants '
		public const string BelIDFieldID = "BelID";
		public const string VorIDFieldID = "VorID";
		public const string MandantFieldID = "Mandant";
		public const string TimestampFieldID = "Timestamp";
		#endregion
		#region ' Constructors '
		public EKBelegeVorgaengeItem() {}
		/// <summary>
		/// Sets all three key fields, so an item built here is enough for Delete.
		/// </summary>
		public EKBelegeVorgaengeItem(int belID, int vorID, short mandant)
		{
			this.BelID = belID;
			this.VorID = vorID;
			this.Mandant = mandant;
		}
		public EKBelegeVorgaengeItem(EKBelegeVorgaengeItem source) {base.Clone(source);}
		#endregion


		public int BelID
		{
			get {return base.GetInt32(BelIDFieldID);}
			set {base[BelIDFieldID] = value;}
		}

		public int VorID
		{
			get {return base.GetInt32(VorIDFieldID);}
			set {base[VorIDFieldID] = value;}
		}

		public short Mandant
		{
			get {return base.GetInt16(MandantFieldID);}
			set {base[MandantFieldID] = value;}
		}

		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get {return base.GetBytes(TimestampFieldID);}
			set {base[TimestampFieldID] = value;}
		}

		#region ' Generated overrides '
		public override System.Type EntityType { get {return typeof(EKBelegeVorgaengeItem);} }
		/// <summary>
		/// Returns a key-only item with Adapter assigned.
		/// </summary>
		public static EKBelegeVorgaengeItem Create(IEntityAdapter adapter, int belID, int vorID, short mandant)
		{
			return new EKBelegeVorgaengeItem(belID, vorID, mandant) {Adapter = adapter};
		}
		public static EKBelegeVorgaengeItem Fetch(IEntityAdapter adapter, int belID, int vorID, short mandant)
		{
			return EKBelegeVorgaengeItem.Fetch(adapter, belID, vorID, mandant, false);
		}
		public static EKBelegeVorgaengeItem Fetch(IEntityAdapter adapter, int belID, int vorID, short mandant, bool uncommittedSnapshot)
		{
			// The query filters on all three key columns, named through the field constants.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(BelIDFieldID, belID);
			parameters.AddClauseParameter(VorIDFieldID, vorID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		public static EKBelegeVorgaengeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{ 
			return adapter.Fetch<EKBelegeVorgaengeItem>(parameters); 
		}
		/// <summary>
		/// Builds a key-only item and reports TryDelete's IsSucceeded. No existing row is loaded
		/// beforehand.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int belID, int vorID, short mandant)
		{
				EKBelegeVorgaengeItem item = new EKBelegeVorgaengeItem(belID, vorID, mandant);
				return adapter.TryDelete(item).IsSucceeded;
		}
		protected override void UpdateConstrainedData(IEntityItem childEntity) {}
		#endregion
	}
	/// <summary>
	/// Collection of EKBelegeVorgaengeItem rows for one Mandant.
	/// </summary>
	[Serializable]
	public class EKBelegeVorgaengeSet : EntitySet<EKBelegeVorgaengeItem>
	{
		public EKBelegeVorgaengeSet() {}
		public override System.Type EntityType { get {return typeof(EKBelegeVorgaengeItem);} }
		public static EKBelegeVorgaengeSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return EKBelegeVorgaengeSet.Fetch(adapter, mandant, false);
		}
		public static EKBelegeVorgaengeSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
		public static EKBelegeVorgaengeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{ 
			return adapter.Fetch<EKBelegeVorgaengeSet>(parameters); 
		}
		/// <summary>
		/// Looks up a loaded row by all three keys with FindFirst.
		/// </summary>
		public EKBelegeVorgaengeItem FindItem(int belID, int vorID, short mandant)
		{
			Core.ComponentModel.PredicatePropertyCollection parameters = new Core.ComponentModel.PredicatePropertyCollection();
			parameters.AddEquals("BelID", belID);
			parameters.AddEquals("VorID", vorID);
			parameters.AddEquals("Mandant", mandant);
			return this.FindFirst(parameters);
		}
	}
	/// <summary>
	/// Row keyed by Mandant, BelID and ID, with payment-condition strings, discount percentages,
	/// amounts, a due date and card fields. Most of these have a nullable property plus a read-only
	/// Value twin.
	/// </summary>
	[Serializable]
	public class EKBelegeZKDItem : EntityItem
	{
		#region ' Constants '
		public const string BelIDFieldID = "BelID";
		public const string IDFieldID = "ID";
		public const string MandantFieldID = "Mandant";
		public const string ZahlungskondFieldID = "Zahlungskond";
		public const string InkassoartFieldID = "Inkassoart";
		public const string NettobedingungFieldID = "Nettobedingung";
		public const string Skontobedingung1FieldID = "Skontobedingung1";
		public const string Skontobedingung2FieldID = "Skontobedingung2";
		public const string Skontoprozent1FieldID = "Skontoprozent1";
		public const string Skontoprozent2FieldID = "Skontoprozent2";
		public const string IstStandardFieldID = "IstStandard";
		public const string BetragFieldID = "Betrag";
		public const string FaelligkeitFieldID = "Faelligkeit";
		public const string KKGesellschaftFieldID = "KKGesellschaft";
		public const string KKNummerFieldID = "KKNummer";
		public const string KKGenehmigungFieldID = "KKGenehmigung";
		public const string KKInhaberFieldID = "KKInhaber";
		public const string KKGueltigkeitFieldID = "KKGueltigkeit";
		public const string AZVFieldID = "AZV";
		public const string BetragNichtSkontierfaehigFieldID = "BetragNichtSkontierfaehig";
		public const string TimestampFieldID = "Timestamp";
		#endregion
		#region ' Constructors '
		public EKBelegeZKDItem() {}
		/// <summary>
		/// Unlike the other items, this constructor takes Mandant first and never sets ID. Code
		/// that needs a full key must assign ID afterwards, as Delete does.
		/// </summary>
		public EKBelegeZKDItem(short mandant, int belID)
		{
			this.Mandant = mandant;
			this.BelID = belID;
		}
		public EKBelegeZKDItem(EKBelegeZKDItem source) {base.Clone(source);}
		#endregion


		public int BelID
		{
			get {return base.GetInt32(BelIDFieldID);}
			set {base[BelIDFieldID] = value;}
		}

		public int ID
		{
			get {return base.GetInt32(IDFieldID);}
			set {base[IDFieldID] = value;}
		}

		public short Mandant
		{
			get {return base.GetInt16(MandantFieldID);}
			set {base[MandantFieldID] = value;}
		}

		/// <summary>
		/// String fields follow the same pair pattern. This property reads through
		/// GetNullableString, and ZahlungskondValue reads the same slot through GetString.
		/// </summary>
		public string Zahlungskond
		{
			get {return base.GetNullableString(ZahlungskondFieldID);}
			set {base[ZahlungskondFieldID] = value;}
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ZahlungskondValue
		{
			get {return base.GetString(ZahlungskondFieldID);}
		}

		public string Inkassoart
		{
			get {return base.GetNullableString(InkassoartFieldID);}
			set {base[InkassoartFieldID] = value;}
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string InkassoartValue
		{
			get {return base.GetString(InkassoartFieldID);}
		}

		public string Nettobedingung
		{
			get {return base.GetNullableString(NettobedingungFieldID);}
			set {base[NettobedingungFieldID] = value;}
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string NettobedingungValue
		{
			get {return base.GetString(NettobedingungFieldID);}
		}

		public string Skontobedingung1
		{
			get {return base.GetNullableString(Skontobedingung1FieldID);}
			set {base[Skontobedingung1FieldID] = value;}
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string Skontobedingung1Value
		{
			get {return base.GetString(Skontobedingung1FieldID);}
		}

		public string Skontobedingung2
		{
			get {return base.GetNullableString(Skontobedingung2FieldID);}
			set {base[Skontobedingung2FieldID] = value;}
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string Skontobedingung2Value
		{
			get {return base.GetString(Skontobedingung2FieldID);}
		}

		public decimal? Skontoprozent1
		{
			get {return base.GetNullableDecimal(Skontoprozent1FieldID);}
			set {base[Skontoprozent1FieldID] = value;}
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal Skontoprozent1Value
		{
			get {return base.GetDecimal(Skontoprozent1FieldID);}
		}

		public decimal? Skontoprozent2
		{
			get {return base.GetNullableDecimal(Skontoprozent2FieldID);}
			set {base[Skontoprozent2FieldID] = value;}
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal Skontoprozent2Value
		{
			get {return base.GetDecimal(Skontoprozent2FieldID);}
		}

		/// <summary>
		/// Stored as a short rather than a bool: true writes -1 and false writes 0. The getter runs
		/// Convert.ToBoolean over the Int16, so any nonzero value reads as true. For example, a
		/// stored 1 reads true, and writing true back stores -1, not 1.
		/// </summary>
		public bool IstStandard
		{
			set 
			{ 
				if(value)
					base[IstStandardFieldID] = (short)-1;
				else
				base[IstStandardFieldID] = (short)0;
			}
		get {return Convert.ToBoolean(base.GetInt16(IstStandardFieldID));}
		}

		public decimal? Betrag
		{
			get {return base.GetNullableDecimal(BetragFieldID);}
			set {base[BetragFieldID] = value;}
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal BetragValue
		{
			get {return base.GetDecimal(BetragFieldID);}
		}

		/// <summary>
		/// Nullable date read through GetNullableDateTime. FaelligkeitValue reads the same slot
		/// through GetDateTime.
		/// </summary>
		public DateTime? Faelligkeit
		{
			get {return base.GetNullableDateTime(FaelligkeitFieldID);}
			set {base[FaelligkeitFieldID] = value;}
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime FaelligkeitValue
		{
			get {return base.GetDateTime(FaelligkeitFieldID);}
		}

		public string KKGesellschaft
		{
			get {return base.GetNullableString(KKGesellschaftFieldID);}
			set {base[KKGesellschaftFieldID] = value;}
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string KKGesellschaftValue
		{
			get {return base.GetString(KKGesellschaftFieldID);}
		}

		public string KKNummer
		{
			get {return base.GetNullableString(KKNummerFieldID);}
			set {base[KKNummerFieldID] = value;}
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string KKNummerValue
		{
			get {return base.GetString(KKNummerFieldID);}
		}

		public string KKGenehmigung
		{
			get {return base.GetNullableString(KKGenehmigungFieldID);}
			set {base[KKGenehmigungFieldID] = value;}
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string KKGenehmigungValue
		{
			get {return base.GetString(KKGenehmigungFieldID);}
		}

		public string KKInhaber
		{
			get {return base.GetNullableString(KKInhaberFieldID);}
			set {base[KKInhaberFieldID] = value;}
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string KKInhaberValue
		{
			get {return base.GetString(KKInhaberFieldID);}
		}

		/// <summary>
		/// The only nullable short field here besides the keys. Its Value twin reads it through
		/// GetInt16.
		/// </summary>
		public short? KKGueltigkeit
		{
			get {return base.GetNullableInt16(KKGueltigkeitFieldID);}
			set {base[KKGueltigkeitFieldID] = value;}
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public short KKGueltigkeitValue
		{
			get {return base.GetInt16(KKGueltigkeitFieldID);}
		}

		public string AZV
		{
			get {return base.GetNullableString(AZVFieldID);}
			set {base[AZVFieldID] = value;}
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string AZVValue
		{
			get {return base.GetString(AZVFieldID);}
		}

		public decimal? BetragNichtSkontierfaehig
		{
			get {return base.GetNullableDecimal(BetragNichtSkontierfaehigFieldID);}
			set {base[BetragNichtSkontierfaehigFieldID] = value;}
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal BetragNichtSkontierfaehigValue
		{
			get {return base.GetDecimal(BetragNichtSkontierfaehigFieldID);}
		}

		/// <summary>
		/// Hidden from binding and browsing, and written only through this property.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get {return base.GetBytes(TimestampFieldID);}
			set {base[TimestampFieldID] = value;}
		}

		#region ' Generated overrides '
		public override System.Type EntityType { get {return typeof(EKBelegeZKDItem);} }
		/// <summary>
		/// Only Mandant and BelID are set, so the returned item has no ID assigned by this code.
		/// </summary>
		public static EKBelegeZKDItem Create(IEntityAdapter adapter, short mandant, int belID)
		{
			return new EKBelegeZKDItem(mandant, belID) {Adapter = adapter};
		}
		/// <summary>
		/// Argument order is Mandant, BelID, ID, matching the constructor rather than the other
		/// items' BelID-first order.
		/// </summary>
		public static EKBelegeZKDItem Fetch(IEntityAdapter adapter, short mandant, int belID, int iD)
		{
			return EKBelegeZKDItem.Fetch(adapter, mandant, belID, iD, false);
		}
		public static EKBelegeZKDItem Fetch(IEntityAdapter adapter, short mandant, int belID, int iD, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All three key columns go into the clause, so the fetch targets a single ID within a
			// BelID.
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(BelIDFieldID, belID);
			parameters.AddClauseParameter(IDFieldID, iD);
			return Fetch(adapter, parameters);
		}
		public static EKBelegeZKDItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{ 
			return adapter.Fetch<EKBelegeZKDItem>(parameters); 
		}
		/// <summary>
		/// The constructor cannot take ID, so it is assigned on the next line before TryDelete.
		/// Without that step, the item sent to delete would carry no ID.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, short mandant, int belID, int iD)
		{
				EKBelegeZKDItem item = new EKBelegeZKDItem(mandant, belID);
				item.ID = iD;
				return adapter.TryDelete(item).IsSucceeded;
		}
		protected override void UpdateConstrainedData(IEntityItem childEntity) {}
		#endregion
	}
	/// <summary>
	/// Collection of EKBelegeZKDItem rows, fetched per Mandant and searched in memory by FindItem.
	/// </summary>
	[Serializable]
	public class EKBelegeZKDSet : EntitySet<EKBelegeZKDItem>
	{
		public EKBelegeZKDSet() {}
		public override System.Type EntityType { get {return typeof(EKBelegeZKDItem);} }
		public static EKBelegeZKDSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return EKBelegeZKDSet.Fetch(adapter, mandant, false);
		}
		public static EKBelegeZKDSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// As in the other sets, the literal must match the item's MandantFieldID.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
		public static EKBelegeZKDSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{ 
			return adapter.Fetch<EKBelegeZKDSet>(parameters); 
		}
		/// <summary>
		/// Keys are taken in the item's Mandant, BelID, ID order. FindFirst returns the first
		/// loaded row matching all three.
		/// </summary>
		public EKBelegeZKDItem FindItem(short mandant, int belID, int iD)
		{
			Core.ComponentModel.PredicatePropertyCollection parameters = new Core.ComponentModel.PredicatePropertyCollection();
			parameters.AddEquals("Mandant", mandant);
			parameters.AddEquals("BelID", belID);
			parameters.AddEquals("ID", iD);
			return this.FindFirst(parameters);
		}
	}
}
