/*
 * Maps rows of TempKonsolidierungProtokoll onto a field-keyed item class and a collection class.
 * Each property reads through a typed base getter and writes through the base indexer, both keyed
 * by one of the field-name constants, so each constant string must match its stored field name.
 * Ten fields, ConnID through QuelleJournal, serve as the key: the key constructor, Create, the
 * item Fetch overloads, Delete and the set's FindItem all take them in the same order. Database
 * work goes through the IEntityAdapter. Fetch overloads end in a QueryParameterList passed to
 * adapter.Fetch, and Delete passes a freshly built key-only item to adapter.TryDelete.
 */
using System;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region ****    E n t i t y I t e m    ****

		/// <summary>
	/// Represents a database record in TempKonsolidierungProtokoll
	/// </summary>
	[Serializable]
	public class TempKonsolidierungProtokollItem : EntityItem
	{
		#region [....]    F i e l d l i s t    [....]

		/// <summary>
		/// The ten constants from ConnID to QuelleJournal are the key fields. They are set by the
		/// key constructor and are the ones added as clause parameters in Fetch and as predicates
		/// in FindItem. If a key field is added or removed, all of those places have to change
		/// together and keep the same order.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";
		public const string DatenbankMandantFieldID = "DatenbankMandant";
		public const string QuellePlanungFieldID = "QuellePlanung";
		public const string PeriodeFieldID = "Periode";
		public const string KtoTypFieldID = "KtoTyp";
		public const string QuelleKtoFieldID = "QuelleKto";
		public const string QuelleWKzFieldID = "QuelleWKz";
		public const string QuelleKstArtFieldID = "QuelleKstArt";
		public const string AnlagenbuchungFieldID = "Anlagenbuchung";
		public const string QuelleJournalFieldID = "QuelleJournal";
		/// <summary>
		/// The constants from Quote onward name the non-key fields. Each of these has a nullable
		/// property and a read-only Value twin, except Timestamp, which has only a byte array
		/// property.
		/// </summary>
		public const string QuoteFieldID = "Quote";
		public const string QuellePlanungBezeichnungFieldID = "QuellePlanungBezeichnung";
		public const string QuelleJournalBezeichnungFieldID = "QuelleJournalBezeichnung";
		public const string QuelleWkzEwFieldID = "QuelleWkzEw";
		public const string QuelleSaldovortragEwFieldID = "QuelleSaldovortragEw";
		public const string QuelleSaldovortragFwFieldID = "QuelleSaldovortragFw";
		public const string QuelleSollEwFieldID = "QuelleSollEw";
		public const string QuelleSollFwFieldID = "QuelleSollFw";
		public const string QuelleHabenEwFieldID = "QuelleHabenEw";
		public const string QuelleHabenFwFieldID = "QuelleHabenFw";
		public const string ZielPlanungFieldID = "ZielPlanung";
		public const string ZielJournalFieldID = "ZielJournal";
		public const string ZielKtoFieldID = "ZielKto";
		public const string ZielWKzFieldID = "ZielWKz";
		public const string ZielKstArtFieldID = "ZielKstArt";
		public const string ZielSaldovortragEwFieldID = "ZielSaldovortragEw";
		public const string ZielSaldovortragFwFieldID = "ZielSaldovortragFw";
		public const string ZielSollEwFieldID = "ZielSollEw";
		public const string ZielSollFwFieldID = "ZielSollFw";
		public const string ZielHabenEwFieldID = "ZielHabenEw";
		public const string ZielHabenFwFieldID = "ZielHabenFw";
		/// <summary>
		/// Timestamp is exposed only through the byte-array property further down, which is hidden
		/// from the designer by Browsable(false).
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region [....]    C o n s t r u c t i o n    [....]

		/// <summary>
		/// Leaves every field unset, so the caller has to assign the key fields before the item can
		/// be used with Fetch-style lookups or Delete.
		/// </summary>
		public TempKonsolidierungProtokollItem() 
		{
		}

		/// <summary>
		/// Assigns only the ten key fields, in the same order as the constants. All non-key fields
		/// stay unset until written. Delete and Create rely on this constructor to build a key-only
		/// item.
		/// </summary>
		public TempKonsolidierungProtokollItem(int connID,string datenbankMandant,short quellePlanung,int periode,short ktoTyp,string quelleKto,string quelleWKz,string quelleKstArt,short anlagenbuchung,short quelleJournal) 
		{
			ConnID = connID;
			DatenbankMandant = datenbankMandant;
			QuellePlanung = quellePlanung;
			Periode = periode;
			KtoTyp = ktoTyp;
			QuelleKto = quelleKto;
			QuelleWKz = quelleWKz;
			QuelleKstArt = quelleKstArt;
			Anlagenbuchung = anlagenbuchung;
			QuelleJournal = quelleJournal;
		}
		
		/// <summary>
		/// Copy constructor.
		/// </summary>
		/// <param name="source">The source passed as reference</param>
		public TempKonsolidierungProtokollItem(TempKonsolidierungProtokollItem source) 
		{
			// Copies the field values of source through the inherited Clone method instead of
			// assigning properties one by one, so fields added later are carried over without
			// touching this constructor.
			Clone(source);
		}

		#endregion

		#region [....]    P r o p e r t i e s    [....]

		/// <summary>
		/// Each key property follows the same pattern: get uses the non-nullable typed getter that
		/// matches the column type (Int32, Int16 or String), and set writes the boxed value through
		/// the indexer under the same constant.
		/// </summary>
		public int ConnID
		{
			get 
			{
				return GetInt32(ConnIDFieldID);
			}
			set 
			{
				this[ConnIDFieldID] = value;
			}
		}

		public string DatenbankMandant
		{
			get 
			{
				// Key strings use GetString rather than GetNullableString, unlike the non-key text
				// fields further down.
				return GetString(DatenbankMandantFieldID);
			}
			set 
			{
				this[DatenbankMandantFieldID] = value;
			}
		}

		public short QuellePlanung
		{
			get 
			{
				return GetInt16(QuellePlanungFieldID);
			}
			set 
			{
				this[QuellePlanungFieldID] = value;
			}
		}

		public int Periode
		{
			get 
			{
				return GetInt32(PeriodeFieldID);
			}
			set 
			{
				this[PeriodeFieldID] = value;
			}
		}

		public short KtoTyp
		{
			get 
			{
				return GetInt16(KtoTypFieldID);
			}
			set 
			{
				this[KtoTypFieldID] = value;
			}
		}

		public string QuelleKto
		{
			get 
			{
				return GetString(QuelleKtoFieldID);
			}
			set 
			{
				this[QuelleKtoFieldID] = value;
			}
		}

		public string QuelleWKz
		{
			get 
			{
				return GetString(QuelleWKzFieldID);
			}
			set 
			{
				this[QuelleWKzFieldID] = value;
			}
		}

		public string QuelleKstArt
		{
			get 
			{
				return GetString(QuelleKstArtFieldID);
			}
			set 
			{
				this[QuelleKstArtFieldID] = value;
			}
		}

		public short Anlagenbuchung
		{
			get 
			{
				return GetInt16(AnlagenbuchungFieldID);
			}
			set 
			{
				this[AnlagenbuchungFieldID] = value;
			}
		}

		public short QuelleJournal
		{
			get 
			{
				return GetInt16(QuelleJournalFieldID);
			}
			set 
			{
				this[QuelleJournalFieldID] = value;
			}
		}

		/// <summary>
		/// Quote starts the non-key section. The public property uses GetNullableDecimal so an
		/// unset value can surface as null, while the setter accepts null and stores it through the
		/// indexer unchanged.
		/// </summary>
		public decimal? Quote
		{
			get 
			{
				return GetNullableDecimal(QuoteFieldID);
			}
			set 
			{
				this[QuoteFieldID] = value;
			}
		}

		/// <summary>
		/// QuoteValue reads the same field as Quote but through GetDecimal, giving a plain decimal
		/// for calculations. It has no setter, so writes must go through Quote. Browsable(false)
		/// keeps it out of designer property lists.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal QuoteValue
		{
			get 
			{
				return GetDecimal(QuoteFieldID);
			}
		}

		/// <summary>
		/// Text fields outside the key pair GetNullableString for the bound property with GetString
		/// for the hidden Value variant, mirroring the decimal pairs.
		/// </summary>
		public string QuellePlanungBezeichnung
		{
			get 
			{
				return GetNullableString(QuellePlanungBezeichnungFieldID);
			}
			set 
			{
				this[QuellePlanungBezeichnungFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string QuellePlanungBezeichnungValue
		{
			get 
			{
				return GetString(QuellePlanungBezeichnungFieldID);
			}
		}

		public string QuelleJournalBezeichnung
		{
			get 
			{
				return GetNullableString(QuelleJournalBezeichnungFieldID);
			}
			set 
			{
				this[QuelleJournalBezeichnungFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string QuelleJournalBezeichnungValue
		{
			get 
			{
				return GetString(QuelleJournalBezeichnungFieldID);
			}
		}

		public string QuelleWkzEw
		{
			get 
			{
				return GetNullableString(QuelleWkzEwFieldID);
			}
			set 
			{
				this[QuelleWkzEwFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string QuelleWkzEwValue
		{
			get 
			{
				return GetString(QuelleWkzEwFieldID);
			}
		}

		/// <summary>
		/// The Quelle and Ziel amount fields each come in Ew and Fw variants and follow the same
		/// nullable-plus-Value pattern as Quote. Only the field constant differs between them.
		/// </summary>
		public decimal? QuelleSaldovortragEw
		{
			get 
			{
				return GetNullableDecimal(QuelleSaldovortragEwFieldID);
			}
			set 
			{
				this[QuelleSaldovortragEwFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal QuelleSaldovortragEwValue
		{
			get 
			{
				return GetDecimal(QuelleSaldovortragEwFieldID);
			}
		}

		public decimal? QuelleSaldovortragFw
		{
			get 
			{
				return GetNullableDecimal(QuelleSaldovortragFwFieldID);
			}
			set 
			{
				this[QuelleSaldovortragFwFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal QuelleSaldovortragFwValue
		{
			get 
			{
				return GetDecimal(QuelleSaldovortragFwFieldID);
			}
		}

		public decimal? QuelleSollEw
		{
			get 
			{
				return GetNullableDecimal(QuelleSollEwFieldID);
			}
			set 
			{
				this[QuelleSollEwFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal QuelleSollEwValue
		{
			get 
			{
				return GetDecimal(QuelleSollEwFieldID);
			}
		}

		public decimal? QuelleSollFw
		{
			get 
			{
				return GetNullableDecimal(QuelleSollFwFieldID);
			}
			set 
			{
				this[QuelleSollFwFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal QuelleSollFwValue
		{
			get 
			{
				return GetDecimal(QuelleSollFwFieldID);
			}
		}

		public decimal? QuelleHabenEw
		{
			get 
			{
				return GetNullableDecimal(QuelleHabenEwFieldID);
			}
			set 
			{
				this[QuelleHabenEwFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal QuelleHabenEwValue
		{
			get 
			{
				return GetDecimal(QuelleHabenEwFieldID);
			}
		}

		public decimal? QuelleHabenFw
		{
			get 
			{
				return GetNullableDecimal(QuelleHabenFwFieldID);
			}
			set 
			{
				this[QuelleHabenFwFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal QuelleHabenFwValue
		{
			get 
			{
				return GetDecimal(QuelleHabenFwFieldID);
			}
		}

		/// <summary>
		/// ZielPlanung and ZielJournal are nullable shorts here, whereas QuellePlanung and
		/// QuelleJournal are non-nullable key fields. So a row can carry a source without a target
		/// planning or journal value.
		/// </summary>
		public short? ZielPlanung
		{
			get 
			{
				return GetNullableInt16(ZielPlanungFieldID);
			}
			set 
			{
				this[ZielPlanungFieldID] = value;
			}
		}

		/// <summary>
		/// Reads the field through GetInt16, the same getter the non-nullable key properties use.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short ZielPlanungValue
		{
			get 
			{
				return GetInt16(ZielPlanungFieldID);
			}
		}

		public short? ZielJournal
		{
			get 
			{
				return GetNullableInt16(ZielJournalFieldID);
			}
			set 
			{
				this[ZielJournalFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short ZielJournalValue
		{
			get 
			{
				return GetInt16(ZielJournalFieldID);
			}
		}

		/// <summary>
		/// The Ziel text and amount fields below repeat the Quelle pattern. ZielKto, ZielWKz and
		/// ZielKstArt correspond to the key fields QuelleKto, QuelleWKz and QuelleKstArt, but they
		/// are not part of the key.
		/// </summary>
		public string ZielKto
		{
			get 
			{
				return GetNullableString(ZielKtoFieldID);
			}
			set 
			{
				this[ZielKtoFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ZielKtoValue
		{
			get 
			{
				return GetString(ZielKtoFieldID);
			}
		}

		public string ZielWKz
		{
			get 
			{
				return GetNullableString(ZielWKzFieldID);
			}
			set 
			{
				this[ZielWKzFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ZielWKzValue
		{
			get 
			{
				return GetString(ZielWKzFieldID);
			}
		}

		public string ZielKstArt
		{
			get 
			{
				return GetNullableString(ZielKstArtFieldID);
			}
			set 
			{
				this[ZielKstArtFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ZielKstArtValue
		{
			get 
			{
				return GetString(ZielKstArtFieldID);
			}
		}

		public decimal? ZielSaldovortragEw
		{
			get 
			{
				return GetNullableDecimal(ZielSaldovortragEwFieldID);
			}
			set 
			{
				this[ZielSaldovortragEwFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal ZielSaldovortragEwValue
		{
			get 
			{
				return GetDecimal(ZielSaldovortragEwFieldID);
			}
		}

		public decimal? ZielSaldovortragFw
		{
			get 
			{
				return GetNullableDecimal(ZielSaldovortragFwFieldID);
			}
			set 
			{
				this[ZielSaldovortragFwFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal ZielSaldovortragFwValue
		{
			get 
			{
				return GetDecimal(ZielSaldovortragFwFieldID);
			}
		}

		public decimal? ZielSollEw
		{
			get 
			{
				return GetNullableDecimal(ZielSollEwFieldID);
			}
			set 
			{
				this[ZielSollEwFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal ZielSollEwValue
		{
			get 
			{
				return GetDecimal(ZielSollEwFieldID);
			}
		}

		public decimal? ZielSollFw
		{
			get 
			{
				return GetNullableDecimal(ZielSollFwFieldID);
			}
			set 
			{
				this[ZielSollFwFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal ZielSollFwValue
		{
			get 
			{
				return GetDecimal(ZielSollFwFieldID);
			}
		}

		public decimal? ZielHabenEw
		{
			get 
			{
				return GetNullableDecimal(ZielHabenEwFieldID);
			}
			set 
			{
				this[ZielHabenEwFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal ZielHabenEwValue
		{
			get 
			{
				return GetDecimal(ZielHabenEwFieldID);
			}
		}

		public decimal? ZielHabenFw
		{
			get 
			{
				return GetNullableDecimal(ZielHabenFwFieldID);
			}
			set 
			{
				this[ZielHabenFwFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal ZielHabenFwValue
		{
			get 
			{
				return GetDecimal(ZielHabenFwFieldID);
			}
		}

		/// <summary>
		/// Timestamp is read with GetBytes and written as a byte array. Both attributes hide it
		/// from binding and designer lists, and it is the only hidden property that also has a
		/// setter.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get 
			{
				return GetBytes(TimestampFieldID);
			}
			set 
			{
				this[TimestampFieldID] = value;
			}
		}

		/// <summary>
		/// Returns the concrete item type. The set class returns the same type from its own
		/// EntityType override, so both report TempKonsolidierungProtokollItem.
		/// </summary>
		public override Type EntityType
		{
			get 
			{
				return typeof(TempKonsolidierungProtokollItem);
			}
		}

		#endregion

		#region [....]    S t a t i c    M e t h o d s    [....]
		
		/// <summary>
		/// Creates a new TempKonsolidierungProtokollItem.
		/// </summary>
		/// <param name="adapter">The session adapter object.</param>
		/// <returns>Returns new TempKonsolidierungProtokollItem entity.</returns>
		public static TempKonsolidierungProtokollItem Create(IEntityAdapter adapter,int connID,string datenbankMandant,short quellePlanung,int periode,short ktoTyp,string quelleKto,string quelleWKz,string quelleKstArt,short anlagenbuchung,short quelleJournal) 
		{
			// The object initializer assigns Adapter after the constructor has already written the
			// ten key fields through the indexer. No database call is made here, and non-key
			// fields remain unset.
			return new TempKonsolidierungProtokollItem(connID,datenbankMandant,quellePlanung,periode,ktoTyp,quelleKto,quelleWKz,quelleKstArt,anlagenbuchung,quelleJournal){ Adapter = adapter};
		}
				
		/// <summary>
		/// Fetches a specific TempKonsolidierungProtokollItem record.
		/// </summary>
		/// <param name="adapter">The session adapter object.</param>
		/// <remarks>For Distributed Builder, the complete primary key of the database table should be given as parameter.</remarks>
		/// <returns>Returns  TempKonsolidierungProtokollItem item.</returns>
		public static TempKonsolidierungProtokollItem Fetch(IEntityAdapter adapter,int connID,string datenbankMandant,short quellePlanung,int periode,short ktoTyp,string quelleKto,string quelleWKz,string quelleKstArt,short anlagenbuchung,short quelleJournal)
		{
			// Delegates with uncommittedSnapshot false, so the plain key overload never requests
			// the uncommitted-snapshot read.
			return Fetch(adapter,connID,datenbankMandant,quellePlanung,periode,ktoTyp,quelleKto,quelleWKz,quelleKstArt,anlagenbuchung,quelleJournal,false);
		}
		
		/// <summary>
		/// Fetches a specific TempKonsolidierungProtokollItem record.
		/// </summary>
		/// <param name="adapter">The session adapter object.</param>
		/// <remarks>For Distributed Builder, the complete primary key of the database table should be given as parameter.</remarks>
		/// <returns>Returns  TempKonsolidierungProtokollItem item.</returns>
		public static TempKonsolidierungProtokollItem Fetch(IEntityAdapter adapter,int connID,string datenbankMandant,short quellePlanung,int periode,short ktoTyp,string quelleKto,string quelleWKz,string quelleKstArt,short anlagenbuchung,short quelleJournal,bool uncommittedSnapshot)
		{
			// Builds the query from scratch. The snapshot flag is set first, then one clause
			// parameter per key field using the same constants the properties use. For example,
			// Fetch(adapter, 5, "A", 1, 202401, 2, "1000", "EUR", "X", 0, 3) adds ten clauses
			// whose values are those arguments in that order.
			QueryParameterList p = new QueryParameterList();
			p.UncommittedSnapshot = uncommittedSnapshot;
			p.AddClauseParameter(ConnIDFieldID,connID);
			p.AddClauseParameter(DatenbankMandantFieldID,datenbankMandant);
			p.AddClauseParameter(QuellePlanungFieldID,quellePlanung);
			p.AddClauseParameter(PeriodeFieldID,periode);
			p.AddClauseParameter(KtoTypFieldID,ktoTyp);
			p.AddClauseParameter(QuelleKtoFieldID,quelleKto);
			p.AddClauseParameter(QuelleWKzFieldID,quelleWKz);
			p.AddClauseParameter(QuelleKstArtFieldID,quelleKstArt);
			p.AddClauseParameter(AnlagenbuchungFieldID,anlagenbuchung);
			p.AddClauseParameter(QuelleJournalFieldID,quelleJournal);
			// Hands the finished parameter list to the general overload, so all key-based lookups
			// share the one adapter call below.
			return Fetch(adapter,p);
		}
		
		/// <summary>
		/// Fetches a specific TempKonsolidierungProtokollItem record.
		/// </summary>
		/// <param name="adapter">The session adapter object.</param>
		/// <param name="parameters">A list of predicates for selection</param>
		/// <returns>Returns TempKonsolidierungProtokollItem item.</returns>
		public static TempKonsolidierungProtokollItem Fetch (IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The generic adapter.Fetch result is cast to the item type. Any QueryParameterList
			// can be passed here, not just a full key, so what comes back depends on how the
			// adapter handles the given clauses.
			return (TempKonsolidierungProtokollItem)adapter.Fetch < TempKonsolidierungProtokollItem >(parameters);
		}

		/// <summary>
		/// Deletes a specific TempKonsolidierungProtokoll record.
		/// </summary>
		/// <param name="adapter">The session adapter object.</param>
		/// <remarks>For Distributed Builder, the complete primary key of the database table should be given as parameter.</remarks>
		/// <returns>Returns Boolean.</returns>
		public static Boolean Delete(IEntityAdapter adapter,int connID,string datenbankMandant,short quellePlanung,int periode,short ktoTyp,string quelleKto,string quelleWKz,string quelleKstArt,short anlagenbuchung,short quelleJournal)
		{
			// The item is built with the key constructor and no Adapter, and it carries only the
			// ten key values. The adapter receives it purely to identify the row to remove.
			TempKonsolidierungProtokollItem temp = new TempKonsolidierungProtokollItem(connID,datenbankMandant,quellePlanung,periode,ktoTyp,quelleKto,quelleWKz,quelleKstArt,anlagenbuchung,quelleJournal);
			// Only IsSucceeded is returned, so the caller sees a single boolean and none of the
			// other details of the TryDelete result.
			return adapter.TryDelete(temp).IsSucceeded;
		}

		#endregion
		
		#region [....]    E v e n t s    [....]
				
		/// <summary>
		/// The override has an empty body, so this entity does nothing to the child entity passed
		/// in.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
				
		#endregion
	}
	#endregion

		#region ****    E n t i t y S e t    ****

	/// <summary>
	/// Represents a collection of TempKonsolidierungProtokollItem.
	/// </summary>
	[Serializable]
	public class TempKonsolidierungProtokollSet : EntitySet<TempKonsolidierungProtokollItem>
	{
		#region [....]    C o n s t r u c t o r s    [....]
		
		/// <summary>
		/// Creates an empty set. Items are added by the Fetch overloads through the adapter.
		/// </summary>
		public TempKonsolidierungProtokollSet()
		{
		}
		
		#endregion
		
		#region [....]    P r o p e r t i e s    [....]
		
		/// <summary>
		/// Reports the element type rather than the set type, matching the item's own EntityType.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(TempKonsolidierungProtokollItem);
			}
		}
		
		#endregion
		
		#region [....]    S t a t i c    M e t h o d s    [....]
		
        /// <summary>
        /// Fetches the list of TempKonsolidierungProtokollItem.
        /// </summary>
        /// <param name="adapter">The session adapter object.</param>
        /// <returns>Returns TempKonsolidierungProtokollItem collection.</returns>
        public static TempKonsolidierungProtokollSet Fetch(IEntityAdapter adapter)
        {
            // Delegates with uncommittedSnapshot false.
            return Fetch(adapter, false);
        }

        /// <summary>
        /// Fetches the list of TempKonsolidierungProtokollItem.
        /// </summary>
        /// <param name="adapter">The session adapter object.</param>
        /// <returns>Returns TempKonsolidierungProtokollItem collection.</returns>
        public static TempKonsolidierungProtokollSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
			// No clause parameters are added, so the list carries only the snapshot flag.
			// Fetch(adapter) therefore sends a parameter list with zero clauses and
			// UncommittedSnapshot false.
			QueryParameterList p = new QueryParameterList();
			p.UncommittedSnapshot = uncommittedSnapshot;
            return Fetch(adapter, p);
        }
        
        /// <summary>
        /// Fetches the list of TempKonsolidierungProtokollItem.
        /// </summary>
        /// <param name="adapter">The session adapter object.</param>
        /// <param name="parameters">A list of predicates for selection</param>
        /// <returns>Returns TempKonsolidierungProtokollItem collection.</returns>
        public static TempKonsolidierungProtokollSet Fetch (IEntityAdapter adapter, QueryParameterList parameters)
        {
            // All set fetches end here. The adapter is asked for the set type and the result is
            // cast back.
            return (TempKonsolidierungProtokollSet)adapter.Fetch < TempKonsolidierungProtokollSet >(parameters);
        }

		#endregion
		
		#region [....]    N a v i g a t i o n    [....]
		
		/// <summary>
		/// Returns a specific TempKonsolidierungProtokollItem item.
		/// </summary>
		/// <param name="connID">Finds by ConnID.</param>
		/// <param name="datenbankMandant">Finds by DatenbankMandant.</param>
		/// <param name="quellePlanung">Finds by QuellePlanung.</param>
		/// <param name="periode">Finds by Periode.</param>
		/// <param name="ktoTyp">Finds by KtoTyp.</param>
		/// <param name="quelleKto">Finds by QuelleKto.</param>
		/// <param name="quelleWKz">Finds by QuelleWKz.</param>
		/// <param name="quelleKstArt">Finds by QuelleKstArt.</param>
		/// <param name="anlagenbuchung">Finds by Anlagenbuchung.</param>
		/// <param name="quelleJournal">Finds by QuelleJournal.</param>
		/// <remarks>For Distributed Builder Library, the complete primary key of the database table should be given as parameter.</remarks>
		/// <returns>Returns a TempKonsolidierungProtokollItem object</returns>
		public TempKonsolidierungProtokollItem FindItem(int connID,string datenbankMandant,short quellePlanung,int periode,short ktoTyp,string quelleKto,string quelleWKz,string quelleKstArt,short anlagenbuchung,short quelleJournal) 
		{
        	// FindItem runs on the set instance and makes no adapter call itself. It builds ten
        	// equality predicates from string literals that spell the same names as the key
        	// constants, then returns what the inherited FindFirst yields for them.
        	PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals("ConnID",connID);
			predicates.AddEquals("DatenbankMandant",datenbankMandant);
			predicates.AddEquals("QuellePlanung",quellePlanung);
			predicates.AddEquals("Periode",periode);
			predicates.AddEquals("KtoTyp",ktoTyp);
			predicates.AddEquals("QuelleKto",quelleKto);
			predicates.AddEquals("QuelleWKz",quelleWKz);
			predicates.AddEquals("QuelleKstArt",quelleKstArt);
			predicates.AddEquals("Anlagenbuchung",anlagenbuchung);
			predicates.AddEquals("QuelleJournal",quelleJournal);
			// Returns the result of FindFirst, so when several loaded items match all ten values,
			// which one comes back is decided by FindFirst.
			return FindFirst(predicates);
		}	
		
		#endregion
}
#endregion

}
