/*
 * Gives typed access to one record keyed by the pair ID and Mandant, and to collections of such
 * records, built on the EntityItem and EntitySet base types. Each property reads or writes a named
 * field through the base getters and indexer, using the string constants below as field keys. The
 * static methods put key or filter values into a QueryParameterList and pass it to an
 * IEntityAdapter, which does the actual fetch or delete. The set also offers a search over items
 * it has already loaded. Boolean columns are stored as Int16 flags, and most nullable fields have
 * a companion reader that is not nullable.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;


#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// BankverbindungenA Entity CRUD
	/// </summary>
	[Serializable]
	public class  BankverbindungenAItem : EntityItem
	{
		public BankverbindungenAItem() {}

		/// <summary>
		/// Writes both key fields, so the item can act as a lookup or delete key, as Delete does
		/// below; no Adapter is attached.
		/// </summary>
		public BankverbindungenAItem(Int32 iD,Int16 mandant)
		{ 
			ID = iD;
			Mandant = mandant;
		}

		public BankverbindungenAItem(BankverbindungenAItem source)
		{ 
			// Copies the source's fields first and clears ID only afterwards, because the other
			// order would let Clone overwrite the reset. Mandant and every other value carry over,
			// so a source with ID 42 and Mandant 1 gives a copy with ID 0 and Mandant 1.
			base.Clone(source);
			ID = 0;
		}

		#region [ Field Identifiers ]

		/// <summary>
		/// Each string is the key used by the getters and indexer below and also the clause name
		/// passed to AddClauseParameter and AddEquals. Changing one therefore changes field access
		/// and queries together.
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
		public const string LastschriftkennzeichenFieldID = "Lastschriftkennzeichen";
		public const string BemerkungFieldID = "Bemerkung";
		public const string ZahlungStandardFieldID = "ZahlungStandard";
		public const string LastschriftStandardFieldID = "LastschriftStandard";
		public const string IBANFieldID = "IBAN";
		public const string SwiftFieldID = "Swift";
		public const string LaenderschluesselFieldID = "Laenderschluessel";
		public const string MatchcodeIbanFieldID = "MatchcodeIban";
		public const string KontoinhaberFieldID = "Kontoinhaber";
		public const string KontoinhaberStrasseFieldID = "KontoinhaberStrasse";
		public const string KontoinhaberPlzFieldID = "KontoinhaberPlz";
		public const string KontoinhaberOrtFieldID = "KontoinhaberOrt";
		public const string KontoinhaberLandFieldID = "KontoinhaberLand";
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
		/// Nullable reader for the field; AdresseValue reads the same field through GetInt32 for
		/// callers that need a plain Int32.
		/// </summary>
		public Int32? Adresse
		{
			get { return GetNullableInt32(AdresseFieldID); }
			set { this[AdresseFieldID] = value; }
		}

		/// <summary>
		/// Read-only and hidden from property browsing by Browsable(false); writes must go through
		/// Adresse.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public Int32 AdresseValue
		{
			get { return GetInt32(AdresseFieldID); }
		}

		public Boolean Zahlung
		{
			// Convert.ToBoolean on an Int16 tests for nonzero, so a stored 1 and a stored -1 both
			// read as true.
			get { return Convert.ToBoolean(GetInt16(ZahlungFieldID)); }
			set 
			{
				// Stores true as -1 and false as 0. A field that holds 1 reads as true, but
				// assigning true rewrites it as -1.
				if (value == false)
					this[ZahlungFieldID] = (Int16)0;
				else
					this[ZahlungFieldID] = (Int16)(-1);
			}
		}
		
		public Boolean Lastschrift
		{
			// Uses the same Int16 flag encoding as Zahlung: any nonzero value reads as true, and
			// assignment stores 0 or -1.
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
		/// Every string field follows one pattern. The main property reads through
		/// GetNullableString and writes through the indexer, while the hidden ...Value property
		/// reads the same field through GetString.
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

		public Boolean ZahlungStandard
		{
			// Also an Int16 flag like Zahlung; a value written by this setter is always 0 or -1.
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
				if (value == false)
					this[LastschriftStandardFieldID] = (Int16)0;
				else
					this[LastschriftStandardFieldID] = (Int16)(-1);
			}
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

		public String MatchcodeIban
		{
			get { return GetNullableString(MatchcodeIbanFieldID); }
			set { this[MatchcodeIbanFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public String MatchcodeIbanValue
		{
			get { return GetString(MatchcodeIbanFieldID); }
		}

		public String Kontoinhaber
		{
			get { return GetNullableString(KontoinhaberFieldID); }
			set { this[KontoinhaberFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public String KontoinhaberValue
		{
			get { return GetString(KontoinhaberFieldID); }
		}

		public String KontoinhaberStrasse
		{
			get { return GetNullableString(KontoinhaberStrasseFieldID); }
			set { this[KontoinhaberStrasseFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public String KontoinhaberStrasseValue
		{
			get { return GetString(KontoinhaberStrasseFieldID); }
		}

		public String KontoinhaberPlz
		{
			get { return GetNullableString(KontoinhaberPlzFieldID); }
			set { this[KontoinhaberPlzFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public String KontoinhaberPlzValue
		{
			get { return GetString(KontoinhaberPlzFieldID); }
		}

		public String KontoinhaberOrt
		{
			get { return GetNullableString(KontoinhaberOrtFieldID); }
			set { this[KontoinhaberOrtFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public String KontoinhaberOrtValue
		{
			get { return GetString(KontoinhaberOrtFieldID); }
		}

		public String KontoinhaberLand
		{
			get { return GetNullableString(KontoinhaberLandFieldID); }
			set { this[KontoinhaberLandFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public String KontoinhaberLandValue
		{
			get { return GetString(KontoinhaberLandFieldID); }
		}

		[Browsable(false)]
		[HiddenForDataBinding]
		public Byte[] Timestamp
		{
			// Raw bytes from GetBytes. Like the ...Value readers it is hidden from browsing, but
			// unlike them it can be written.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		#region [ Overrides EntityItem ]

		public override Type EntityType
		{
			// Reports the concrete item type; BankverbindungenASet returns the same type from its
			// own EntityType.
			get { return typeof(BankverbindungenAItem); }
		}

		#endregion

		#region [ Methods ]

		/// <summary>
		/// Creates a new item using the given datastore adapter instance.
		/// </summary>
		public static BankverbindungenAItem Create(IEntityAdapter adapter,Int32 iD,Int16 mandant)
		{
			// Sets the key through the two-argument constructor, then attaches the adapter with
			// the object initializer. Nothing is written to the store here.
			return new BankverbindungenAItem(iD,mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches the item with the given key from the data store.
		/// </summary>
		public static BankverbindungenAItem Fetch(IEntityAdapter adapter,Int32 iD,Int16 mandant)
		{
			// Passes uncommittedSnapshot as false and delegates to the four-argument overload.
			return Fetch(adapter, iD,mandant,false);
		}
		
		/// <summary>
		/// Fetches the item with the given key from the data store.
		/// </summary>
		public static BankverbindungenAItem Fetch(IEntityAdapter adapter,Int32 iD,Int16 mandant, Boolean uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			// The parameter list carries the snapshot flag to the adapter together with the ID and
			// Mandant equality clauses.
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			queryParameters.AddClauseParameter(IDFieldID, iD);
			queryParameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, queryParameters);
		}

		/// <summary>
		/// Fetches the first item matching the given parameters from the data store.
		/// </summary>
		public static BankverbindungenAItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Every item fetch ends here; the adapter decides what is returned when no record
			// matches.
			return adapter.Fetch<BankverbindungenAItem>( parameters);
		}

		/// <summary>
		/// Deletes the item with the given key.
		/// </summary>
		public static Boolean Delete(IEntityAdapter adapter,Int32 iD,Int16 mandant)
		{
			// Only ID and Mandant are set, and no Adapter is attached; this key-only item is all
			// that is passed to the delete.
			BankverbindungenAItem item = new BankverbindungenAItem(iD,mandant);
			// Returns only the IsSucceeded flag of the TryDelete result, so callers see success or
			// failure but not the result object.
			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// Empty override, so this entity does nothing when the base passes it a child entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion
	}

	/// <summary>
	/// BankverbindungenASet Entity CRUD
	/// </summary>
	[Serializable]
	public class  BankverbindungenASet : EntitySet<BankverbindungenAItem>
	{

		public BankverbindungenASet() {}

		#region [ Overrides EntitySet ]

		public override Type EntityType
		{
			// Returns the item type, the same value that BankverbindungenAItem.EntityType gives.
			get { return typeof(BankverbindungenAItem); }
		}

		#endregion

		#region [ Methods ] 

		
		/// <summary>
		/// Fetches a set of items from the data store.
		/// </summary>
		public static BankverbindungenASet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			// Loads the records of one Mandant, passing uncommittedSnapshot as false.
			return Fetch( adapter, mandant, false);
		}
		
		/// <summary>
		/// Fetches a set of items from the data store.
		/// </summary>
		public static BankverbindungenASet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// Uses the literal "Mandant", which equals BankverbindungenAItem.MandantFieldID.
			queryParameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, queryParameters);
		}
		
		/// <summary>
		/// Fetches a set of items from the data store.
		/// </summary>
		public static BankverbindungenASet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Every set fetch goes through here, passing the prepared parameters to the adapter.
			return adapter.Fetch<BankverbindungenASet>(parameters);
		}
		
		/// <summary>
		/// Searches the local set for an item with the given key.
		/// </summary>
		public BankverbindungenAItem FindItem(Int32 iD,Int16 mandant)
		{
			// Searches only the items already in this set and never calls the adapter. A match
			// needs both ID and Mandant to be equal, and FindFirst returns the first such item.
			PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
			predicateProperties.AddEquals(BankverbindungenAItem.IDFieldID, iD);
			predicateProperties.AddEquals(BankverbindungenAItem.MandantFieldID, mandant);
						
			return FindFirst(predicateProperties);
		}

		/// <summary>
		/// Fetches a set of items from the data store.
		/// </summary>
		public static BankverbindungenASet Fetch(IEntityAdapter adapter, Int32 adresse, Int16 mandant, Boolean uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters by address and Mandant. The parameter is a non-nullable Int32, so this
			// overload cannot select records whose Adresse is null.
			queryParameters.AddClauseParameter(BankverbindungenAItem.AdresseFieldID, adresse);
			queryParameters.AddClauseParameter(BankverbindungenAItem.MandantFieldID, mandant);
			
			return Fetch(adapter, queryParameters);
		}
		#endregion
	}
}
