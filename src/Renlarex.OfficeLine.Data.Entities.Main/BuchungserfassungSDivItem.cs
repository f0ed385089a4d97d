using System;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Entity class representing table BuchungserfassungS_Div.
	/// </summary>
	[Serializable]
	public class BuchungserfassungSDivItem : EntityItem
	{
		#region Delegates
		#endregion

		#region Fields
		/// <summary>Field ID identifier.</summary>
		public const string IDFieldID = "ID";
		/// <summary>Field Mandant identifier.</summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>Field Tan identifier.</summary>
		public const string TanFieldID = "Tan";
		/// <summary>Field SaKto identifier.</summary>
		public const string SaKtoFieldID = "SaKto";
		/// <summary>Field Buchungstext identifier.</summary>
		public const string BuchungstextFieldID = "Buchungstext";
		/// <summary>Field Buchungsbetrag identifier.</summary>
		public const string BuchungsbetragFieldID = "Buchungsbetrag";
		/// <summary>Field BuchungsbetragNichtSkontierfaehig identifier.</summary>
		public const string BuchungsbetragNichtSkontierfaehigFieldID = "BuchungsbetragNichtSkontierfaehig";
		/// <summary>Field Steuercode identifier.</summary>
		public const string SteuercodeFieldID = "Steuercode";
		/// <summary>Field Steuerberechnung identifier.</summary>
		public const string SteuerberechnungFieldID = "Steuerberechnung";
		/// <summary>Field Steuersatz identifier.</summary>
		public const string SteuersatzFieldID = "Steuersatz";
		/// <summary>Field Steuerbetrag identifier.</summary>
		public const string SteuerbetragFieldID = "Steuerbetrag";
		/// <summary>Field KstRechnung identifier.</summary>
		public const string KstRechnungFieldID = "KstRechnung";
		/// <summary>Field KstStelle identifier.</summary>
		public const string KstStelleFieldID = "KstStelle";
		/// <summary>Field KstTraeger identifier.</summary>
		public const string KstTraegerFieldID = "KstTraeger";
		/// <summary>Field Akz identifier.</summary>
		public const string AkzFieldID = "Akz";
		/// <summary>Field EULand identifier.</summary>
		public const string EULandFieldID = "EULand";
		/// <summary>Field EUUStID identifier.</summary>
		public const string EUUStIDFieldID = "EUUStID";
		/// <summary>Field EUDreiecksgeschaeft identifier.</summary>
		public const string EUDreiecksgeschaeftFieldID = "EUDreiecksgeschaeft";
		/// <summary>Field Timestamp identifier.</summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion
		
		#region Constructors
		/// <summary>Default constructor.</summary>
		public BuchungserfassungSDivItem()
		{
		}

		/// <summary>Copy constructor.</summary>
		public BuchungserfassungSDivItem(BuchungserfassungSDivItem source)
		{
			// Clone copies every field, including ID, so the copy targets the same row as the
			// source until ID is changed; the session copy constructors reset their key, this one
			// does not.
			Clone(source);
		}
		#endregion
		
		#region Properties
		/// <summary>Gets or sets ID field.</summary>
		public Int32 ID
		{
			// ID is the only key of this type: Fetch, Delete and the set's FindItem all match on
			// it alone.
			get { return GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}

		/// <summary>Gets or sets Mandant field.</summary>
		public Int16? Mandant
		{
			// Mandant is nullable here, unlike the session types where it is part of the key;
			// MandantValue supplies the base class's default when the column is null.
			get { return GetNullableInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>Gets Mandant field if not null. Otherwise default value is returned by rule.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public Int16 MandantValue
		{
			// Reads through GetInt16, so a null column yields the default value by rule instead of
			// throwing; use Mandant to tell null from that default.
			get { return GetInt16(MandantFieldID); }
		}

		/// <summary>Gets or sets Tan field.</summary>
		public Int32? Tan
		{
			// Tan links the split line to a posting line; the set fetch by Tan and Mandant relies
			// on this column.
			get { return GetNullableInt32(TanFieldID); }
			set { this[TanFieldID] = value; }
		}

		/// <summary>Gets Tan field if not null. Otherwise default value is returned by rule.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public Int32 TanValue
		{
			get { return GetInt32(TanFieldID); }
		}

		/// <summary>Gets or sets SaKto field.</summary>
		public String SaKto
		{
			get { return GetNullableString(SaKtoFieldID); }
			set { this[SaKtoFieldID] = value; }
		}

		/// <summary>Gets SaKto field if not null. Otherwise default value is returned by rule.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public String SaKtoValue
		{
			get { return GetString(SaKtoFieldID); }
		}

		/// <summary>Gets or sets Buchungstext field.</summary>
		public String Buchungstext
		{
			get { return GetNullableString(BuchungstextFieldID); }
			set { this[BuchungstextFieldID] = value; }
		}

		/// <summary>Gets Buchungstext field if not null. Otherwise default value is returned by rule.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public String BuchungstextValue
		{
			get { return GetString(BuchungstextFieldID); }
		}

		/// <summary>Gets or sets Buchungsbetrag field.</summary>
		public Decimal? Buchungsbetrag
		{
			// Null and zero differ here: the nullable getter keeps null, while BuchungsbetragValue
			// turns null into the default.
			get { return GetNullableDecimal(BuchungsbetragFieldID); }
			set { this[BuchungsbetragFieldID] = value; }
		}

		/// <summary>Gets Buchungsbetrag field if not null. Otherwise default value is returned by rule.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public Decimal BuchungsbetragValue
		{
			get { return GetDecimal(BuchungsbetragFieldID); }
		}

		/// <summary>Gets or sets BuchungsbetragNichtSkontierfaehig field.</summary>
		public Decimal? BuchungsbetragNichtSkontierfaehig
		{
			get { return GetNullableDecimal(BuchungsbetragNichtSkontierfaehigFieldID); }
			set { this[BuchungsbetragNichtSkontierfaehigFieldID] = value; }
		}

		/// <summary>Gets BuchungsbetragNichtSkontierfaehig field if not null. Otherwise default value is returned by rule.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public Decimal BuchungsbetragNichtSkontierfaehigValue
		{
			get { return GetDecimal(BuchungsbetragNichtSkontierfaehigFieldID); }
		}

		/// <summary>Gets or sets Steuercode field.</summary>
		public Int16? Steuercode
		{
			get { return GetNullableInt16(SteuercodeFieldID); }
			set { this[SteuercodeFieldID] = value; }
		}

		/// <summary>Gets Steuercode field if not null. Otherwise default value is returned by rule.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public Int16 SteuercodeValue
		{
			get { return GetInt16(SteuercodeFieldID); }
		}

		/// <summary>Gets or sets Steuerberechnung field.</summary>
		public Int16? Steuerberechnung
		{
			get { return GetNullableInt16(SteuerberechnungFieldID); }
			set { this[SteuerberechnungFieldID] = value; }
		}

		/// <summary>Gets Steuerberechnung field if not null. Otherwise default value is returned by rule.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public Int16 SteuerberechnungValue
		{
			get { return GetInt16(SteuerberechnungFieldID); }
		}

		/// <summary>Gets or sets Steuersatz field.</summary>
		public Decimal? Steuersatz
		{
			get { return GetNullableDecimal(SteuersatzFieldID); }
			set { this[SteuersatzFieldID] = value; }
		}

		/// <summary>Gets Steuersatz field if not null. Otherwise default value is returned by rule.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public Decimal SteuersatzValue
		{
			get { return GetDecimal(SteuersatzFieldID); }
		}

		/// <summary>Gets or sets Steuerbetrag field.</summary>
		public Decimal? Steuerbetrag
		{
			get { return GetNullableDecimal(SteuerbetragFieldID); }
			set { this[SteuerbetragFieldID] = value; }
		}

		/// <summary>Gets Steuerbetrag field if not null. Otherwise default value is returned by rule.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public Decimal SteuerbetragValue
		{
			get { return GetDecimal(SteuerbetragFieldID); }
		}

		/// <summary>Gets or sets KstRechnung field.</summary>
		public Boolean KstRechnung
		{
			// The column is a 16-bit integer, and Convert.ToBoolean treats any nonzero value as
			// true, so rows holding 1 or -1 both read as true.
			get { return Convert.ToBoolean(GetInt16(KstRechnungFieldID)); }
			// True is stored as -1, not 1; code that compares the raw column to 1 will miss rows
			// written here.
			set { this[KstRechnungFieldID] = value ? (short)(-1) : (short)0; }
		}

		/// <summary>Gets or sets KstStelle field.</summary>
		public String KstStelle
		{
			get { return GetNullableString(KstStelleFieldID); }
			set { this[KstStelleFieldID] = value; }
		}

		/// <summary>Gets KstStelle field if not null. Otherwise default value is returned by rule.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public String KstStelleValue
		{
			get { return GetString(KstStelleFieldID); }
		}

		/// <summary>Gets or sets KstTraeger field.</summary>
		public String KstTraeger
		{
			get { return GetNullableString(KstTraegerFieldID); }
			set { this[KstTraegerFieldID] = value; }
		}

		/// <summary>Gets KstTraeger field if not null. Otherwise default value is returned by rule.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public String KstTraegerValue
		{
			get { return GetString(KstTraegerFieldID); }
		}

		/// <summary>Gets or sets Akz field.</summary>
		public String Akz
		{
			get { return GetNullableString(AkzFieldID); }
			set { this[AkzFieldID] = value; }
		}

		/// <summary>Gets Akz field if not null. Otherwise default value is returned by rule.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public String AkzValue
		{
			get { return GetString(AkzFieldID); }
		}

		/// <summary>Gets or sets EULand field.</summary>
		public String EULand
		{
			get { return GetNullableString(EULandFieldID); }
			set { this[EULandFieldID] = value; }
		}

		/// <summary>Gets EULand field if not null. Otherwise default value is returned by rule.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public String EULandValue
		{
			get { return GetString(EULandFieldID); }
		}

		/// <summary>Gets or sets EUUStID field.</summary>
		public String EUUStID
		{
			get { return GetNullableString(EUUStIDFieldID); }
			set { this[EUUStIDFieldID] = value; }
		}

		/// <summary>Gets EUUStID field if not null. Otherwise default value is returned by rule.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public String EUUStIDValue
		{
			get { return GetString(EUUStIDFieldID); }
		}

		/// <summary>Gets or sets EUDreiecksgeschaeft field.</summary>
		public Boolean EUDreiecksgeschaeft
		{
			// Same encoding as KstRechnung: nonzero reads as true, and writes store -1 or 0.
			get { return Convert.ToBoolean(GetInt16(EUDreiecksgeschaeftFieldID)); }
			set { this[EUDreiecksgeschaeftFieldID] = value ? (short)(-1) : (short)0; }
		}

		/// <summary>Gets or sets Timestamp field.</summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public Byte[] Timestamp
		{
			// The Timestamp bytes come from the row and are hidden from binding; keep the fetched
			// value when saving so the adapter can compare it.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>Gets the type of the contained entities.</summary>
		public override Type EntityType
		{
			get { return typeof(BuchungserfassungSDivItem); }
		}
		#endregion
		
		#region Factory methods
		/// <summary>Creates a new BuchungserfassungSDivItem instance</summary>
		public static BuchungserfassungSDivItem Create(IEntityAdapter adapter)
		{
			// Only the adapter is set, so the new item starts with ID 0 and no Mandant until the
			// caller fills them in.
			return new BuchungserfassungSDivItem() { Adapter = adapter };
		}
		
		/// <summary>Creates and fetches an instance.</summary>
		public static BuchungserfassungSDivItem Fetch(IEntityAdapter adapter, Int32 iD)
		{			
			// Defaults to a committed read; pass true to the overload to request an uncommitted
			// snapshot.
			return Fetch(adapter, iD, false);
		}
		
		/// <summary>Creates and fetches an instance.</summary>
		public static BuchungserfassungSDivItem Fetch(IEntityAdapter adapter, Int32 iD, Boolean uncommittedSnapshot)
		{			
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(IDFieldID, iD);
			return BuchungserfassungSDivItem.Fetch(adapter, parameters);
		}

		/// <summary>Creates and fetches an instance.</summary>
		public static BuchungserfassungSDivItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{			
			// Whatever the adapter returns when no row matches is passed to the caller unchanged.
			return adapter.Fetch<BuchungserfassungSDivItem>(parameters);
		}
		
		/// <summary>Deletes an instance with a particular identifier.</summary>
		public static Boolean Delete(IEntityAdapter adapter, Int32 iD)
		{
			// A bare instance with only ID set is enough for delete, since ID is the key; no other
			// field is loaded.
			var instance = new BuchungserfassungSDivItem();
			instance.ID = iD;
			// Failure is returned as false rather than thrown, so callers must check the result.
			return adapter.TryDelete(instance).IsSucceeded;
		} 
		#endregion
		
		#region Methods
		/// <summary>Update constrained data.</summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		} 
		#endregion
	}
}
