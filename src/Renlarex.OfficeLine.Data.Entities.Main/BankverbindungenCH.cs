/*
 * Gives typed access to one record keyed by ID and Mandant, and to collections of such records,
 * built on the EntityItem and EntitySet base types. Each property maps to a named field through
 * the base getters and indexer, with the string constants as keys. Static methods put key or
 * filter values into a QueryParameterList and hand it to an IEntityAdapter for fetching or
 * deleting, and the set adds a search over items it has already loaded. Boolean columns are stored
 * as Int16 flags of 0 or -1. Nullable string, Int32 and Int16 fields each have a hidden companion
 * reader that is not nullable.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;


#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// BankverbindungenCH Entity CRUD
	/// </summary>
	[Serializable]
	public class  BankverbindungenCHItem : EntityItem
	{
		public BankverbindungenCHItem() {}

		/// <summary>
		/// Assigns both key fields and nothing else. Delete uses this constructor to build a
		/// key-only item, and Create adds an Adapter to it.
		/// </summary>
		public BankverbindungenCHItem(Int32 iD,Int16 mandant)
		{ 
			ID = iD;
			Mandant = mandant;
		}

		public BankverbindungenCHItem(BankverbindungenCHItem source)
		{ 
			// Clone runs first, and ID is cleared only afterwards so that the copied value does
			// not survive. A source with ID 7 and Mandant 3 yields a copy with ID 0 and Mandant 3
			// and every other field copied.
			base.Clone(source);
			ID = 0;
		}

		#region [ Field Identifiers ]

		/// <summary>
		/// These strings serve both as keys for the base getters and indexer and as clause names in
		/// AddClauseParameter and AddEquals. Renaming one changes field access and queries at once.
		/// </summary>
		public const string IDFieldID = "ID";
		public const string MandantFieldID = "Mandant";
		public const string AdresseFieldID = "Adresse";
		public const string ZahlungFieldID = "Zahlung";
		public const string LastschriftFieldID = "Lastschrift";
		public const string AttributFieldID = "Attribut";
		public const string MatchcodeFieldID = "Matchcode";
		public const string KontoFieldID = "Konto";
		public const string BLZFieldID = "BLZ";
		public const string InstitutFieldID = "Institut";
		public const string BanktypFieldID = "Banktyp";
		public const string SwiftFieldID = "Swift";
		public const string LastschriftkennzeichenFieldID = "Lastschriftkennzeichen";
		public const string PTTKontotypFieldID = "PTTKontotyp";
		public const string Weisung1FieldID = "Weisung1";
		public const string Weisung2FieldID = "Weisung2";
		public const string Weisung3FieldID = "Weisung3";
		public const string Weisung4FieldID = "Weisung4";
		public const string Institut2FieldID = "Institut2";
		public const string StrasseFieldID = "Strasse";
		public const string OrtFieldID = "Ort";
		public const string KontoBankFieldID = "KontoBank";
		public const string LaenderschluesselFieldID = "Laenderschluessel";
		public const string BLZAuslandFieldID = "BLZAusland";
		public const string BemerkungFieldID = "Bemerkung";
		public const string BESRPTTKontoBankFieldID = "BESRPTTKontoBank";
		public const string BESRKundenreferenzFieldID = "BESRKundenreferenz";
		public const string BESRKundenreferenzLaengeFieldID = "BESRKundenreferenzLaenge";
		public const string VESRFormatFieldID = "VESRFormat";
		public const string VESRFlagFieldID = "VESRFlag";
		public const string ZahlungStandardFieldID = "ZahlungStandard";
		public const string LastschriftStandardFieldID = "LastschriftStandard";
		public const string EntgeltregelungFieldID = "Entgeltregelung";
		public const string IBANFieldID = "IBAN";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region [ Properties ]

		public Int32 ID
		{
			get { return GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}

		public Int16 Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Nullable reader; AdresseValue reads the same field through GetInt32 instead.
		/// </summary>
		public Int32? Adresse
		{
			get { return GetNullableInt32(AdresseFieldID); }
			set { this[AdresseFieldID] = value; }
		}

		/// <summary>
		/// Has no setter and is hidden from property browsing by Browsable(false); changes go
		/// through Adresse.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public Int32 AdresseValue
		{
			get { return GetInt32(AdresseFieldID); }
		}

		public Boolean Zahlung
		{
			// Convert.ToBoolean on an Int16 returns true for any nonzero value, so a stored 1
			// reads as true just as -1 does.
			get { return Convert.ToBoolean(GetInt16(ZahlungFieldID)); }
			set 
			{
				// Writes false as 0 and true as -1, so after assigning true a field that held 1
				// holds -1.
				if (value == false)
					this[ZahlungFieldID] = (Int16)0;
				else
					this[ZahlungFieldID] = (Int16)(-1);
			}
		}
		
		public Boolean Lastschrift
		{
			// Same Int16 flag encoding as Zahlung: nonzero reads as true, and assignment stores 0
			// or -1.
			get { return Convert.ToBoolean(GetInt16(LastschriftFieldID)); }
			set 
			{
				if (value == false)
					this[LastschriftFieldID] = (Int16)0;
				else
					this[LastschriftFieldID] = (Int16)(-1);
			}
		}
		
		public Int32? Attribut
		{
			get { return GetNullableInt32(AttributFieldID); }
			set { this[AttributFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public Int32 AttributValue
		{
			get { return GetInt32(AttributFieldID); }
		}

		/// <summary>
		/// Every string field follows this pattern: GetNullableString for reading, the indexer for
		/// writing, and a hidden ...Value property that reads the same field through GetString.
		/// </summary>
		public String Matchcode
		{
			get { return GetNullableString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public String MatchcodeValue
		{
			get { return GetString(MatchcodeFieldID); }
		}

		public String Konto
		{
			get { return GetNullableString(KontoFieldID); }
			set { this[KontoFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public String KontoValue
		{
			get { return GetString(KontoFieldID); }
		}

		public String BLZ
		{
			get { return GetNullableString(BLZFieldID); }
			set { this[BLZFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public String BLZValue
		{
			get { return GetString(BLZFieldID); }
		}

		public String Institut
		{
			get { return GetNullableString(InstitutFieldID); }
			set { this[InstitutFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public String InstitutValue
		{
			get { return GetString(InstitutFieldID); }
		}

		/// <summary>
		/// Stored and read as a string, like the other text fields here.
		/// </summary>
		public String Banktyp
		{
			get { return GetNullableString(BanktypFieldID); }
			set { this[BanktypFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public String BanktypValue
		{
			get { return GetString(BanktypFieldID); }
		}

		public String Swift
		{
			get { return GetNullableString(SwiftFieldID); }
			set { this[SwiftFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public String SwiftValue
		{
			get { return GetString(SwiftFieldID); }
		}

		public String Lastschriftkennzeichen
		{
			get { return GetNullableString(LastschriftkennzeichenFieldID); }
			set { this[LastschriftkennzeichenFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public String LastschriftkennzeichenValue
		{
			get { return GetString(LastschriftkennzeichenFieldID); }
		}

		/// <summary>
		/// An Int16 field read through GetNullableInt16; the hidden PTTKontotypValue reads it
		/// through GetInt16.
		/// </summary>
		public Nullable<Int16> PTTKontotyp
		{
			get { return GetNullableInt16(PTTKontotypFieldID); }
			set { this[PTTKontotypFieldID] = value; }
		}

		/// <summary>
		/// Read-only Int16 view of PTTKontotyp, hidden from browsing.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public Int16 PTTKontotypValue
		{
			get { return GetInt16(PTTKontotypFieldID); }
		}

		/// <summary>
		/// Weisung1 to Weisung4 are four separate string fields, each with its own constant and its
		/// own hidden reader.
		/// </summary>
		public String Weisung1
		{
			get { return GetNullableString(Weisung1FieldID); }
			set { this[Weisung1FieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public String Weisung1Value
		{
			get { return GetString(Weisung1FieldID); }
		}

		public String Weisung2
		{
			get { return GetNullableString(Weisung2FieldID); }
			set { this[Weisung2FieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public String Weisung2Value
		{
			get { return GetString(Weisung2FieldID); }
		}

		public String Weisung3
		{
			get { return GetNullableString(Weisung3FieldID); }
			set { this[Weisung3FieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public String Weisung3Value
		{
			get { return GetString(Weisung3FieldID); }
		}

		public String Weisung4
		{
			get { return GetNullableString(Weisung4FieldID); }
			set { this[Weisung4FieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public String Weisung4Value
		{
			get { return GetString(Weisung4FieldID); }
		}

		/// <summary>
		/// Separate field from Institut with its own constant, so writing one does not change the
		/// other.
		/// </summary>
		public String Institut2
		{
			get { return GetNullableString(Institut2FieldID); }
			set { this[Institut2FieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public String Institut2Value
		{
			get { return GetString(Institut2FieldID); }
		}

		public String Strasse
		{
			get { return GetNullableString(StrasseFieldID); }
			set { this[StrasseFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public String StrasseValue
		{
			get { return GetString(StrasseFieldID); }
		}

		public String Ort
		{
			get { return GetNullableString(OrtFieldID); }
			set { this[OrtFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public String OrtValue
		{
			get { return GetString(OrtFieldID); }
		}

		public String KontoBank
		{
			get { return GetNullableString(KontoBankFieldID); }
			set { this[KontoBankFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public String KontoBankValue
		{
			get { return GetString(KontoBankFieldID); }
		}

		public String Laenderschluessel
		{
			get { return GetNullableString(LaenderschluesselFieldID); }
			set { this[LaenderschluesselFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public String LaenderschluesselValue
		{
			get { return GetString(LaenderschluesselFieldID); }
		}

		/// <summary>
		/// Kept apart from BLZ under its own field key, so the two can hold different values.
		/// </summary>
		public String BLZAusland
		{
			get { return GetNullableString(BLZAuslandFieldID); }
			set { this[BLZAuslandFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public String BLZAuslandValue
		{
			get { return GetString(BLZAuslandFieldID); }
		}

		public String Bemerkung
		{
			get { return GetNullableString(BemerkungFieldID); }
			set { this[BemerkungFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public String BemerkungValue
		{
			get { return GetString(BemerkungFieldID); }
		}

		public String BESRPTTKontoBank
		{
			get { return GetNullableString(BESRPTTKontoBankFieldID); }
			set { this[BESRPTTKontoBankFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public String BESRPTTKontoBankValue
		{
			get { return GetString(BESRPTTKontoBankFieldID); }
		}

		public String BESRKundenreferenz
		{
			get { return GetNullableString(BESRKundenreferenzFieldID); }
			set { this[BESRKundenreferenzFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public String BESRKundenreferenzValue
		{
			get { return GetString(BESRKundenreferenzFieldID); }
		}

		/// <summary>
		/// Nullable Int16 field, stored apart from the BESRKundenreferenz string. Nothing in this
		/// class checks one against the other.
		/// </summary>
		public Nullable<Int16> BESRKundenreferenzLaenge
		{
			get { return GetNullableInt16(BESRKundenreferenzLaengeFieldID); }
			set { this[BESRKundenreferenzLaengeFieldID] = value; }
		}

		/// <summary>
		/// Hidden Int16 reader for BESRKundenreferenzLaenge, using GetInt16 instead of the nullable
		/// getter.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public Int16 BESRKundenreferenzLaengeValue
		{
			get { return GetInt16(BESRKundenreferenzLaengeFieldID); }
		}

		public String VESRFormat
		{
			get { return GetNullableString(VESRFormatFieldID); }
			set { this[VESRFormatFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public String VESRFormatValue
		{
			get { return GetString(VESRFormatFieldID); }
		}

		/// <summary>
		/// Nullable Int16 field, not a Boolean flag: it has no 0 or -1 conversion and stores any
		/// assigned Int16 or null.
		/// </summary>
		public Nullable<Int16> VESRFlag
		{
			get { return GetNullableInt16(VESRFlagFieldID); }
			set { this[VESRFlagFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public Int16 VESRFlagValue
		{
			get { return GetInt16(VESRFlagFieldID); }
		}

		public Boolean ZahlungStandard
		{
			// Same Int16 flag encoding as Zahlung; this setter writes only 0 or -1.
			get { return Convert.ToBoolean(GetInt16(ZahlungStandardFieldID)); }
			set 
			{
				if (value == false)
					this[ZahlungStandardFieldID] = (Int16)0;
				else
					this[ZahlungStandardFieldID] = (Int16)(-1);
			}
		}
		
		public Boolean LastschriftStandard
		{
			get { return Convert.ToBoolean(GetInt16(LastschriftStandardFieldID)); }
			set 
			{
				// Assigning false stores 0 and anything else stores -1.
				if (value == false)
					this[LastschriftStandardFieldID] = (Int16)0;
				else
					this[LastschriftStandardFieldID] = (Int16)(-1);
			}
		}
		
		/// <summary>
		/// Nullable Int16 passed straight through the indexer; EntgeltregelungValue reads it
		/// through GetInt16.
		/// </summary>
		public Nullable<Int16> Entgeltregelung
		{
			get { return GetNullableInt16(EntgeltregelungFieldID); }
			set { this[EntgeltregelungFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public Int16 EntgeltregelungValue
		{
			get { return GetInt16(EntgeltregelungFieldID); }
		}

		public String IBAN
		{
			get { return GetNullableString(IBANFieldID); }
			set { this[IBANFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public String IBANValue
		{
			get { return GetString(IBANFieldID); }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public Byte[] Timestamp
		{
			// Raw bytes from GetBytes. It is hidden from browsing like the ...Value readers but
			// can be written.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		#region [ Overrides EntityItem ]

		public override Type EntityType
		{
			// Reports the concrete item type; BankverbindungenCHSet returns the same type.
			get { return typeof(BankverbindungenCHItem); }
		}

		#endregion

		#region [ Methods ]

		/// <summary>
		/// Creates a new item using the given datastore adapter instance.
		/// </summary>
		public static BankverbindungenCHItem Create(IEntityAdapter adapter,Int32 iD,Int16 mandant)
		{
			// Builds the item with its key set and attaches the adapter through the object
			// initializer, without touching the store.
			return new BankverbindungenCHItem(iD,mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches the item with the given key from the data store.
		/// </summary>
		public static BankverbindungenCHItem Fetch(IEntityAdapter adapter,Int32 iD,Int16 mandant)
		{
			// Passes uncommittedSnapshot as false and delegates to the four-argument overload.
			return Fetch(adapter, iD,mandant,false);
		}
		
		/// <summary>
		/// Fetches the item with the given key from the data store.
		/// </summary>
		public static BankverbindungenCHItem Fetch(IEntityAdapter adapter,Int32 iD,Int16 mandant, Boolean uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			// The snapshot flag and the ID and Mandant equality clauses travel to the adapter in
			// one QueryParameterList.
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			queryParameters.AddClauseParameter(IDFieldID, iD);
			queryParameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, queryParameters);
		}

		/// <summary>
		/// Fetches the first item matching the given parameters from the data store.
		/// </summary>
		public static BankverbindungenCHItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All item fetches end in this adapter call; the adapter decides the outcome when
			// nothing matches.
			return adapter.Fetch<BankverbindungenCHItem>( parameters);
		}

		/// <summary>
		/// Deletes the item with the given key.
		/// </summary>
		public static Boolean Delete(IEntityAdapter adapter,Int32 iD,Int16 mandant)
		{
			// The item carries only ID and Mandant and no Adapter; the adapter passed in performs
			// the delete.
			BankverbindungenCHItem item = new BankverbindungenCHItem(iD,mandant);
			// Reduces the TryDelete result to its IsSucceeded flag, so callers get only true or
			// false.
			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// Empty override, so this entity does nothing for any child entity the base passes in.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion
	}

	/// <summary>
	/// BankverbindungenCHSet Entity CRUD
	/// </summary>
	[Serializable]
	public class  BankverbindungenCHSet : EntitySet<BankverbindungenCHItem>
	{

		public BankverbindungenCHSet() {}

		#region [ Overrides EntitySet ]

		public override Type EntityType
		{
			// Returns the item type, the same value that BankverbindungenCHItem.EntityType gives.
			get { return typeof(BankverbindungenCHItem); }
		}

		#endregion

		#region [ Methods ] 

		
		/// <summary>
		/// Fetches a set of items from the data store.
		/// </summary>
		public static BankverbindungenCHSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			// Loads the records of one Mandant, passing uncommittedSnapshot as false.
			return Fetch( adapter, mandant, false);
		}
		
		/// <summary>
		/// Fetches a set of items from the data store.
		/// </summary>
		public static BankverbindungenCHSet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal "Mandant" equals BankverbindungenCHItem.MandantFieldID.
			queryParameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, queryParameters);
		}
		
		/// <summary>
		/// Fetches a set of items from the data store.
		/// </summary>
		public static BankverbindungenCHSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Every set fetch passes through here to the adapter.
			return adapter.Fetch<BankverbindungenCHSet>(parameters);
		}
		
		/// <summary>
		/// Searches the local set for an item with the given key.
		/// </summary>
		public BankverbindungenCHItem FindItem(Int32 iD,Int16 mandant)
		{
			// Works only on the items already loaded in this set and makes no adapter call; both
			// ID and Mandant must be equal for a match.
			PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
			predicateProperties.AddEquals(BankverbindungenCHItem.IDFieldID, iD);
			predicateProperties.AddEquals(BankverbindungenCHItem.MandantFieldID, mandant);
						
			// Returns the first item that meets both equality conditions.
			return FindFirst(predicateProperties);
		}

		/// <summary>
		/// Fetches a set of items from the data store.
		/// </summary>
		public static BankverbindungenCHSet Fetch(IEntityAdapter adapter, Int32 adresse, Int16 mandant, Boolean uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters on address and Mandant together. Because the parameter is a non-nullable
			// Int32, records with a null Adresse cannot be selected through this overload.
			queryParameters.AddClauseParameter(BankverbindungenCHItem.AdresseFieldID, adresse);
			queryParameters.AddClauseParameter(BankverbindungenCHItem.MandantFieldID, mandant);
			
			return Fetch(adapter, queryParameters);
		}
		#endregion
	}
}
