/*
 * Represents one record identified by four key values (Tan, TanArchiv, OpNr, Mandant), plus a set
 * type that holds such records. Each property stores and reads its value in the base EntityItem's
 * keyed field store, using the matching field-ID constant as the key. Optional fields are exposed
 * twice: once as a nullable property, and once as a read-only "Value" companion that is hidden
 * from data binding. Creating, fetching and deleting all go through an IEntityAdapter, with
 * filters passed as a QueryParameterList. The set fetches every record for one Mandant and can
 * then locate a single item by its four keys.
 */
using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region BuchungserfassungOpAItem

	/// <summary>
	/// Typed view over a keyed field store: the class declares no backing fields of its own, so
	/// every property's state lives in the base entity under one of the string IDs below.
	/// </summary>
	[Serializable]
	public class BuchungserfassungOpAItem : EntityItem
	{

		#region fields

		/// <summary>
		/// Each constant is used both as the key into the base field store and, for the four key
		/// fields, as the clause name in the Fetch queries and the predicate name in FindItem.
		/// Changing a constant's text therefore changes all of these lookups at once.
		/// </summary>
		public const 	string	TanFieldID = "Tan";
		public const 	string	TanArchivFieldID = "TanArchiv";
		public const 	string	OpNrFieldID = "OpNr";
		public const 	string	MandantFieldID = "Mandant";
		public const 	string	OpDatumFieldID = "OpDatum";
		public const 	string	FaelligkeitFieldID = "Faelligkeit";
		public const 	string	SkontoFaelligkeit1FieldID = "SkontoFaelligkeit1";
		public const 	string	SkontoFaelligkeit2FieldID = "SkontoFaelligkeit2";
		public const 	string	ZahlungskondFieldID = "Zahlungskond";
		public const 	string	InkassoartFieldID = "Inkassoart";
		public const 	string	NettobedingungFieldID = "Nettobedingung";
		public const 	string	Skontobedingung1FieldID = "Skontobedingung1";
		public const 	string	Skontobedingung2FieldID = "Skontobedingung2";
		public const 	string	Skontoprozent1FieldID = "Skontoprozent1";
		public const 	string	Skontoprozent2FieldID = "Skontoprozent2";
		public const 	string	KKGesellschaftFieldID = "KKGesellschaft";
		public const 	string	KKNummerFieldID = "KKNummer";
		public const 	string	KKGueltigkeitFieldID = "KKGueltigkeit";
		public const 	string	KKInhaberFieldID = "KKInhaber";
		public const 	string	KKGenehmigungFieldID = "KKGenehmigung";
		public const 	string	AzvFieldID = "Azv";
		public const 	string	MahnstufeFieldID = "Mahnstufe";
		public const 	string	VertreterFieldID = "Vertreter";
		public const 	string	ProvisionFieldID = "Provision";
		public const 	string	BetragFieldID = "Betrag";
		public const 	string	BetragNichtSkontierfaehigFieldID = "BetragNichtSkontierfaehig";
		public const 	string	SkontoFieldID = "Skonto";
		public const 	string	AuszifferungFieldID = "Auszifferung";
		public const 	string	MemoFieldID = "Memo";
		public const 	string	ReferenzFieldID = "Referenz";
		public const 	string	IstAnzahlungFieldID = "IstAnzahlung";
		public const 	string	SteuercodeFieldID = "Steuercode";
		public const 	string	ZessionFieldID = "Zession";
		public const 	string	ZessionDatumFieldID = "ZessionDatum";
		public const 	string	ZessionarFieldID = "Zessionar";
		public const 	string	VStVerguetungFieldID = "VStVerguetung";
		public const 	string	MandatsNummerFieldID = "MandatsNummer";
		public const 	string	TimestampFieldID = "Timestamp";

		#endregion
		#region constructors

		/// <summary>
		/// Leaves every field unset, so each getter returns whatever the base typed getter yields
		/// for a field that was never assigned.
		/// </summary>
		public BuchungserfassungOpAItem()
		: base()
		{
		}

		/// <summary>
		/// Assigns only the four key fields; every other field stays unset. The parameterless base
		/// constructor still runs implicitly first. Create and Delete build their items through
		/// this constructor.
		/// </summary>
		public BuchungserfassungOpAItem(Int32 tan, Int32 tanArchiv, String opNr, Int16 mandant)
		{
			Tan = tan;
			TanArchiv = tanArchiv;
			OpNr = opNr;
			Mandant = mandant;
		}

		/// <summary>
		/// Copies the state of source by delegating to the base Clone. How deeply field values are
		/// copied is decided there, not here.
		/// </summary>
		public BuchungserfassungOpAItem(BuchungserfassungOpAItem source)
		{
			base.Clone(source);
		}

		#endregion
		#region properties

		/// <summary>
		/// First of the four key fields that Fetch, Delete and FindItem all match on together.
		/// </summary>
		public Int32 Tan
		{
			get
			{
				return base.GetInt32(TanFieldID);
			}
			set
			{
				base[TanFieldID] = value;
			}
		}

		/// <summary>
		/// Second key field; it must be supplied alongside Tan, OpNr and Mandant whenever a single
		/// record is addressed.
		/// </summary>
		public Int32 TanArchiv
		{
			get
			{
				return base.GetInt32(TanArchivFieldID);
			}
			set
			{
				base[TanArchivFieldID] = value;
			}
		}

		/// <summary>
		/// Third key field, and the only string-typed key. It is read with GetString rather than
		/// GetNullableString, unlike the optional string fields further down.
		/// </summary>
		public String OpNr
		{
			get
			{
				return base.GetString(OpNrFieldID);
			}
			set
			{
				base[OpNrFieldID] = value;
			}
		}

		/// <summary>
		/// Fourth key field. It is also the only filter the set's Fetch applies, so one Mandant
		/// value selects a whole group of records.
		/// </summary>
		public Int16 Mandant
		{
			get
			{
				return base.GetInt16(MandantFieldID);
			}
			set
			{
				base[MandantFieldID] = value;
			}
		}

		/// <summary>
		/// Nullable form of the date. Assigning null stores null in the field store rather than
		/// clearing the key.
		/// </summary>
		public DateTime? OpDatum
		{
			get
			{
				return base.GetNullableDateTime(OpDatumFieldID);
			}
			set
			{
				base[OpDatumFieldID] = value;
			}
		}

		/// <summary>
		/// Non-nullable, read-only companion of OpDatum that reads the same field through
		/// GetDateTime. HiddenForDataBinding and Browsable(false) keep it out of bound grids and
		/// property editors, so the UI only ever sees the nullable property.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public DateTime OpDatumValue
		{
			get
			{
				return base.GetDateTime(OpDatumFieldID);
			}
		}

		public DateTime? Faelligkeit
		{
			get
			{
				return base.GetNullableDateTime(FaelligkeitFieldID);
			}
			set
			{
				base[FaelligkeitFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public DateTime FaelligkeitValue
		{
			get
			{
				return base.GetDateTime(FaelligkeitFieldID);
			}
		}

		public DateTime? SkontoFaelligkeit1
		{
			get
			{
				return base.GetNullableDateTime(SkontoFaelligkeit1FieldID);
			}
			set
			{
				base[SkontoFaelligkeit1FieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public DateTime SkontoFaelligkeit1Value
		{
			get
			{
				return base.GetDateTime(SkontoFaelligkeit1FieldID);
			}
		}

		public DateTime? SkontoFaelligkeit2
		{
			get
			{
				return base.GetNullableDateTime(SkontoFaelligkeit2FieldID);
			}
			set
			{
				base[SkontoFaelligkeit2FieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public DateTime SkontoFaelligkeit2Value
		{
			get
			{
				return base.GetDateTime(SkontoFaelligkeit2FieldID);
			}
		}

		/// <summary>
		/// Optional string fields read through GetNullableString, while each matching "Value"
		/// property reads the same key through GetString. The two can therefore differ for an unset
		/// field, depending on how the base getters treat a missing value.
		/// </summary>
		public String Zahlungskond
		{
			get
			{
				return base.GetNullableString(ZahlungskondFieldID);
			}
			set
			{
				base[ZahlungskondFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String ZahlungskondValue
		{
			get
			{
				return base.GetString(ZahlungskondFieldID);
			}
		}

		public String Inkassoart
		{
			get
			{
				return base.GetNullableString(InkassoartFieldID);
			}
			set
			{
				base[InkassoartFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String InkassoartValue
		{
			get
			{
				return base.GetString(InkassoartFieldID);
			}
		}

		public String Nettobedingung
		{
			get
			{
				return base.GetNullableString(NettobedingungFieldID);
			}
			set
			{
				base[NettobedingungFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String NettobedingungValue
		{
			get
			{
				return base.GetString(NettobedingungFieldID);
			}
		}

		public String Skontobedingung1
		{
			get
			{
				return base.GetNullableString(Skontobedingung1FieldID);
			}
			set
			{
				base[Skontobedingung1FieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String Skontobedingung1Value
		{
			get
			{
				return base.GetString(Skontobedingung1FieldID);
			}
		}

		public String Skontobedingung2
		{
			get
			{
				return base.GetNullableString(Skontobedingung2FieldID);
			}
			set
			{
				base[Skontobedingung2FieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String Skontobedingung2Value
		{
			get
			{
				return base.GetString(Skontobedingung2FieldID);
			}
		}

		/// <summary>
		/// Nullable decimal. The Skontoprozent2, Provision, Betrag, BetragNichtSkontierfaehig and
		/// Skonto properties follow the same pattern: a settable nullable property plus a hidden
		/// read-only decimal "Value" that goes through GetDecimal.
		/// </summary>
		public Decimal? Skontoprozent1
		{
			get
			{
				return base.GetNullableDecimal(Skontoprozent1FieldID);
			}
			set
			{
				base[Skontoprozent1FieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Decimal Skontoprozent1Value
		{
			get
			{
				return base.GetDecimal(Skontoprozent1FieldID);
			}
		}

		public Decimal? Skontoprozent2
		{
			get
			{
				return base.GetNullableDecimal(Skontoprozent2FieldID);
			}
			set
			{
				base[Skontoprozent2FieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Decimal Skontoprozent2Value
		{
			get
			{
				return base.GetDecimal(Skontoprozent2FieldID);
			}
		}

		public String KKGesellschaft
		{
			get
			{
				return base.GetNullableString(KKGesellschaftFieldID);
			}
			set
			{
				base[KKGesellschaftFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String KKGesellschaftValue
		{
			get
			{
				return base.GetString(KKGesellschaftFieldID);
			}
		}

		public String KKNummer
		{
			get
			{
				return base.GetNullableString(KKNummerFieldID);
			}
			set
			{
				base[KKNummerFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String KKNummerValue
		{
			get
			{
				return base.GetString(KKNummerFieldID);
			}
		}

		/// <summary>
		/// Optional Int16 field. Its hidden companion KKGueltigkeitValue reads the same key through
		/// GetInt16.
		/// </summary>
		public Int16? KKGueltigkeit
		{
			get
			{
				return base.GetNullableInt16(KKGueltigkeitFieldID);
			}
			set
			{
				base[KKGueltigkeitFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int16 KKGueltigkeitValue
		{
			get
			{
				return base.GetInt16(KKGueltigkeitFieldID);
			}
		}

		public String KKInhaber
		{
			get
			{
				return base.GetNullableString(KKInhaberFieldID);
			}
			set
			{
				base[KKInhaberFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String KKInhaberValue
		{
			get
			{
				return base.GetString(KKInhaberFieldID);
			}
		}

		public String KKGenehmigung
		{
			get
			{
				return base.GetNullableString(KKGenehmigungFieldID);
			}
			set
			{
				base[KKGenehmigungFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String KKGenehmigungValue
		{
			get
			{
				return base.GetString(KKGenehmigungFieldID);
			}
		}

		public String Azv
		{
			get
			{
				return base.GetNullableString(AzvFieldID);
			}
			set
			{
				base[AzvFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String AzvValue
		{
			get
			{
				return base.GetString(AzvFieldID);
			}
		}

		/// <summary>
		/// Mahnstufe and Steuercode share this nullable-Int16 shape. Writing through the nullable
		/// setter is the only way to change them, because the "Value" properties have no setter.
		/// </summary>
		public Int16? Mahnstufe
		{
			get
			{
				return base.GetNullableInt16(MahnstufeFieldID);
			}
			set
			{
				base[MahnstufeFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int16 MahnstufeValue
		{
			get
			{
				return base.GetInt16(MahnstufeFieldID);
			}
		}

		public String Vertreter
		{
			get
			{
				return base.GetNullableString(VertreterFieldID);
			}
			set
			{
				base[VertreterFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String VertreterValue
		{
			get
			{
				return base.GetString(VertreterFieldID);
			}
		}

		public Decimal? Provision
		{
			get
			{
				return base.GetNullableDecimal(ProvisionFieldID);
			}
			set
			{
				base[ProvisionFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Decimal ProvisionValue
		{
			get
			{
				return base.GetDecimal(ProvisionFieldID);
			}
		}

		public Decimal? Betrag
		{
			get
			{
				return base.GetNullableDecimal(BetragFieldID);
			}
			set
			{
				base[BetragFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Decimal BetragValue
		{
			get
			{
				return base.GetDecimal(BetragFieldID);
			}
		}

		public Decimal? BetragNichtSkontierfaehig
		{
			get
			{
				return base.GetNullableDecimal(BetragNichtSkontierfaehigFieldID);
			}
			set
			{
				base[BetragNichtSkontierfaehigFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Decimal BetragNichtSkontierfaehigValue
		{
			get
			{
				return base.GetDecimal(BetragNichtSkontierfaehigFieldID);
			}
		}

		public Decimal? Skonto
		{
			get
			{
				return base.GetNullableDecimal(SkontoFieldID);
			}
			set
			{
				base[SkontoFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Decimal SkontoValue
		{
			get
			{
				return base.GetDecimal(SkontoFieldID);
			}
		}

		public String Auszifferung
		{
			get
			{
				return base.GetNullableString(AuszifferungFieldID);
			}
			set
			{
				base[AuszifferungFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String AuszifferungValue
		{
			get
			{
				return base.GetString(AuszifferungFieldID);
			}
		}

		public String Memo
		{
			get
			{
				return base.GetNullableString(MemoFieldID);
			}
			set
			{
				base[MemoFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String MemoValue
		{
			get
			{
				return base.GetString(MemoFieldID);
			}
		}

		public String Referenz
		{
			get
			{
				return base.GetNullableString(ReferenzFieldID);
			}
			set
			{
				base[ReferenzFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String ReferenzValue
		{
			get
			{
				return base.GetString(ReferenzFieldID);
			}
		}

		/// <summary>
		/// The flag is stored as an Int16, not as a bool. Writing true stores -1 and writing false
		/// stores 0. Reading applies Convert.ToBoolean to the stored Int16, so any non-zero value
		/// reads as true. For example, a stored 1 reads as true, and writing it back through this
		/// setter turns it into -1.
		/// </summary>
		public Boolean IstAnzahlung
		{
			get
			{
				return Convert.ToBoolean(base.GetInt16(IstAnzahlungFieldID));
			}
			set
			{
				// Only the exact value true takes this branch; false goes to the else branch and
				// stores 0.
				if (value == true)
				{
					base[IstAnzahlungFieldID] = (Int16)(-1);
				}
				else
				{
					base[IstAnzahlungFieldID] = (Int16)0;
				}
			}
		}

		public Int16? Steuercode
		{
			get
			{
				return base.GetNullableInt16(SteuercodeFieldID);
			}
			set
			{
				base[SteuercodeFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public Int16 SteuercodeValue
		{
			get
			{
				return base.GetInt16(SteuercodeFieldID);
			}
		}

		/// <summary>
		/// Unlike the neighbouring fields, Zession is a plain Int16 with no nullable form and no
		/// hidden "Value" companion, so the getter always returns a number.
		/// </summary>
		public Int16 Zession
		{
			get
			{
				return base.GetInt16(ZessionFieldID);
			}
			set
			{
				base[ZessionFieldID] = value;
			}
		}

		/// <summary>
		/// ZessionDatum, Zessionar, VStVerguetung and MandatsNummer return to the
		/// nullable-plus-hidden-"Value" pattern used by the optional fields above.
		/// </summary>
		public DateTime? ZessionDatum
		{
			get
			{
				return base.GetNullableDateTime(ZessionDatumFieldID);
			}
			set
			{
				base[ZessionDatumFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public DateTime ZessionDatumValue
		{
			get
			{
				return base.GetDateTime(ZessionDatumFieldID);
			}
		}

		public String Zessionar
		{
			get
			{
				return base.GetNullableString(ZessionarFieldID);
			}
			set
			{
				base[ZessionarFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String ZessionarValue
		{
			get
			{
				return base.GetString(ZessionarFieldID);
			}
		}

		public String VStVerguetung
		{
			get
			{
				return base.GetNullableString(VStVerguetungFieldID);
			}
			set
			{
				base[VStVerguetungFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String VStVerguetungValue
		{
			get
			{
				return base.GetString(VStVerguetungFieldID);
			}
		}

		public String MandatsNummer
		{
			get
			{
				return base.GetNullableString(MandatsNummerFieldID);
			}
			set
			{
				base[MandatsNummerFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public String MandatsNummerValue
		{
			get
			{
				return base.GetString(MandatsNummerFieldID);
			}
		}

		/// <summary>
		/// Raw byte array, read with GetBytes and hidden from binding and property editors. It has
		/// no nullable or "Value" variant. The setter stores whatever array reference it is given
		/// under the Timestamp key.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				return base.GetBytes(TimestampFieldID);
			}
			set
			{
				base[TimestampFieldID] = value;
			}
		}

		/// <summary>
		/// Reports the concrete item type to the base entity machinery; the set's EntityType
		/// returns the same type, so both sides agree on the element type.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(BuchungserfassungOpAItem);
			}
		}


		#endregion
		#region Create/Fetch methods

		/// <summary>
		/// Builds a new item that holds only its four key fields and attaches the adapter. Nothing
		/// is read or written through the adapter here, so the item exists only in memory until
		/// some later adapter call acts on it.
		/// </summary>
		public static BuchungserfassungOpAItem Create(IEntityAdapter adapter, Int32 tan, Int32 tanArchiv, String opNr, Int16 mandant)
		{
			BuchungserfassungOpAItem item = new BuchungserfassungOpAItem(tan, tanArchiv, opNr, mandant);
			item.Adapter = adapter;
			return item;
		}

		/// <summary>
		/// Convenience overload that passes false for uncommittedSnapshot.
		/// </summary>
		public static BuchungserfassungOpAItem Fetch(IEntityAdapter adapter, Int32 tan, Int32 tanArchiv, String opNr, Int16 mandant)
		{
			return Fetch(adapter,  tan, tanArchiv, opNr, mandant, false);
		}
		/// <summary>
		/// Turns the four keys into one clause parameter each, in the same order as the
		/// constructor, then hands the list to the adapter overload. The uncommittedSnapshot flag
		/// is set on the parameter list before the clauses are added and travels with it to the
		/// adapter.
		/// </summary>
		public static BuchungserfassungOpAItem Fetch(IEntityAdapter adapter, Int32 tan, Int32 tanArchiv, String opNr, Int16 mandant, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			parameters.AddClauseParameter(TanFieldID, tan);
			parameters.AddClauseParameter(TanArchivFieldID, tanArchiv);
			parameters.AddClauseParameter(OpNrFieldID, opNr);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Every Fetch overload of the item ends here. The result, including what comes back when
		/// no row matches, is whatever adapter.Fetch returns for these parameters.
		/// </summary>
		public static BuchungserfassungOpAItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<BuchungserfassungOpAItem>(parameters);
		}

		/// <summary>
		/// Builds an item that holds only the keys, because the four keys are all TryDelete
		/// receives to identify the record. Only the IsSucceeded flag of the adapter's result is
		/// returned; any other detail on that result is discarded.
		/// </summary>
		public static Boolean Delete(IEntityAdapter adapter, Int32 tan, Int32 tanArchiv, String opNr, Int16 mandant)
		{
			BuchungserfassungOpAItem item = new BuchungserfassungOpAItem(tan, tanArchiv, opNr, mandant);
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion
		#region UpdateConstrainedData related methods
		/// <summary>
		/// Empty override: when the base calls this for a child entity, no fields of this item are
		/// changed.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion

	}
	#endregion

	#region BuchungserfassungOpASet

	/// <summary>
	/// Collection of the item type above. Its Fetch loads the items from the adapter, and FindItem
	/// then locates one among them by key.
	/// </summary>
	[Serializable]
	public class BuchungserfassungOpASet : EntitySet<BuchungserfassungOpAItem>
	{
		public BuchungserfassungOpASet()
		: base()
		{
		}

		public override Type EntityType
		{
			get
			{
				return typeof(BuchungserfassungOpAItem);
			}
		}

		
		#region Fetch methods
		/// <summary>
		/// Convenience overload that passes false for uncommittedSnapshot.
		/// </summary>
		public static BuchungserfassungOpASet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			return Fetch(adapter,  mandant, false);
		}
		/// <summary>
		/// Filters on Mandant alone, so the result can hold every record for that Mandant across
		/// all Tan, TanArchiv and OpNr values.
		/// </summary>
		public static BuchungserfassungOpASet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			parameters.AddClauseParameter(BuchungserfassungOpAItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Every Fetch overload of the set ends here, calling the adapter's generic Fetch with the
		/// set type as its type argument.
		/// </summary>
		public static BuchungserfassungOpASet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<BuchungserfassungOpASet>(parameters);
		}

		#endregion
		#region util methods

		/// <summary>
		/// Builds one equality predicate for each of the four keys, all of which must match, and
		/// returns whatever the base FindFirst yields for them. For example, FindItem(5, 0, "A1",
		/// 1) matches only an item with Tan 5, TanArchiv 0, OpNr "A1" and Mandant 1.
		/// </summary>
		public BuchungserfassungOpAItem FindItem(Int32 tan, Int32 tanArchiv, String opNr, Int16 mandant)
		{
			PredicatePropertyCollection parameters = new PredicatePropertyCollection();

			parameters.AddEquals(BuchungserfassungOpAItem.TanFieldID, tan);
			parameters.AddEquals(BuchungserfassungOpAItem.TanArchivFieldID, tanArchiv);
			parameters.AddEquals(BuchungserfassungOpAItem.OpNrFieldID, opNr);
			parameters.AddEquals(BuchungserfassungOpAItem.MandantFieldID, mandant);
			return FindFirst(parameters);
		}

		#endregion
	}
	#endregion
}
